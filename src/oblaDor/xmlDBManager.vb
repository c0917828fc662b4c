Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Keeps a DataSet in an XML file in the data folder, which the registry value "DataPath" under
''' HKEY_CURRENT_USER\RegistryKeyPath names (when missing, the folder "Data" beside the program
''' is entered there). One lock file in that folder lists which program holds which data file, so
''' a second program or manager cannot open the same data for writing.
''' </summary>
Public Class xmlDBManager
    Implements IDisposable

    Private _DataSet As DataSet
    Private _DataPath As String
    Private _FileName As String
    Private _LockFileName As String
    Private _CreateCallback As Action(Of DataSet)
    Private _LockID As String = Guid.NewGuid.ToString
    Private _IsLocked As Boolean = False
    Private _IsReadonly As Boolean = False
    Private _IsDeleted As Boolean = False
    Private _DisposedValue As Boolean = False

    ''' <summary>
    ''' The version is checked by the caller against its own version table. Owner, like
    ''' EnableProgressForms and MinimumShowTime, belongs to progress forms, which are not shown here.
    ''' </summary>
    Public Sub New(RegistryKeyPath As String, DataSet As DataSet, FileName As String, Version As String,
                   LockFileName As String, CreateCallback As Action(Of DataSet), Owner As IWin32Window)
        _DataSet = DataSet
        _FileName = FileName
        _LockFileName = LockFileName
        _CreateCallback = CreateCallback

        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryKeyPath)
            _DataPath = CStr(Key.GetValue("DataPath", ""))
            If _DataPath = "" Then
                _DataPath = Path.Combine(Application.StartupPath, "Data")
                Key.SetValue("DataPath", _DataPath)
            End If
        End Using
        Directory.CreateDirectory(_DataPath)
    End Sub

#Region " Properties "
    ''' <summary>Data locked by another program is loaded read-only instead of throwing DataBaseIsLockedException.</summary>
    Public Property LoadWhenLocked As Boolean = False
    ''' <summary>Save on read-only data throws DataBaseIsLockedException instead of doing nothing.</summary>
    Public Property ThrowExceptionWhenLocked As Boolean = False
    Public Property EnableProgressForms As Boolean = True
    Public Property CreateIfDoesntExist As Boolean = False
    Public Property MinimumShowTime As Integer = 0
    Public Property AutoBackupFileName As String = ""

    Public ReadOnly Property DataPath As String
        Get
            Return _DataPath
        End Get
    End Property

    Public ReadOnly Property IsReadonly As Boolean
        Get
            Return _IsReadonly
        End Get
    End Property

    Public ReadOnly Property IsDeleted As Boolean
        Get
            Return _IsDeleted
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Locks the data file and reads it. A missing file is created through the callback when
    ''' CreateIfDoesntExist is set. On any failure the lock is given up again.
    ''' </summary>
    Public Sub Load()
        If Not Lock() Then
            If Not LoadWhenLocked Then Throw New DataBaseIsLockedException("Die Daten " & _FileName & " sind von einem anderen Programm gesperrt.")
            _IsReadonly = True
        End If
        Try
            If CreateIfDoesntExist AndAlso Not File.Exists(InDataPath(_FileName)) Then
                Try
                    _CreateCallback(_DataSet)
                    _DataSet.WriteXml(InDataPath(_FileName))
                Catch ex As Exception
                    Throw New DataBaseCreateException("Die Daten " & _FileName & " konnten nicht angelegt werden.", ex)
                End Try
            Else
                _DataSet.ReadXml(InDataPath(_FileName))
                _DataSet.AcceptChanges()
            End If
        Catch
            Unlock()
            Throw
        End Try
    End Sub

    ''' <summary>Emergency saves the same way; it would only skip progress forms.</summary>
    Public Sub Save(Emergency As Boolean)
        If _IsReadonly Then
            If ThrowExceptionWhenLocked Then Throw New DataBaseIsLockedException("Die Daten " & _FileName & " sind schreibgeschützt geöffnet.")
            Exit Sub
        End If
        _DataSet.WriteXml(InDataPath(_FileName))
    End Sub

    ''' <summary>Copies the data file to AutoBackupFileName in the data folder, overwriting an older copy.</summary>
    Public Sub AutoBackUp()
        If AutoBackupFileName <> "" AndAlso File.Exists(InDataPath(_FileName)) Then
            File.Copy(InDataPath(_FileName), InDataPath(AutoBackupFileName), True)
        End If
    End Sub

    Public Sub Delete()
        File.Delete(InDataPath(_FileName))
        _IsDeleted = True
    End Sub

    Public Sub Close()
        Unlock()
    End Sub

    Private Function InDataPath(FileName As String) As String
        Return Path.Combine(_DataPath, FileName)
    End Function

