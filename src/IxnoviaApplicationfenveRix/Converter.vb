Imports renbeZo

''' <summary>
''' Root object of the program. It opens the main data file (the mandate list and the licence
''' settings) through the xmlDBManager, holds the Licencer and the Session of the chosen mandate,
''' and gives the splash screen its texts.
''' </summary>
Partial Friend Class Converter
    Implements IrenbeZo
    Implements IDisposable

    Private Const DATABASEVERSION_REQUIRED As String = "18.1.1"
    Private Const DATABASEFILENAME As String = "fenveRix.XML"

    Private _XMLDBManager As oblaDor.xmlDBManager = Nothing
    Private _DataSet As DataBase = Nothing
    Private _Licencer As Licencer = Nothing
    Private _Session As Session = Nothing
    Private _DataBaseCreated As Boolean = False
    Private _ToolStripColorScheme As ixnoviaToolStripColorScheme = Nothing
    Private _Brush As Brush = Nothing
    Private _LightBrush As Brush = Nothing
    Private _DisposedValue As Boolean = False

    Friend Sub New()
    End Sub

#Region "IrenbeZo"
    Public ReadOnly Property ProductName As String Implements IrenbeZo.ProductName
        Get
            Return "fenveRix"
        End Get
    End Property

    Public ReadOnly Property SerialNo As String Implements IrenbeZo.SerialNo
        Get
            Return "FRX-1801-0001"
        End Get
    End Property

    Public ReadOnly Property ProgramVersion As ixnoviaVersionInfo Implements IrenbeZo.ProgramVersion
        Get
            Return New ixnoviaVersionInfo(18, 1, 1)
        End Get
    End Property

    ''' <summary>
    ''' The version of the main data file, Nothing before Init.
    ''' </summary>
    Public ReadOnly Property DataBaseVersion As ixnoviaVersionInfo Implements IrenbeZo.DataBaseVersion
        Get
            If _DataSet Is Nothing OrElse _DataSet.tabDataBaseVersion.Count = 0 Then Return Nothing
            Dim Version As Version = oblaDor.Versioning.ConvertStringToVersion(_DataSet.tabDataBaseVersion.Rows(0)("Version").ToString)
            Return New ixnoviaVersionInfo(Version.Major, Version.Minor, Version.Build)
        End Get
    End Property

    Public ReadOnly Property ReleaseInfo As String Implements IrenbeZo.ReleaseInfo
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property LicenceInfo As String Implements IrenbeZo.LicenceInfo
        Get
            If _Licencer Is Nothing OrElse _Licencer.IsToIgnore OrElse _Licencer.CustomerNo <= 0 Then Return "Keine gültige Lizenz"
            Return "Lizenziert für: " & _Licencer.CustomerNo.ToString & " " & _Licencer.CustomerName
        End Get
    End Property
#End Region

#Region "Properties"
    ''' <summary>
    ''' Key of the program's own encrypted files (parameter file, licence file, proxy password).
    ''' </summary>
    Friend ReadOnly Property CSSLayer As String
        Get
            Return "ixnovia.fenveRix.CSSLayer"
        End Get
    End Property

    ''' <summary>
    ''' The folder of the data files, as the xmlDBManager keeps them.
    ''' </summary>
    Friend ReadOnly Property DataPath As String
        Get
            Return _XMLDBManager.DataPath
        End Get
    End Property

    Friend ReadOnly Property DataSet As DataBase
        Get
            Return _DataSet
        End Get
    End Property

    Friend ReadOnly Property Licencer As Licencer
        Get
            Return _Licencer
        End Get
    End Property

    Friend ReadOnly Property Session As Session
        Get
            Return _Session
        End Get
    End Property

    Friend ReadOnly Property DataBaseCreated As Boolean
        Get
            Return _DataBaseCreated
        End Get
    End Property

    Friend ReadOnly Property HasMandates As Boolean
        Get
            Return _DataSet.tabMandateList.Count > 0
        End Get
    End Property

    Friend ReadOnly Property FirstMandateAutoLoad As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The mandates for the selection combo, sorted by MandateNo (as text); shows "Entry", keeps "MandateID".
    ''' </summary>
    Friend ReadOnly Property MandateSelectionListView As DataView
        Get
            Return New DataView(_DataSet.tabMandateList, "", "MandateNo", DataViewRowState.CurrentRows)
        End Get
    End Property

    Friend ReadOnly Property ixnoviaColor As Color
        Get
            Return Color.FromArgb(128, 29, 20)
        End Get
    End Property

    Friend ReadOnly Property ixnoviaColorLight As Color
        Get
            Return Color.FromArgb(242, 222, 220)
        End Get
    End Property

    Friend ReadOnly Property ixnoviaBrush As Brush
        Get
            If _Brush Is Nothing Then _Brush = New SolidBrush(ixnoviaColor)
            Return _Brush
        End Get
    End Property

    Friend ReadOnly Property ixnoviaLightBrush As Brush
        Get
            If _LightBrush Is Nothing Then _LightBrush = New SolidBrush(ixnoviaColorLight)
            Return _LightBrush
        End Get
    End Property

    Friend ReadOnly Property ixnoviaToolStripColorScheme As ixnoviaToolStripColorScheme
        Get
            If _ToolStripColorScheme Is Nothing Then _ToolStripColorScheme = New ixnoviaToolStripColorScheme(Me)
            Return _ToolStripColorScheme
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Opens the main data file, creating it when it is missing and bringing an older one up to the
    ''' required version first; then creates the Licencer.
    ''' </summary>
    Friend Sub Init()
        Try
            _DataSet = New DataBase
            _XMLDBManager = New oblaDor.xmlDBManager("Software\ixnovia\fenveRix\Settings", _DataSet, DATABASEFILENAME, DATABASEVERSION_REQUIRED,
                                                     "fenveRix.V1-DataLock.XML", AddressOf Me.CreateDataBase, Nothing)
            With _XMLDBManager
                .LoadWhenLocked = True
                .ThrowExceptionWhenLocked = False
                .EnableProgressForms = True
                .CreateIfDoesntExist = True
                .MinimumShowTime = 1000
            End With

            Dim FileName As String = IO.Path.Combine(DataPath, DATABASEFILENAME)
            _DataBaseCreated = Not IO.File.Exists(FileName)
            If Not _DataBaseCreated Then
                Using ds As New DataSet
                    ds.ReadXml(FileName)
                    Dim FileVersion As String = ds.Tables("tabDataBaseVersion").Rows(0)("Version").ToString.Trim
                    If FileVersion <> DATABASEVERSION_REQUIRED Then
                        Call New Updater(Me).Update(FileName, FileVersion, DATABASEVERSION_REQUIRED)
                    End If
                End Using
            End If

            _XMLDBManager.Load()
            _Licencer = New Licencer(Me)

        Catch ex As oblaDor.xmlDBManager.UserAbortedException
            Throw New ConverterInitUserAbortedException(ex.Message)
        Catch ex As Exception
            Throw New ConverterInitFailedException(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fill callback of a new main data file: the version and one row of licence settings.
    ''' </summary>
    Friend Sub CreateDataBase(DataSetToFill As System.Data.DataSet)
        Dim DataSetToCreate As DataBase = DirectCast(DataSetToFill, DataBase)

        DataSetToCreate.tabDataBaseVersion.AddtabDataBaseVersionRow(DATABASEVERSION_REQUIRED)
        DataSetToCreate.tabLicenceSettings.AddtabLicenceSettingsRow(DataSetToCreate.tabLicenceSettings.NewtabLicenceSettingsRow)
        DataSetToCreate.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Opens the session of the given mandate. The current session stays when it is the same
    ''' mandate, and also when the new one can't be opened (the exception is passed on); else it
    ''' is saved and closed, as on Quit.
    ''' </summary>
    Friend Sub CreateNewSession(MandateID As Integer)
        If _Session IsNot Nothing AndAlso _Session.MandateID = MandateID Then Exit Sub

        Dim NewSession As New Session(Me, MandateID, True)
        Save(False, True)
        _Session = NewSession
        AddHandler _Session.MandateSettingsChanged, AddressOf Session_MandateSettingsChanged
    End Sub

    ''' <summary>
    ''' Adds a mandate with the next free number to the mandate list and returns its ID.
    ''' </summary>
    Friend Function AddMandate() As Integer
        Dim NewNo As Integer = 1
        For Each Row As DataBase.tabMandateListRow In _DataSet.tabMandateList
            If IsNumeric(Row.MandateNo) Then NewNo = Math.Max(NewNo, CInt(Row.MandateNo) + 1)
        Next
        Dim NewID As Integer = _DataSet.tabMandateList.AddtabMandateListRow(NewNo.ToString, "Neuer Mandant").MandateID
        Save(False, False)
        Return NewID
    End Function

    ''' <summary>
    ''' Deletes the current session's mandate: its data file and its entry in the mandate list.
    ''' </summary>
    Friend Sub DeleteMandate()
        If _Session Is Nothing Then Exit Sub
        Dim MandateID As Integer = _Session.MandateID
        _Session.DeleteDataSet()
        CloseSession()
        _DataSet.tabMandateList.FindByMandateID(MandateID).Delete()
        Save(False, False)
    End Sub

    Friend Sub Save(Emergency As Boolean, Closing As Boolean)
        If _Session IsNot Nothing Then _Session.Save(Emergency)
        If _XMLDBManager IsNot Nothing AndAlso Not _XMLDBManager.IsReadonly Then
            _DataSet.AcceptChanges()
            _XMLDBManager.Save(Emergency)
        End If
        If Closing Then CloseSession()
    End Sub

    Private Sub CloseSession()
        If _Session Is Nothing Then Exit Sub
        RemoveHandler _Session.MandateSettingsChanged, AddressOf Session_MandateSettingsChanged
        _Session.Dispose()
        _Session = Nothing
    End Sub

    ''' <summary>
    ''' Keeps the mandate list in step with the session's settings; added before frmMain's handler,
    ''' so the list is current when frmMain reloads its combo.
    ''' </summary>
    Private Sub Session_MandateSettingsChanged(sender As Object, e As SettingsChangedEventArgs)
        Dim Row As DataBase.tabMandateListRow = _DataSet.tabMandateList.FindByMandateID(DirectCast(sender, Session).MandateID)
        If Row Is Nothing Then Exit Sub
        Row.MandateNo = e.No
        Row.MandateName = e.Name
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not _DisposedValue AndAlso disposing Then
            CloseSession()
            If _Licencer IsNot Nothing Then _Licencer.Dispose()
            If _XMLDBManager IsNot Nothing Then
                _XMLDBManager.Close()
                _XMLDBManager.Dispose()
                _XMLDBManager = Nothing
            End If
        End If
        _DisposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
