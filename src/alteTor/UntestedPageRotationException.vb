''' <summary>
''' An ApplicationException holding the given message, which only code inside this assembly can
''' raise.
''' </summary>
Public Class UntestedPageRotationException
    Inherits ApplicationException

    Friend Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
