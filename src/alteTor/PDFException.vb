''' <summary>
''' Friend constructor: only this assembly can throw it; outside code can only catch it.
''' </summary>
Public Class PDFException
    Inherits ApplicationException

    ''' <summary>
    ''' Creates a new instance of the PDFException class. 
    ''' </summary>
    ''' <param name="Message">The error message.</param>
    Friend Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub
End Class
