Imports System.Windows.Forms
Imports System.ComponentModel
Imports oblaDor
Imports renbeZo
Imports Ixnovia.Application.fenveRix.Converter
Imports System.Data

''' <summary>
''' Main window of the converter application: a tree in the left split panel picks which form fills
''' the right panel, and the toolbar combo box picks the mandate whose session drives that tree,
''' together with buttons for saving, converting, adding or deleting mandates, licence information
''' and help.
''' </summary>
Public Class frmMain

    ' *** member variables ***
    Private _Converter As Converter = Nothing
    ''' <summary>
    ''' Session of the mandate currently shown; Nothing until a mandate is loaded. It is always
    ''' taken from _Converter.Session after CreateNewSession or DeleteMandate, and the delete,
    ''' convert and selection code treats Nothing as "no mandate open".
    ''' </summary>
    Private _Session As Session = Nothing

    ''' <summary>
    ''' Built in the constructor and docked into Panel1; rebuilt from _Session whenever a mandate is
    ''' shown, added or cleared.
    ''' </summary>
    Private _MainTreeView As MainTreeview = Nothing
    ''' <summary>
    ''' The WinForms ComboBox inside the toolbar combo, used directly for data binding,
    ''' SelectedValue and event wiring.
    ''' </summary>
    Private _MandateInnerComboBox As ComboBox = Nothing
    ''' <summary>
    ''' Gate for the combo's SelectionChangeCommitted handler; code that rebinds or reselects the
    ''' combo sets it False first so that its own changes do not load a mandate, and sets it True
    ''' again afterwards.
    ''' </summary>
    Private _DoMandateComboboxEvents As Boolean = False
    ''' <summary>
    ''' Set once licence checking has finished or Load completes; FormClosing only detaches
    ''' handlers, saves and disposes when it is True.
    ''' </summary>
    Private _IsInitialized As Boolean = False
    ''' <summary>
    ''' Set at the start of closing so that tree and combo events raised while panels are torn down
    ''' are ignored.
    ''' </summary>
    Private _FormIsClosing As Boolean = False


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.WindowState = FormWindowState.Maximized

        ' The inner control is kept so the code below can bind data and attach handlers, which the
        ' toolbar wrapper does not expose directly.
        _MandateInnerComboBox = ToolStripComboBoxMandateList.ComboBox

        ' The tree is created in code rather than by the designer; docking to Fill after adding
        ' makes it take the whole left panel.
        _MainTreeView = New MainTreeview()
        SplitContainer1.Panel1.Controls.Add(_MainTreeView)
        _MainTreeView.Dock = DockStyle.Fill

    End Sub

