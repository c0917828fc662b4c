''' <summary>
''' An ApplicationException carrying a message, which only code in this assembly can construct.
''' </summary>
Public Class CreatePDFFailedException
    Inherits ApplicationException

    Friend Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
