Imports Ixnovia.Application.fenveRix
Imports Microsoft.Win32

''' <summary>
''' Opens the program's Converter as frmMain does, on a data folder of its own (the registry value
''' DataPath that the xmlDBManager reads), and optionally the session of a new mandate.
''' </summary>
Friend Class TestMandate
    Implements IDisposable

    Friend Const KEYPATH As String = "Software\ixnovia\fenveRix\Settings"
    Private ReadOnly _FormerDataPath As Object
    Friend ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "fenveRix.Tests." & Guid.NewGuid.ToString("N"))
    Friend ReadOnly Converter As Converter

    Friend Sub New(Optional WithMandate As Boolean = True)
        IO.Directory.CreateDirectory(Folder)
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KEYPATH)
            _FormerDataPath = Key.GetValue("DataPath")
            Key.SetValue("DataPath", DataPath)
        End Using
        Converter = New Converter()
        Converter.Init()
        If WithMandate Then Converter.CreateNewSession(Converter.AddMandate())
    End Sub

    Friend ReadOnly Property DataPath As String
        Get
            Return IO.Path.Combine(Folder, "Data")
        End Get
    End Property

    Friend ReadOnly Property Session As Session
        Get
            Return Converter.Session
        End Get
    End Property

    ''' <summary>A folder below the test folder, created.</summary>
    Friend Function SubFolder(Name As String) As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(Folder, Name)).FullName
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Converter.Dispose()
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KEYPATH)
            If _FormerDataPath Is Nothing Then Key.DeleteValue("DataPath", False) Else Key.SetValue("DataPath", _FormerDataPath)
        End Using
        IO.Directory.Delete(Folder, True)
    End Sub

End Class

''' <summary>Tests on the program's data folder run one after another, apart from all other tests, so their
''' forms and those of other tests never draw at the same time (Mono's X11 drawing is not thread-safe).</summary>
<CollectionDefinition("Program data")>
Public Class ProgramDataCollection
End Class