#Region "Form/Control events"

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' connect main treeview and combobox events
        ' start with checking licence
        ' this cannot be done under gui initialisation because realodPanel would fault
        ' fullscreen and die throbber does not start correctly with license error message...

        ' prepare print
        _Converter = New Converter()
        ' The window title is the converter's product name followed by its serial number.
        Me.Text = _Converter.ProductName & " " & _Converter.SerialNo

        Try
            ' Handlers are attached here rather than in the designer so that FormClosing can
            ' detach the same delegates before the panels are unloaded.
            AddHandler _MainTreeView.AfterSelect, AddressOf _MainTreeView_AfterSelect
            AddHandler _MandateInnerComboBox.SelectionChangeCommitted, AddressOf _MandateInnerComboBox_SelectionChangeCommitted
            AddHandler _MandateInnerComboBox.KeyPress, AddressOf _MandateInnerCombobox_KeyPress

            ' Init must run before CheckLicence, which works through _Converter.Licencer; either
            ' call can throw the converter init exceptions handled in the Catch below, which then
            ' closes the form.
            _Converter.Init()
            ' check license
            CheckLicence()

            ToolStrip1.Renderer = New ToolStripProfessionalRenderer(_Converter.ixnoviaToolStripColorScheme)
            ' Passes 1 as AutoCloseSeconds to the splash constructor.
            ShowSplash(1)

            If _Converter.DataBaseCreated = True Then
                Messenger.Message(9).Show()
            End If
            ' LoadMandateCombobox rebinds the data source, which can change the selection; the
            ' flag keeps that from loading a mandate, and the selection is then cleared to show
            ' the placeholder text.
            _DoMandateComboboxEvents = False ' to avoid firing of event due to form initialisation
            LoadMandateCombobox()

            With _MandateInnerComboBox
                .SelectedItem = Nothing
                .SelectedIndex = -1
                .Text = "Bitte Mandant auswählen"
            End With

            _DoMandateComboboxEvents = True
            ' With auto-load on, a single mandate is selected and the selection handler is called
            ' directly; its sender and e are not read, so Nothing is passed. With zero or several
            ' mandates, ShowMandate(-1) shows an empty tree instead, and with none it can trigger
            ' the new-mandate path.
            If _Converter.FirstMandateAutoLoad = True Then
                If (_MandateInnerComboBox.Items.Count = 1) Then
                    _MandateInnerComboBox.SelectedItem = _MandateInnerComboBox.Items.Item(0)
                    _MandateInnerComboBox_SelectionChangeCommitted(Nothing, Nothing)
                Else
                    ShowMandate(-1)
                End If
            End If

            ' CheckLicence has already set this flag once it finishes, so FormClosing also cleans
            ' up when a later step of Load throws.
            _IsInitialized = True
        Catch expt As Exception
            Dim Handled As Boolean = False
            ' User abort shows message 17, init failure shows message 16 with its text, and any
            ' other exception shows message 16 with the stack trace added; in all cases the form
            ' closes.
            If TypeOf expt Is ConverterInitFailedException Then
                Handled = True
                Messenger.Message(16).Show(expt.Message)
            End If
            If TypeOf expt Is ConverterInitUserAbortedException Then
                Handled = True
                Messenger.Message(17).Show()
            End If
            If Handled = False Then
                Messenger.Message(16).Show(expt.Message + vbNewLine + expt.StackTrace)
            End If
            Me.Close()
        End Try

    End Sub


    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Order matters: the closing flag first, then handlers off, then the right panel emptied,
        ' and only then the converter saved with Save(False, True) and disposed.
        If _IsInitialized = True Then
            Try
                _FormIsClosing = True
                RemoveHandler _MainTreeView.AfterSelect, AddressOf _MainTreeView_AfterSelect
                RemoveHandler _MandateInnerComboBox.SelectionChangeCommitted, AddressOf _MandateInnerComboBox_SelectionChangeCommitted
                RemoveHandler _MandateInnerComboBox.KeyPress, AddressOf _MandateInnerCombobox_KeyPress

                UnloadPanel()

                If Not _Converter Is Nothing Then
                    _Converter.Save(False, True)
                    _Converter.Dispose()
                End If
            Catch expt As Exception
                Messenger.Message(26).Show(expt.Message + vbNewLine + expt.StackTrace)
            End Try

            ' Runs only after an initialized session, following disposal of the converter.
            GC.Collect()
        End If
    End Sub

    Private Sub ToolStripButtonQuit_Click(sender As Object, e As EventArgs) Handles ToolStripButtonQuit.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButtonInfo_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInfo.Click
        ShowSplash()
    End Sub

    Private Sub ToolStripButtonNewMandate_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNewMandate.Click
        ' Validate commits the box being edited first; if its validation is cancelled, no mandate
        ' is added. Message 18 must be answered Yes.
        If Me.Validate = True Then
            If Messenger.Message(18).Show() = MsgBoxResult.Yes Then
                ' message displayed -> do action, else nothing
                AddMandate()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletion needs an open session and two confirmations: Yes on message 19, which names the
    ''' current combo text, and then typing the confirmation code exactly.
    ''' </summary>
    Private Sub ToolStripButtonDeleteMandate_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDeleteMandate.Click
        ' do message twice...
        Dim DoIt As Boolean = True

        Try
            If _Session Is Nothing Then
                DoIt = False
            End If
            If DoIt Then
                ' first action
                DoIt = False
                If Messenger.Message(19).Show(_MandateInnerComboBox.Text) = MsgBoxResult.Yes Then
                    DoIt = True
                End If
            End If
            If DoIt Then
                ' second message
                DoIt = False
                Dim GivenString As String
                GivenString = "ICH_WILL_DIESEN_MANDANTEN_LOESCHEN"
                Dim GivenCodeOK As Boolean = False
                ' Blank input, including the empty string InputBox returns on Cancel, ends the
                ' loop with DoIt False. A non-blank wrong entry shows message 20 and asks again,
                ' so only the exact code or giving up leaves the loop.
                While GivenCodeOK = False
                    GivenCodeOK = True
                    Dim EnteredCode As String = InputBox("Bitte Bestätigungscode eingeben: " & GivenString, "Mandantenlöschung bestätigen", "")
                    If EnteredCode.Trim.Length > 0 Then

                        If EnteredCode = GivenString Then
                            DoIt = True
                        Else
                            Messenger.Message(20).Show(GivenString)
                            GivenCodeOK = False
                        End If
                    End If
                End While
            End If

            If DoIt Then
                ' The right panel is emptied before the mandate is deleted; afterwards the
                ' converter's session replaces _Session, the combo is rebound and ShowMandate(-1)
                ' shows the emptied tree.
                UnloadPanel()
                ' delete mandate
                _Converter.DeleteMandate()
                ' get new session
                _Session = _Converter.Session
                ' refresh mandantlist, show first mandate
                LoadMandateCombobox()
                ShowMandate(-1)

                GC.Collect()
                Messenger.Message(21).Show()
            End If
        Catch expt As Exception
            Messenger.Message(28).Show(expt.Message & vbNewLine & expt.StackTrace)
        End Try

    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        ' do save
        If _Converter Is Nothing = False AndAlso Me.Validate = True Then
            Try
                _Converter.Save(False, False)
                Messenger.Message(39).Show()
            Catch expt As Exception
                Messenger.Message(40).Show(expt.Message + vbNewLine + expt.StackTrace)
            End Try
        End If
    End Sub

    Private Sub ToolStripButtonConvert_Click(sender As Object, e As EventArgs) Handles ToolStripButtonConvert.Click

        ' do it
        Dim DoIt As Boolean = True
        ' Conversion needs an open session and a successful Validate so that pending edits reach
        ' the settings first.
        If _Session Is Nothing Then
            DoIt = False
        End If
        If DoIt AndAlso Me.Validate() = False Then
            DoIt = False
        End If

        If DoIt = True Then
            Try
                Dim Result As ConvertResult = _Session.Convert()
                ' Cases are tried in order. FilesMapped 0 always gives message 43, even when
                ' FilesRead is also 0. Read 5 and mapped 3 also gives 43. Read 5 and mapped 5
                ' gives 44, or 75 when FilesWithWarning is above 0. Both failure branches clear
                ' DoIt, so no PDF is printed later.
                Select Case Result.FilesMapped
                    Case Is = 0
                        Messenger.Message(43).Show()
                        DoIt = False
                    Case Is <> Result.FilesRead
                        Messenger.Message(43).Show()
                        DoIt = False
                    Case Is = Result.FilesRead
                        If Result.FilesWithWarning = 0 Then
                            Messenger.Message(44).Show()
                        Else
                            Messenger.Message(75).Show()
                        End If
                End Select
            Catch expt As Exception
                Messenger.Message(42).Show(expt.Message & vbNewLine & vbNewLine & expt.StackTrace)
                DoIt = False
            End Try

            ' log; always!
            Dim localLogFilePath As String = ""
            ' The log is written and opened even when the conversion failed or threw; only the PDF
            ' print depends on DoIt.
            Try

                ' tricky: meanwhile current Archivepath has moved into a date-subfolder => recalc.
                Dim archivePath As String = _Session.MandateSettings.MandateSettingsRow.ArchivePath
                ' The stored archive path is passed through GetArchivePathWithDate so that the log
                ' lands in the dated folder the conversion used.
                archivePath = _Session.GetArchivePathWithDate(archivePath)

                localLogFilePath = _Session.Log.LogToFile(archivePath)
                ' Mono opens no document by its own name, so on Linux the desktop's xdg-open does (its path with slashes).
                If Environment.OSVersion.Platform = PlatformID.Unix Then Diagnostics.Process.Start("xdg-open", """" & localLogFilePath.Replace("\", "/") & """") Else Diagnostics.Process.Start(localLogFilePath)

                If DoIt = True Then
                    ' auto print?
                    _Session.PrintLogFileAsPdf(localLogFilePath)
                End If

            Catch expt As Exception
                ' If LogToFile itself throws, localLogFilePath is still empty when passed to
                ' message 45.
                Messenger.Message(45).Show(localLogFilePath, expt.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' handles event on mandate selection by combobox
    ''' </summary>
    Private Sub _MandateInnerComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs)

        ' Each check below can clear DoEvent. MandateID stays -1 unless a selection survives the
        ' first checks.
        Dim DoEvent As Boolean = True
        Dim MandateID As Integer = -1

        Try
            If _FormIsClosing = True Then
                DoEvent = False
            End If

            If _DoMandateComboboxEvents = False Then
                DoEvent = False
            End If

            ' An empty selection always shows message 10, even while events are suppressed, and
            ' then puts back the open session's mandate when its ID is 0 or greater.
            If _MandateInnerComboBox.SelectedItem Is Nothing Then
                DoEvent = False
                Messenger.Message(10).Show()
                _MandateInnerComboBox.Text = "Bitte Mandant auswählen"

                If Not _Session Is Nothing Then
                    If _Session.MandateID >= 0 Then
                        _MandateInnerComboBox.SelectedValue = _Session.MandateID
                    End If
                End If
            End If

            If DoEvent Then
                MandateID = CInt(_MandateInnerComboBox.SelectedValue)

                If Not _Session Is Nothing Then

                    ' Re-selecting the mandate that is already open does nothing. For example,
                    ' session 4 with value 4 picked skips ShowMandate, while value 7 loads mandate
                    ' 7.
                    If _Session.MandateID >= 0 Then
                        If _Session.MandateID = MandateID Then
                            DoEvent = False
                        End If
                    End If
                End If
            End If

            If DoEvent Then
                ShowMandate(MandateID)
            End If

        Catch expt As Exception
            Messenger.Message(29).Show(expt.Message + vbNewLine + expt.StackTrace)
        End Try

    End Sub

    Private Sub _MainTreeView_AfterSelect(sender As Object, e As TreeViewEventArgs)
        ' While closing, tree selection changes from teardown do not load forms.
        If _FormIsClosing = False Then
            ShowNodeMappedForm(e.Node)
        End If
    End Sub

    Private Sub _MandateInnerCombobox_KeyPress(sender As Object, e As KeyPressEventArgs)
        Select Case e.KeyChar
            ' Typing "@" in the mandate box opens the password dialog; clearing KeyChar and
            ' setting Handled keeps the character out of the box's text.
            Case Is = "@"c
                ShowImperatorLogon()
                e.KeyChar = Nothing
                e.Handled = True
        End Select
    End Sub

    Private Sub _Session_MandateSettingsChanged(sender As Object, e As SettingsChangedEventArgs)
        ' refresh combobox
        Dim SelectedIndex As Integer = _MandateInnerComboBox.SelectedIndex
        _DoMandateComboboxEvents = False ' to avoid firing of autoload
        LoadMandateCombobox()
        If Not _Session Is Nothing Then
            _MandateInnerComboBox.SelectedValue = _Session.MandateID
        Else
            _MandateInnerComboBox.SelectedIndex = SelectedIndex
        End If
        _DoMandateComboboxEvents = True

        ' The tree root's number and name and the account-mapping node's visibility follow the new
        ' settings passed in the event args.
        _MainTreeView.SetRootInfo(e.No, e.Name)
        _MainTreeView.SetAccountMappingNodeVisibility(e.DoAccountMapping)
    End Sub

#End Region

#Region "Worker procedures "
    ''' <summary>
    ''' Mono's ContainerControl.Validate does nothing. As .NET's does, this checks the box being edited
    ''' (the innermost active control, or the box before a control that causes no validation, such as a
    ''' folder button) and writes its bound value; False when its validation is cancelled.
    ''' </summary>
    Friend Shadows Function Validate() As Boolean
        ' The loop follows ActiveControl through nested container controls down to the innermost
        ' focused control. If the form has no active control, there is nothing to validate and
        ' True is returned.
        Dim Box As Control = Me
        Do While TypeOf Box Is ContainerControl AndAlso DirectCast(Box, ContainerControl).ActiveControl IsNot Nothing
            Box = DirectCast(Box, ContainerControl).ActiveControl
        Loop
        If Box Is Me Then Return True
        ' GetNextControl with forward False takes the previous control in the parent's tab order.
        If Not Box.CausesValidation Then Box = Box.Parent.GetNextControl(Box, False)
        Dim e As New CancelEventArgs()
        ' OnValidating and OnValidated are protected on Control, so reflection invokes them on the
        ' chosen box. OnValidated, which writes the bound value, runs only when no Validating
        ' handler set Cancel.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Box, {e})
        If Not e.Cancel Then GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Box, {EventArgs.Empty})
        Return Not e.Cancel
    End Function

    ''' <summary>
    ''' checks for valid licence, shows licence information
    ''' </summary>
    Protected Friend Sub CheckLicence()
        Dim StatusInfoForm As frmStatusInfo = Nothing

        Try
            ' no license needed? Set parameters now! 
            _Converter.Licencer.ReadParams()

            If _Converter.Licencer.IsToIgnore = False Then
                ' The status window is shown and painted before the blocking GetLicence call, so
                ' it stays visible while the request runs, then closes. Message 64 shows the
                ' customer number and name for a valid licence.
                StatusInfoForm = New frmStatusInfo("Prüfe Lizenzierung über ixnovia-Zentralrechner ...")
                StatusInfoForm.Width = 455
                StatusInfoForm.Show()
                StatusInfoForm.Refresh()
                Dim result As GetLicenceResult = _Converter.Licencer.GetLicence("")
                StatusInfoForm.Close()
                StatusInfoForm.Dispose()

                If result.LicenceIsValid = True Then
                    Messenger.Message(64).Show(_Converter.Licencer.CustomerNo.ToString, _Converter.Licencer.CustomerName)
                End If
            End If

        Catch expt As Exception

            ' The status window is closed here too, because GetLicence may have thrown while it
            ' was still open.
            If StatusInfoForm Is Nothing = False Then
                StatusInfoForm.Close()
                StatusInfoForm.Dispose()
            End If

            ' accept all if licencing fails?
            _Converter.Licencer.IsToIgnore = True

            Dim Handled As Boolean = False
            If TypeOf expt Is Licencer.NoLicenceFileFoundException Then
                Handled = True
                ' With no licence file, answering Yes to message 58 opens the file dialog in
                ' ReadNewLicence. Any other answer continues without a licence.
                Dim result As MsgBoxResult = Messenger.Message(58).Show()
                If result = MsgBoxResult.Yes Then
                    ' read license
                    ReadNewLicence()
                End If
            End If

            If TypeOf expt Is GetLicenceFailedException Then
                Handled = True
                Messenger.Message(56).Show(expt.Message)
            End If

            ' An aborted licence read is rethrown as ConverterInitUserAbortedException, which
            ' Main_Load reports with message 17 before closing the form.
            If TypeOf expt Is ConverterInitLicenceReadAbortException Then
                Throw New ConverterInitUserAbortedException("")
            End If

            If TypeOf expt Is Licencer.UnknownCustomerException Then
                Handled = True
                Messenger.Message(65).Show(_Converter.Licencer.CustomerNo.ToString)
                _Converter.Licencer.IsToIgnore = True
            End If
            If TypeOf expt Is Licencer.LicenceDateExceededException Then
                Handled = True
                Dim ex As Licencer.LicenceDateExceededException = DirectCast(expt, Licencer.LicenceDateExceededException)
                Messenger.Message(66).Show(Format(ex.ExpirationDate, "dd.MM.yyyy"))
                _Converter.Licencer.IsToIgnore = True
            End If
            If TypeOf expt Is Licencer.WebAuthentificationException Then
                Handled = True
                Messenger.Message(67).Show(expt.Message)
                _Converter.Licencer.IsToIgnore = True
            End If
            ' Any exception type not matched above becomes ConverterInitFailedException, carrying
            ' message 68's text, so Main_Load shows it and closes.
            If Handled = False Then
                ' unknown error => failing
                Throw New ConverterInitFailedException(Messenger.Message(68).Text(expt.Message + vbCrLf + expt.StackTrace))
            End If
        End Try

        ' Reached only when no exception escapes the Try block above.
        _IsInitialized = True
    End Sub

    ''' <summary>
    ''' shows dialog to read a new licence-file and installs new licence if possible
    ''' </summary>
    Private Sub ReadNewLicence()
        ' Only one existing file matching *.LIC can be picked. Cancelling the dialog installs
        ' nothing.
        Dim ofd As New OpenFileDialog
        ofd.Multiselect = False
        ofd.CheckFileExists = True
        ofd.Filter = "Lizenzdatei | *.LIC"
        If ofd.ShowDialog() = DialogResult.OK Then
            ' read and store new licence file
            Dim Success As Boolean = False
            ' The same chosen file is submitted again each time the user answers Yes to message 52
            ' after a failure. Message 51 on success, or any other answer, ends the loop.
            Do Until Success = True

                Dim result As GetLicenceResult = _Converter.Licencer.GetNewLicence(ofd.FileName)
                If result.LicenceIsValid = True Then
                    Success = True
                    Messenger.Message(51).Show()
                Else
                    If Messenger.Message(52).Show(result.MessageToShow) <> MsgBoxResult.Yes Then
                        Success = True
                    End If
                End If
            Loop
        End If
        ofd.Dispose()
    End Sub

    ''' <summary>
    ''' shows mandate settings by given mandate id
    ''' </summary>
    ''' <param name="MandateID"></param>
    Friend Sub ShowMandate(ByVal MandateID As Integer)
        Dim PerformShow As Boolean = True

        ' Events stay suppressed for the whole method and the settings handler is detached from
        ' the old session; both are restored at the end, once the final _Session is known.
        _DoMandateComboboxEvents = False ' avoid firing of events
        If Not _Session Is Nothing Then
            RemoveHandler _Session.MandateSettingsChanged, AddressOf _Session_MandateSettingsChanged
        End If

        ' With no mandates in a newly created database, message 11 is shown and a mandate is added
        ' instead. Nodes.Item(1), the second root node, is then selected.
        If _Converter.HasMandates = False And _Converter.DataBaseCreated = True Then
            PerformShow = False
            Messenger.Message(11).Show()
            AddMandate()
            _MainTreeView.SelectedNode = _MainTreeView.Nodes.Item(1)
        End If

        If PerformShow = True Then
            ' ID -1 clears the right panel, rebuilds the tree from the current _Session, which may
            ' be Nothing, and resets the combo to its placeholder.
            If MandateID = -1 Then
                PerformShow = False
                UnloadPanel()
                _MainTreeView.Build(_Session)
                SetComboBoxSelectedValue(Nothing)
            End If
        End If

        If PerformShow Then
            ' set the eventually current value, which will not be changed in case of problems
            Dim CurrentValue As Object = Nothing
            If Not _Session Is Nothing Then
                CurrentValue = _Session.MandateID
            End If

            Try
                UnloadPanel()
                _Converter.CreateNewSession(MandateID)
                Dim PerformSetup As Boolean = True
                ' No setup happens when the converter produced no session or returned the session
                ' already open, so the tree and combo stay as they are.
                If _Converter.Session Is Nothing Then
                    PerformSetup = False
                Else
                    If Not _Session Is Nothing Then
                        If _Session.Equals(_Converter.Session) = True Then
                            PerformSetup = False
                        End If
                    End If
                End If

                If PerformSetup = True Then
                    _Session = _Converter.Session
                    ToolStripButtonDeleteMandate.Enabled = True
                    SetComboBoxSelectedValue(MandateID)
                    _MainTreeView.Build(_Session)
                    _MainTreeView.SelectedNode = _MainTreeView.Nodes.Item(1)
                End If

            Catch expt As Exception
                Dim Handled As Boolean = False

                ' A locked mandate shows its number and name from the mandate list with message 12
                ' and restores the combo to the previous mandate. Session init failures show
                ' message 13; others show message 14 with the stack trace.
                If TypeOf expt Is MandateLockedException Then
                    Handled = True
                    Dim TabMandantRow As DataBase.tabMandateListRow = _Converter.DataSet.tabMandateList.FindByMandateID(MandateID)
                    Messenger.Message(12).Show(TabMandantRow.MandateNo, TabMandantRow.MandateName)
                    SetComboBoxSelectedValue(CurrentValue)
                End If
                If TypeOf expt Is SessionInitFailedException Then
                    Handled = True
                    Messenger.Message(13).Show(expt.Message)
                End If

                If Handled = False Then
                    Messenger.Message(14).Show(expt.Message + vbNewLine + expt.StackTrace)
                End If
            End Try
        End If

        ShowControls()

        ' addHandler
        If Not _Session Is Nothing Then
            ' Removing before adding keeps the handler from being attached twice to the same
            ' session.
            RemoveHandler _Session.MandateSettingsChanged, AddressOf _Session_MandateSettingsChanged
            AddHandler _Session.MandateSettingsChanged, AddressOf _Session_MandateSettingsChanged
        End If

        _DoMandateComboboxEvents = True

    End Sub


    ''' <summary>
    ''' add new mandate
    ''' </summary>
    Friend Sub AddMandate()

        _DoMandateComboboxEvents = False
        Try
            ' The new mandate becomes the open session right away: the combo is rebound and set to
            ' its ID, the tree is rebuilt and its second root node selected. Combo events stay off
            ' throughout and are turned on again even after an error, which message 15 reports.
            Dim NewMandateID As Integer = _Converter.AddMandate()
            UnloadPanel()
            _Converter.CreateNewSession(NewMandateID)
            _Session = _Converter.Session
            LoadMandateCombobox()
            _MandateInnerComboBox.SelectedValue = _Session.MandateID
            _MainTreeView.Build(_Session)
            ShowControls()

            If Not _Session Is Nothing Then
                RemoveHandler _Session.MandateSettingsChanged, AddressOf _Session_MandateSettingsChanged
                AddHandler _Session.MandateSettingsChanged, AddressOf _Session_MandateSettingsChanged
            End If

            _MainTreeView.SelectedNode = _MainTreeView.Nodes.Item(1)

        Catch expt As Exception
            Messenger.Message(15).Show(expt.Message + vbNewLine + expt.StackTrace)
        End Try
        _DoMandateComboboxEvents = True

    End Sub
    ''' <summary>
    ''' ask for password and show internal stuff
    ''' </summary>
    Private Sub ShowImperatorLogon()
        Dim dlg As New oblaDor.dlgGetPassword()
        dlg.Prompt = "Passwort Imperatormodus:"
        Dim Again As Boolean = True
        ' The dialog repeats after a wrong password and ends on Cancel or after the internal
        ' functions window, which gets the converter, has closed.
        While Again
            Again = False
            dlg.ShowDialog()
            If dlg.DialogResult = DialogResult.OK Then
                ' The entered password is compared with a fixed string literal.
                If dlg.Password <> "<IMPERATOR_PASSWORD>" Then
                    MsgBox("Passwort ungültig!", MsgBoxStyle.Exclamation, "Hinweis")
                    Again = True
                Else
                    Dim frmInternals As New frmInternalFunctions(_Converter)
                    frmInternals.ShowDialog()
                    frmInternals.Close()
                    frmInternals.Dispose()
                End If
            End If
        End While

        dlg.Close()
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' allow or disallow user to use controls
    ''' </summary>
    Private Sub ShowControls()

        ' New is always enabled. Delete is enabled only while a session with a mandate ID other
        ' than -1 is open.
        ToolStripButtonDeleteMandate.Enabled = False
        ToolStripButtonNewMandate.Enabled = True

        If Not _Session Is Nothing Then
            If _Session.MandateID <> -1 Then
                ToolStripButtonDeleteMandate.Enabled = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Shows the splash screen with the given information in the licence dictionary.
    ''' </summary>
    Private Sub ShowSplash(Optional ByVal AutoCloseSeconds As Integer = 0)
        Try
            ' Zero or negative seconds use the constructor without an auto-close value. The splash
            ' object is created but not kept, and errors show message 27.
            If AutoCloseSeconds > 0 Then
                Dim splash As New renbeZo.renbeZo(_Converter, AutoCloseSeconds)
            Else
                Dim splash As New renbeZo.renbeZo(_Converter)
            End If
        Catch expt As Exception
            Messenger.Message(27).Show(expt.Message + vbNewLine + expt.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' reloads data to mandantcombobox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadMandateCombobox()
        Dim cmb As ComboBox = ToolStripComboBoxMandateList.ComboBox
        ' Setting DataSource to Nothing first forces a full rebind even when the converter returns
        ' the same view object. Rows show their Entry column and carry MandateID as value.
        cmb.DataSource = Nothing
        cmb.DataSource = _Converter.MandateSelectionListView
        cmb.DisplayMember = "Entry"
        cmb.ValueMember = "MandateID"
    End Sub

    Private Sub ShowNodeMappedForm(ByVal Node As TreeNode)
        Try
            Dim FormLoaded As Boolean = False
            If Not Node Is Nothing Then
                ' Each tree node's Tag is expected to be a NodeTagInfo. A node whose Form is
                ' Nothing empties the right panel.
                Dim MyNodeInfo As NodeTagInfo = DirectCast(Node.Tag, NodeTagInfo)

                If Not MyNodeInfo.Form Is Nothing Then
                    Dim ChangeForm As Boolean = True
                    ' When the node's form is already the first control in Panel2, it is left
                    ' alone, so selecting the same node again does not reload it.
                    If SplitContainer1.Panel2.Controls.Count > 0 Then
                        If DirectCast(SplitContainer1.Panel2.Controls.Item(0), Form).Equals(MyNodeInfo.Form) Then
                            ChangeForm = False
                        End If
                    End If
                    If ChangeForm = True Then
                        LoadPanel(MyNodeInfo.Form)
                        MyNodeInfo.Form.Focus()
                    End If
                    FormLoaded = True
                End If

                If FormLoaded = False Then
                    UnloadPanel()
                End If
            End If
        Catch expt As Exception
            Messenger.Message(30).Show(expt.Message + vbNewLine + expt.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' The bound DataView is scanned row by row, comparing MandateID as integers. For example,
    ''' Value 7 selects the row whose MandateID is 7 and returns True.
    ''' </summary>
    Private Function SetComboBoxSelectedValue(ByVal Value As Object) As Boolean
        Dim Result As Boolean = False
        If (Not Value Is Nothing AndAlso Not _MandateInnerComboBox Is Nothing) Then
            Dim MyDataView As DataView = CType(_MandateInnerComboBox.DataSource, DataView)
            For Each rowView As DataRowView In MyDataView
                If System.Convert.ToInt32(rowView.Row.Item("MandateID").ToString) = System.Convert.ToInt32(Value) Then
                    _MandateInnerComboBox.SelectedItem = rowView
                    Result = True
                    Exit For
                End If
            Next
        End If

        ' Nothing, or an ID with no matching row, clears the selection, shows placeholder text and
        ' returns False.
        If Result = False Then
            With _MandateInnerComboBox
                .SelectedItem = Nothing
                .SelectedValue = -1
                .Text = "Bitte Mandanten auswählen"
            End With
        End If
        Return Result
    End Function

    Private Sub UnloadPanel()
        ' Forms are hidden and removed from the right panel but not disposed, so LoadPanel can
        ' show the same instance again later.
        For Each ctr As Control In SplitContainer1.Panel2.Controls
            If TypeOf ctr Is Form Then
                ctr.Hide()
                SplitContainer1.Panel2.Controls.Remove(ctr)
            End If
        Next
    End Sub

    Private Sub LoadPanel(ByVal frm As Form)
        ' The panel always holds at most the one form added here, which ShowNodeMappedForm relies
        ' on when it compares Controls.Item(0).
        UnloadPanel()
        SplitContainer1.Panel2.Controls.Add(frm)
        frm.Show()
    End Sub
#End Region

    Private Sub ToolStripButtonHelp_Click(sender As Object, e As EventArgs) Handles ToolStripButtonHelp.Click
        ' The manual address is opened with the system's default handler; a failure shows message
        ' 74 with that address and the error text.
        Try
            System.Diagnostics.Process.Start("https://manuals.example/allstar")

        Catch expt As Exception
            Messenger.Message(74).Show("https://manuals.example/allstar", expt.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonSupport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSupport.Click
        Try
            ' The remote-support download address is opened the same way as the manual, with
            ' message 74 on failure.
            System.Diagnostics.Process.Start("https://get.teamviewer.com/example-support")

        Catch expt As Exception
            Messenger.Message(74).Show("https://get.teamviewer.com/example-support", expt.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonLicence_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLicence.Click
        ' The licence dialog is modal and reads the converter's Licencer; it is closed and
        ' disposed once it returns.
        Dim licenceInfo As New dlgLicenceInfo(_Converter.Licencer)
        licenceInfo.ShowDialog()
        licenceInfo.Close()
        licenceInfo.Dispose()
    End Sub

End Class
