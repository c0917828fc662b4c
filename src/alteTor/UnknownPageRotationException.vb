''' <summary>
''' An ApplicationException holding the given message; its constructor is Friend, limiting creation
''' to this assembly.
''' </summary>
Public Class UnknownPageRotationException
    Inherits ApplicationException

    Friend Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
