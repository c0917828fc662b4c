' Declares the converter's own exception types. Each is a thin subclass of
' System.ApplicationException with only a constructor, so callers tell failures apart by catch
' clause alone. The message-taking types pass their text to the base class. The parameterless ones
' leave Message at the framework's default text.
Option Explicit On
Option Strict On


Friend Class ConverterInitFailedException
    Inherits System.ApplicationException

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

End Class

Friend Class ConverterInitUserAbortedException
    Inherits System.ApplicationException

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

End Class

''' <summary>
''' It carries no message or data; the type itself is the information.
''' </summary>
Friend Class MandateLockedException
    Inherits System.ApplicationException

    Public Sub New()
        MyBase.New()
    End Sub
End Class


Friend Class SessionInitFailedException
    Inherits System.ApplicationException

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)

    End Sub

End Class

Friend Class ConverterInitLicenceReadAbortException
    Inherits System.ApplicationException

    Public Sub New()
        MyBase.New()
    End Sub
End Class

Friend Class ConverterLicenceNotValidException
    Inherits System.ApplicationException

    Public Sub New()
        MyBase.New()

    End Sub

End Class

Friend Class LicenceBridgingCodeIsInvalidException
    Inherits System.ApplicationException

    Public Sub New()
        MyBase.New()

    End Sub

End Class

Friend Class LicenceBridgingCodeTimeExceededException
    Inherits System.ApplicationException

    Public Sub New()
        MyBase.New()

    End Sub

End Class

''' <summary>
''' As with the other message-taking types, the text goes unchanged to ApplicationException and
''' becomes Message.
''' </summary>
Friend Class GetLicenceFailedException
    Inherits System.ApplicationException

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

End Class
