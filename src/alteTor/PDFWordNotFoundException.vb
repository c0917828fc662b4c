''' <summary>
''' Not derived from PDFException, so a Catch for PDFException does not catch it.
''' </summary>
Public Class PDFWordNotFoundException
    Inherits ApplicationException

    ''' <summary>
    ''' Creates a new instance of the PDFWordNotFoundException class. 
    ''' </summary>
    ''' <param name="Message">The error message.</param>
    Friend Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub
End Class
