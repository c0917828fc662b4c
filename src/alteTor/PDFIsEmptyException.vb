''' <summary>
''' Inherits Exception directly, so Catch blocks for ApplicationException do not catch it.
''' </summary>
Public Class PDFIsEmptyException
    Inherits Exception

    ''' <summary>
    ''' Creates a new instance of the PDFIsEmptyException class. 
    ''' </summary>
    Friend Sub New()
        MyBase.New()
    End Sub
End Class
