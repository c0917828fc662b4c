' A stand-in for the maker's licence web service (oblaDor.Web.WebServices), which can't be had here.
' It calls no network address and always refuses: every customer is answered as unknown.

''' <summary>
''' Built by Licencer with the customer, serial, program version, service login, proxy and
''' timeout; none of them is sent anywhere.
''' </summary>
Public Class WebServices

    Public Structure AuthentificateCustomerResult
        Public UnKnown As Boolean
        Public ValidToDateExceeded As Boolean
        Public ValidToDate As DateTime
        Public ValidToVersion As String
        Public ServerDateTime As DateTime
    End Structure

    Public Sub New(CustomerNo As Integer, SerialNo As String, ProgramVersion As String, User As String, Password As String,
                   Proxy As System.Net.IWebProxy, Timeout As Integer)
    End Sub

    ''' <summary>Always refuses: the customer is unknown and nothing is valid.</summary>
    Public Function AuthentificateCustomer() As AuthentificateCustomerResult
        Return New AuthentificateCustomerResult With {.UnKnown = True, .ValidToDateExceeded = True, .ValidToVersion = "", .ServerDateTime = Now}
    End Function

End Class
