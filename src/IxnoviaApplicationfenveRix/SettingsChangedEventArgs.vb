Option Explicit On
Option Strict On


''' <summary>
''' Values are fixed at construction; passing Nothing replaces the empty-string default.
''' </summary>
Friend Class SettingsChangedEventArgs
    Inherits System.EventArgs
    Private _No As String = ""
    Private _Name As String = ""
    Private _DoAccountMapping As Boolean = False

    ''' <summary>
    ''' Stores each argument as given, with no validation, trimming or copying of the strings.
    ''' </summary>
    Friend Sub New(ByVal No As String, ByVal Name As String, ByVal doAccountMapping As Boolean)
        _No = No
        _Name = Name
        _DoAccountMapping = doAccountMapping
    End Sub

    ''' <summary>
    ''' Has no setter, so handlers receiving this instance see the value set at construction.
    ''' </summary>
    Friend ReadOnly Property No As String
        Get
            Return _No
        End Get
    End Property

    Friend ReadOnly Property Name As String
        Get
            Return _Name
        End Get
    End Property

    ''' <summary>
    ''' Carries a caller-supplied flag; nothing in this class changes it after construction.
    ''' </summary>
    Friend ReadOnly Property DoAccountMapping As Boolean
        Get
            Return _DoAccountMapping
        End Get
    End Property


End Class