#Region " Lock file "
    ''' <summary>
    ''' Adds this manager to the lock file, unless a live entry for the same data file is there.
    ''' An entry is live while its process runs; entries of other machines always count as live.
    ''' </summary>
    Private Function Lock() As Boolean
        Try
            Using Stream As New FileStream(InDataPath(_LockFileName), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
                Dim Locks As XElement = If(Stream.Length = 0, <Locks/>, XElement.Load(Stream))
                Locks.Elements.Where(Function(e) Not IsAlive(e)).Remove()
                If Locks.Elements.Any(Function(e) String.Equals(e.@File, _FileName, StringComparison.OrdinalIgnoreCase)) Then Return False
                Locks.Add(<Lock File=<%= _FileName %> ID=<%= _LockID %> Machine=<%= Environment.MachineName %>
                              User=<%= Environment.UserName %> Process=<%= Process.GetCurrentProcess.Id %>/>)
                WriteLocks(Stream, Locks)
            End Using
        Catch ex As Exception
            Throw New DataBaseCanNotLockException("Die Daten " & _FileName & " konnten nicht gesperrt werden.", ex)
        End Try
        _IsLocked = True
        Return True
    End Function

    Private Sub Unlock()
        If Not _IsLocked Then Exit Sub
        Try
            Using Stream As New FileStream(InDataPath(_LockFileName), FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Dim Locks As XElement = XElement.Load(Stream)
                Locks.Elements.Where(Function(e) e.@ID = _LockID).Remove()
                WriteLocks(Stream, Locks)
            End Using
        Catch ex As Exception
            Throw New DataBaseCanNotUnlockException("Die Sperre der Daten " & _FileName & " konnte nicht aufgehoben werden.", ex)
        End Try
        _IsLocked = False
    End Sub

    Private Shared Function IsAlive(Entry As XElement) As Boolean
        If Entry.@Machine <> Environment.MachineName Then Return True
        Try
            Return Not Process.GetProcessById(CInt(Entry.@Process)).HasExited
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Sub WriteLocks(Stream As FileStream, Locks As XElement)
        Stream.SetLength(0)
        Stream.Position = 0
        Locks.Save(Stream)
    End Sub
#End Region

#Region " Exceptions "
    Public Class DataBaseIsLockedException
        Inherits ApplicationException
        Friend Sub New(Message As String)
            MyBase.New(Message)
        End Sub
    End Class

    Public Class DataBaseCanNotLockException
        Inherits ApplicationException
        Friend Sub New(Message As String, Inner As Exception)
            MyBase.New(Message, Inner)
        End Sub
    End Class

    Public Class DataBaseCanNotUnlockException
        Inherits ApplicationException
        Friend Sub New(Message As String, Inner As Exception)
            MyBase.New(Message, Inner)
        End Sub
    End Class

    Public Class DataBaseCreateException
        Inherits ApplicationException
        Friend Sub New(Message As String, Inner As Exception)
            MyBase.New(Message, Inner)
        End Sub
    End Class

    ''' <summary>Meant for a user who cancels a progress form; with no progress forms shown it is not raised.</summary>
    Public Class UserAbortedException
        Inherits ApplicationException
    End Class
#End Region

#Region " Dispose "
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not _DisposedValue AndAlso disposing Then Close()
        _DisposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
