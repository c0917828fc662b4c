' Shows the account mappings of the current mandate in a read-only grid and edits the mandate's
' personal-account and special-handling settings through controls bound to the mandate settings
' row. It is hosted inside a panel rather than as a window of its own. All data comes through the
' AccountMappings logic object: the grid is bound to its AccountMappingsView, and the settings
' controls to its Parent's MandateSettingsRow. New, edit and copy work through modal dialogs,
' after which the grid is rebound and the affected row is found again by its AccountMappingID.
' Each time the form becomes visible it revalidates, reloads and subscribes to the parent's
' FilesConverted event, and it unsubscribes again when hidden.
Imports System.ComponentModel

Friend Class frmAccountMapping

    Private _AccountMappings As AccountMappings = Nothing         ' reference on the logic and data instances
    Private _ErrorProvider As ErrorProvider = Nothing           ' reference on the ErrorProvider instance
    ''' <summary>
    ''' Together with _HasBeenInvisible, this decides in frmAccountMapping_Shown whether a
    ''' visibility change needs a reload.
    ''' </summary>
    Private _HasShown As Boolean = False                        ' flag variable: True when form was shown once, false else
    ''' <summary>
    ''' Set to False while the grid is being rebound after a file conversion and while the form is
    ''' hidden, and set back to True once loading is finished.
    ''' </summary>
    Private _DoGridEvents As Boolean = False                    ' flag variable: True when grid row change events can be handled, false else
    ''' <summary>
    ''' Starts as True so that the first visible Shown or VisibleChanged event does a full load; it
    ''' is reset to True on every hide so the next show reloads again.
    ''' </summary>
    Private _HasBeenInvisible As Boolean = True                 ' flag variable: True when form was not visible in the past, false else
    Private _FormClosing As Boolean = False


#Region "Constructors"

    ''' <summary>
    ''' The constructor sets everything up in a fixed order: hosting properties first, then the
    ''' toolstrip renderer, then the combo box lists, and the data bindings last.
    ''' </summary>
    Friend Sub New(LogicObject As AccountMappings)

        ' This call is required by the designer.
        InitializeComponent()

        '// in order to show a form in a Panel object
        Me.TopLevel = False
        Me.Dock = DockStyle.Fill
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' With KeyPreview the form receives key events before its child controls do.
        Me.KeyPreview = True

        _AccountMappings = LogicObject

        _ErrorProvider = New ErrorProvider()
        ' NeverBlink keeps the error icon from blinking.
        _ErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        ' apply toolstrip design
        Me.ToolStrip1.Renderer = New ToolStripProfessionalRenderer(_AccountMappings.Parent.Parent.ixnoviaToolStripColorScheme)

        LoadComboBoxPersonalAccountMode()
        LoadComboBoxSpecialAccountHandling()
        ' Both combo boxes get their lists and their ValueMember before SetDataBindings binds
        ' their SelectedValue, so the bound settings value can be matched to a Mode entry.
        SetDataBindings()

    End Sub

#End Region


#Region "Methods"

    ''' <summary>
    ''' Rebuilds the grid columns by hand and binds the three settings controls to the mandate
    ''' settings row. Any earlier bindings are cleared first, so calling it again does not add
    ''' duplicate bindings.
    ''' </summary>
    Private Sub SetDataBindings()

        With DataGridViewAccountMappings

            ' Datenbindungen im DataGridView erzeugen
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            ' All columns are read-only, and row adding and deleting are turned off, so mappings
            ' change only through the dialogs and DeleteAccountMappings.
            .DataSource = Nothing

            ' vorhandene Spalten wegnehmen
            .Columns.Clear()

            .RowTemplate.MinimumHeight = 25

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' MultiSelect lets DeleteAccountMappings remove several selected rows at once.
            .MultiSelect = True

            ' Spalte "OldAccount" definieren
            Dim ColumnOldAccount As New DataGridViewTextBoxColumn()
            ColumnOldAccount.Name = "OldAccount"
            ColumnOldAccount.DataPropertyName = "OldAccount"
            ColumnOldAccount.HeaderText = "zu ersetzendes Konto"
            ColumnOldAccount.Width = 100
            ColumnOldAccount.ReadOnly = True
            ColumnOldAccount.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Spalte "OldBookingKey" definieren
            Dim ColumnOldBookingKey As New DataGridViewTextBoxColumn()
            ColumnOldBookingKey.Name = "OldBookingKey"
            ColumnOldBookingKey.DataPropertyName = "OldBookingKey"
            ColumnOldBookingKey.HeaderText = "zu ersetzender BU-Schlüssel"
            ColumnOldBookingKey.ReadOnly = True
            ColumnOldBookingKey.Width = 100
            ColumnOldBookingKey.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Spalte "NewAccount" definieren
            Dim ColumnNewAccount As New DataGridViewTextBoxColumn()
            ColumnNewAccount.Name = "NewAccount"
            ColumnNewAccount.DataPropertyName = "NewAccount"
            ColumnNewAccount.HeaderText = "zu verwendendes Konto"
            ColumnNewAccount.Width = 100
            ColumnNewAccount.ReadOnly = True
            ColumnNewAccount.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Spalte "NewBookingKey" definieren
            Dim ColumnNewBookingKey As New DataGridViewTextBoxColumn()
            ColumnNewBookingKey.Name = "NewBookingKey"
            ColumnNewBookingKey.DataPropertyName = "NewBookingKey"
            ColumnNewBookingKey.HeaderText = "zu verwendender BU-Schlüssel"
            ColumnNewBookingKey.ReadOnly = True
            ColumnNewBookingKey.Width = 100
            ColumnNewBookingKey.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Spalte "AccountMappingID" definieren
            Dim ColumnAccountMappingID As New DataGridViewTextBoxColumn()
            ColumnAccountMappingID.Name = "AccountMappingID"
            ColumnAccountMappingID.DataPropertyName = "AccountMappingID"
            ColumnAccountMappingID.HeaderText = "ID"
            ColumnAccountMappingID.Width = 50
            ColumnAccountMappingID.ReadOnly = True
            ColumnAccountMappingID.Visible = False
            ' The ID column is hidden but must keep the name "AccountMappingID", because New and
            ' Edit look up cells by this name to find rows again after a rebind.
            ColumnAccountMappingID.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ' Spalten zur Auflistung hinzufügen

            With .Columns
                ' Position 0 is the column used by Cells(0) whenever a row is made current.
                .Add(ColumnOldAccount)                '0
                .Add(ColumnOldBookingKey)            '1
                .Add(ColumnNewAccount)                '2
                .Add(ColumnNewBookingKey)            '3
                .Add(ColumnAccountMappingID)          '4
            End With

        End With

        With ComboBoxPersonalAccountMode.DataBindings
            .Clear()
            ' Changes in the combo box write straight into the PersonalAccountMode field of the
            ' mandate settings row through this binding.
            .Add("SelectedValue", _AccountMappings.Parent.MandateSettings.MandateSettingsRow, "PersonalAccountMode")
        End With

        With ComboBoxSpecialAccountHand.DataBindings
            .Clear()
            .Add("SelectedValue", _AccountMappings.Parent.MandateSettings.MandateSettingsRow, "SpecialAccountHandling")
        End With

        With txtAddValueForPersonalAccount.DataBindings
            .Clear()
            ' The text box is bound on its Text property, so the typed value is converted into the
            ' AddValueForPersonalAccount field by the binding.
            .Add("Text", _AccountMappings.Parent.MandateSettings.MandateSettingsRow, "AddValueForPersonalAccount")
        End With

    End Sub


    ''' <summary>
    ''' Assigning Nothing before the new table makes the combo box drop any earlier list before
    ''' binding the freshly built one.
    ''' </summary>
    Private Sub LoadComboBoxPersonalAccountMode()

        With ComboBoxPersonalAccountMode

            .DataSource = Nothing
            .DataSource = GetPersonalAccountModeListView()
            .DisplayMember = "Description"
            .ValueMember = "Mode"

        End With

    End Sub


    ''' <summary>
    ''' Builds a two-column lookup table in which Mode holds the enum value as an Integer and
    ''' Description holds the text shown to the user.
    ''' </summary>
    Private Function GetPersonalAccountModeListView() As DataTable

        ' This assignment is overwritten by the Return below.
        GetPersonalAccountModeListView = Nothing

        Dim dtListView As New DataTable
        With dtListView

            .Columns.Add("Mode", GetType(Integer))
            .Columns.Add("Description", GetType(String))

            ' The row order matters: ComboBoxPersonalAccountMode_SelectedIndexChanged uses index
            ' 2, the third row (AddConstantValue), to show the add-value text box.
            .Rows.Add(PersonalAccountMappingMode.NoMapping, "Nicht automatisch überleiten")
            .Rows.Add(PersonalAccountMappingMode.PadWithZeros, "Rechts mit Nullen ergänzen auf Sachkontenlänge + 1")
            .Rows.Add(PersonalAccountMappingMode.AddConstantValue, "Wert aufaddieren")

            ' AcceptChanges leaves the rows in the Unchanged state.
            .AcceptChanges()

        End With

        Return dtListView

    End Function

    ''' <summary>
    ''' Loads the special-handling list and then decides whether the combo box and its label are
    ''' shown at all.
    ''' </summary>
    Private Sub LoadComboBoxSpecialAccountHandling()

        With ComboBoxSpecialAccountHand
            .DataSource = Nothing
            .DataSource = GetSpecialAccountHandlingListView()
            .DisplayMember = "Description"
            .ValueMember = "Mode"
        End With

        Dim tblLicenceSettings As DataBase.tabLicenceSettingsDataTable
        tblLicenceSettings = _AccountMappings.Parent.Parent.DataSet.tabLicenceSettings
        ' They are shown only when the licence settings table has a first row whose
        ' MaxConnectionRetries equals 7. An empty table, or any other value, hides both controls.
        If tblLicenceSettings.Rows.Count > 0 AndAlso DirectCast(tblLicenceSettings.Rows(0), DataBase.tabLicenceSettingsRow).MaxConnectionRetries = 7 Then
            ComboBoxSpecialAccountHand.Visible = True
            lblSpecialAccountHand.Visible = True
        Else
            ComboBoxSpecialAccountHand.Visible = False
            lblSpecialAccountHand.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as GetPersonalAccountModeListView, with two entries keyed by the
    ''' SpecialAccountHandling enum.
    ''' </summary>
    Private Function GetSpecialAccountHandlingListView() As DataTable

        GetSpecialAccountHandlingListView = Nothing

        Dim dtListView As New DataTable
        With dtListView

            .Columns.Add("Mode", GetType(Integer))
            .Columns.Add("Description", GetType(String))

            .Rows.Add(SpecialAccountHandling.None, "- keine -")
            .Rows.Add(SpecialAccountHandling.OpelCDK, "Korrektur Opel CDK - 0en abschneiden")

            .AcceptChanges()

        End With

        Return dtListView

    End Function


#End Region

#Region "Events"

    ''' <summary>
    ''' Handles both Shown and VisibleChanged. Example: on the first show, _HasShown is False and
    ''' _HasBeenInvisible is True, so the full load runs. When the form is then hidden, only the
    ''' second block runs. When it is shown again, Visible is True and _HasBeenInvisible is True, so
    ''' the full load runs again.
    ''' </summary>
    Private Sub frmAccountMapping_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown, Me.VisibleChanged

        ' Before the first load has happened, this block runs even if the form is not visible.
        If Not _HasShown OrElse Me.Visible Then

            ' Fall abfangen: Formular wird angezeigt, war unsichtbar

            If _HasBeenInvisible Then

                ' Fall abfangen: form becomes visible

                ' Sonderbehandlung erzwingen, damit jede Sonderbehandlung bei Initialisierung der Kontenüberleitung zur Geltung kommt:
                _AccountMappings.Validate(ValidationLevel.ValueCapture)


                ' The whole form is validated before the grid is bound, so error icons reflect the
                ' values just prepared by the Validate call above.
                ValidateForm()
                SetDataSource()
                _DoGridEvents = True
                ' Setting _HasBeenInvisible to False further down stops a second event in the same
                ' visible period (Shown after VisibleChanged) from reloading and from adding the
                ' FilesConverted handler twice.
                _HasShown = True

                If DataGridViewAccountMappings.RowCount > 0 Then
                    ' wenn Kontenüberleitungen vorhanden sind, zeigen und erste Zeile aktivieren
                    DataGridViewAccountMappings.Visible = True
                    DataGridViewAccountMappings.Focus()
                    ' Cells(0) is the first visible column, OldAccount; the ID column at index 4
                    ' is hidden.
                    DataGridViewAccountMappings.CurrentCell = DataGridViewAccountMappings.Rows(0).Cells(0)
                End If

                ShowControls()
                _HasBeenInvisible = False

                ' The subscription lasts only while the form is visible; the matching
                ' RemoveHandler below runs on the next hide.
                AddHandler _AccountMappings.Parent.FilesConverted, AddressOf _Session_FilesConvertedEventhandler

            End If

        End If

        If Not Me.Visible AndAlso _HasShown Then
            ' Fall abfangen: Formular war sichtbar und anzeigbar, sichtbarkeitstatus wird geändert (nicht erstanzeige)
            _HasBeenInvisible = True
            ' Grid events are switched off while hidden, and conversions no longer trigger a
            ' reload until the next show subscribes again.
            _DoGridEvents = False

            RemoveHandler _AccountMappings.Parent.FilesConverted, AddressOf _Session_FilesConvertedEventhandler

        End If

    End Sub


    Private Sub ToolStripButtonNewAccountMapping_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNewAccountMapping.Click

        NewAccountMapping()

    End Sub


    Private Sub ToolStripButtonEditAccountMapping_Click(sender As Object, e As EventArgs) Handles ToolStripButtonEditAccountMapping.Click

        EditAccountMapping()

    End Sub


    Private Sub ToolStripButtonDeleteAccountMapping_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDeleteAccountMapping.Click

        DeleteAccountMappings()

    End Sub


    Private Sub DataGridViewAccountMappings_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridViewAccountMappings.KeyDown

        ' Only Enter, F2 and Delete are marked handled. Marking them handled stops the grid's own
        ' default handling of those keys, such as Enter moving to the next row.
        e.Handled = False

        ' Enter oder F2 drücken: Detailfenster anzeigen
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.F2 Then
            e.Handled = True
            EditAccountMapping()
        End If

        ' Del drücken: selektierte Zeile löschen
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            DeleteAccountMappings()
        End If

    End Sub


    Private Sub DataGridViewAccountMappings_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridViewAccountMappings.CellMouseDoubleClick

        EditAccountMapping()

    End Sub


    Private Sub ToolStripButtonCopyMappings_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCopyMappings.Click


        Try


            ' The dialog receives the logic object, and on OK it exposes the chosen source mandate
            ' through MandateID.
            Dim frmCopyAccountMappings As New dlgCopyAccountMappings(_AccountMappings)

            If frmCopyAccountMappings.ShowDialog() = DialogResult.OK Then

                ' Fall abfangen: kein Mandant ausgewählt
                If frmCopyAccountMappings.MandateID <> -1 Then
                    ' After copying, the grid is rebound so the copied mappings appear, and the
                    ' button states are refreshed.
                    _AccountMappings.CopyAccountMappings(frmCopyAccountMappings.MandateID)
                    SetDataSource()
                    ShowControls()
                End If

            End If
            ' Dispose is reached only when no exception was thrown; any failure is reported
            ' through message 48 with its stack trace.
            frmCopyAccountMappings.Dispose()

        Catch ex As Exception
            Converter.Messenger.Message(48).Show(ex.Message + vbCrLf + ex.StackTrace)
        End Try


    End Sub


    ''' <summary>
    ''' Shared by the add-value text box and both combo boxes: it highlights the focused control
    ''' with the light colour from the logic object's grandparent.
    ''' </summary>
    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles txtAddValueForPersonalAccount.GotFocus, ComboBoxPersonalAccountMode.GotFocus, ComboBoxSpecialAccountHand.GotFocus

        Dim execute As Boolean = True

        ' Fall abfangen: Sender ist nicht angegeben
        If sender Is Nothing Then execute = False

        ' Textbox einfärben
        If execute Then DirectCast(sender, Control).BackColor = _AccountMappings.Parent.Parent.ixnoviaColorLight

    End Sub


    ''' <summary>
    ''' Restores the default window background that TextBox_GotFocus replaced.
    ''' </summary>
    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs) Handles txtAddValueForPersonalAccount.LostFocus, ComboBoxPersonalAccountMode.LostFocus, ComboBoxSpecialAccountHand.LostFocus

        Dim execute As Boolean = True

        ' Fall abfangen: Sender ist nicht angegeben
        If sender Is Nothing Then execute = False

        ' Textbox einfärben
        If execute Then DirectCast(sender, Control).BackColor = SystemColors.Window

    End Sub


    ''' <summary>
    ''' Runs after the parent reports converted files. It revalidates at ValueCapture level and
    ''' rebinds the grid, with grid events switched off during the rebind.
    ''' </summary>
    Private Sub _Session_FilesConvertedEventhandler(sender As Object)


        _DoGridEvents = False
        _AccountMappings.Validate(ValidationLevel.ValueCapture)
        SetDataSource()
        _DoGridEvents = True

    End Sub

#End Region

#Region "Bindings"

    ''' <summary>
    ''' Setting DataSource to Nothing first makes the grid rebuild its rows even when the same view
    ''' instance is assigned again, so changes made through the dialogs become visible.
    ''' </summary>
    Private Sub SetDataSource()

        With DataGridViewAccountMappings
            .DataSource = Nothing
            .DataSource = _AccountMappings.AccountMappingsView
        End With

    End Sub


#End Region


#Region "Navigation"

    ''' <summary>
    ''' Edit and delete are enabled only while the grid has a current row, so an empty grid leaves
    ''' both disabled.
    ''' </summary>
    Private Sub ShowControls()

        ToolStripButtonEditAccountMapping.Enabled = False
        ToolStripButtonDeleteAccountMapping.Enabled = False

        If DataGridViewAccountMappings.CurrentRow IsNot Nothing Then
            ToolStripButtonEditAccountMapping.Enabled = True
            ToolStripButtonDeleteAccountMapping.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the mapping dialog for a new entry (ID -1). On OK it rebinds the grid and jumps to the
    ''' new row; on Retry it opens another blank dialog.
    ''' </summary>
    Private Sub NewAccountMapping()

        Try

            Dim frm As New dlgAccountMapping(_AccountMappings, -1)
            frm.ShowDialog()

            SetDataSource()
            ShowControls()

            ' The new row is found by comparing each row's hidden AccountMappingID with the ID the
            ' dialog reports, because its position after the rebind is not known in advance.
            If (frm.DialogResult = DialogResult.OK) AndAlso (DataGridViewAccountMappings.RowCount > 0) Then

                ' Neu angelegte Zeile anzeigen, wenn Dialog OK zurückgibt:
                ' Suche die gerade hinzugefügte und aktiviere sie, um dort hingesprungen zu werden

                Dim RowNrList As List(Of Integer) = (From CurrentRow As DataGridViewRow In DataGridViewAccountMappings.Rows Where CInt(CurrentRow.Cells("AccountMappingID").Value) = frm.AccountMappingID Select CurrentRow.Index).ToList()
                If (RowNrList IsNot Nothing) AndAlso (RowNrList.Count > 0) Then

                    ' Fall abfangen: Kontenüberleitungen sind vorhanden
                    DataGridViewAccountMappings.Visible = True
                    DataGridViewAccountMappings.Focus()
                    ' neu angelegte Kontenüberleitung aktivieren
                    DataGridViewAccountMappings.CurrentCell = DataGridViewAccountMappings.Rows(RowNrList(0)).Cells(0)

                End If

            End If

            ' Fall abfangen: Dialog wurde mit Neuanlage aufgerufen
            If frm.DialogResult = DialogResult.Retry Then
                ' On Retry the finished dialog is disposed and frm is cleared before the recursive
                ' call. This way the Dispose at the end of the method is skipped for it, and each
                ' further entry runs in its own nested call.
                frm.Close()
                frm.Dispose()
                frm = Nothing
                ' Der Dialog wurde ein weteres mal aufgerufen und nun kann noch ein Eintrag erfasst werden
                NewAccountMapping()
            End If
            If frm IsNot Nothing Then frm.Dispose()

        Catch ex As Exception
            Converter.Messenger.Message(37).Show(ex.Message + vbCrLf + ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the dialog for the grid's current row. On OK the edited row is found again by ID; on
    ''' Retry the next row is edited, reached by recursion.
    ''' </summary>
    Private Sub EditAccountMapping()

        Dim execute As Boolean = True

        ' Fall abfangen: Ansicht ist leer
        Dim CurrentRow As DataGridViewRow = Nothing
        If execute Then
            CurrentRow = DataGridViewAccountMappings.CurrentRow
            If CurrentRow Is Nothing Then execute = False
        End If

        ' aktuellen Index mitgeben, damit zu letzt editierter Datensatz wieder aktiviert werden kann
        Dim AktDataIndex As Integer = -1

        If execute Then

            Try

                ' The index is taken before the rebind, so after SetDataSource it still names the
                ' position of the row that was being edited.
                AktDataIndex = CurrentRow.Index

                Dim frm As New dlgAccountMapping(_AccountMappings, CInt(CurrentRow.Cells("AccountMappingID").Value))
                frm.ShowDialog()

                SetDataSource()
                ShowControls()

                If (frm.DialogResult = DialogResult.OK) AndAlso (DataGridViewAccountMappings.RowCount > 0) Then

                    ' bearbeitete Kontenüberleitung anzeigen, wenn Dialog OK zurückgibt:
                    ' Suche die gerade bearbeitete und aktiviere sie, um dort hingesprungen zu werden

                    Dim RowNrList As List(Of Integer) = (From CurrentGridRow As DataGridViewRow In DataGridViewAccountMappings.Rows Where CInt(CurrentGridRow.Cells("AccountMappingID").Value) = frm.AccountMappingID Select CurrentGridRow.Index).ToList()
                    If (RowNrList IsNot Nothing) AndAlso (RowNrList.Count > 0) Then

                        DataGridViewAccountMappings.Visible = True
                        DataGridViewAccountMappings.Focus()

                        DataGridViewAccountMappings.CurrentCell = DataGridViewAccountMappings.Rows(RowNrList(0)).Cells(0)

                    End If

                End If

                ' Fall abfangen: Bearbeitung des nächsten Eintrags angefordert
                If frm.DialogResult = DialogResult.Retry Then

                    ' Fall abfangen: Es ist der letzte Eintrag gewesen, welcher bearbeitet wurde
                    If AktDataIndex >= DataGridViewAccountMappings.Rows.Count - 1 Then

                        Dim list As List(Of Integer) = (From CurrentGridRow As DataGridViewRow In DataGridViewAccountMappings.Rows Where CInt(CurrentGridRow.Cells("AccountMappingID").Value) = frm.AccountMappingID Select CurrentGridRow.Index).ToList()

                        If (list IsNot Nothing) AndAlso (list.Count > 0) Then

                            DataGridViewAccountMappings.Visible = True
                            DataGridViewAccountMappings.Focus()

                            ' den zuletzt bearbeiteten Datensatz anzeigen
                            DataGridViewAccountMappings.CurrentCell = DataGridViewAccountMappings.Rows(list(0)).Cells(0)

                        End If

                    Else
                        ' Fall abfangen: Es wurde nicht der letzte Eintrag bearbeitet

                        frm.Close()
                        frm.Dispose()
                        frm = Nothing

                        ' den nächstfolgenden Datensatz in der Ansicht aktivieren
                        DataGridViewAccountMappings.CurrentCell = DataGridViewAccountMappings.Rows(AktDataIndex + 1).Cells(0)
                        ' Den naechste editierbarer Wert aktivieren 
                        EditAccountMapping()

                    End If

                End If
                If frm IsNot Nothing Then frm.Dispose()

            Catch ex As Exception
                Converter.Messenger.Message(36).Show(ex.Message + vbCrLf + ex.StackTrace)
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Deletes every selected mapping after confirmation through message 38, then rebinds the grid
    ''' and refreshes the button states.
    ''' </summary>
    Private Sub DeleteAccountMappings()

        Dim execute As Boolean = True

        ' Fall abfangen: nichts zum Löschen vorhanden
        If DataGridViewAccountMappings.SelectedRows Is Nothing OrElse DataGridViewAccountMappings.SelectedRows.Count = 0 Then execute = False

        ' Fall abfangen: Frage nicht bestätigt
        If execute AndAlso Not (Converter.Messenger.Message(38).Show() = MsgBoxResult.Yes) Then
            ' Any answer other than Yes cancels the deletion.
            execute = False
        End If

        If execute Then

            ' Fall abfangen: Kontenüberleitungen werden gelöscht


            ' Löschen der Zeilen durchführen
            ' The rows are taken from the selection first: deleting them from the table, not from the
            ' bound grid, changes the grid's rows.
            For Each Mapping As DataRow In (From r As DataGridViewRow In DataGridViewAccountMappings.SelectedRows Select DirectCast(r.DataBoundItem, DataRowView).Row).ToList()
                ' DataRow.Delete marks the row as deleted in its table rather than removing the
                ' grid row itself.
                Mapping.Delete()
            Next


            SetDataSource()
            ShowControls()

        End If

    End Sub

    Private Sub ComboBoxPersonalAccountMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPersonalAccountMode.SelectedIndexChanged

        ValidateControl(sender)

        ' The indices follow the row order of GetPersonalAccountModeListView, so only the third
        ' entry (AddConstantValue) shows the add-value field. An index of -1 matches no case and
        ' leaves the visibility unchanged.
        Select Case ComboBoxPersonalAccountMode.SelectedIndex
            Case 0, 1

                txtAddValueForPersonalAccount.Visible = False
                LabelAddValueForPersonalAccount.Visible = False

            Case 2

                txtAddValueForPersonalAccount.Visible = True
                LabelAddValueForPersonalAccount.Visible = True

        End Select

    End Sub

    Private Sub ComboBoxSpecialAccountHand_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSpecialAccountHand.SelectedIndexChanged
        ValidateControl(sender)
    End Sub

    ''' <summary>
    ''' The result of ValidateControl is not used here, so e.Cancel stays unchanged and focus can
    ''' still leave the text box.
    ''' </summary>
    Private Sub TextBox_Validating(sender As Object, e As CancelEventArgs) Handles txtAddValueForPersonalAccount.Validating
        ValidateControl(sender)
    End Sub

    ''' <summary>
    ''' Returns False only when the business validation fails. It is skipped while _FormClosing is
    ''' set, while the page is hidden (the tree closes it after its session is gone) or without a
    ''' sender. Unlike ValidateForm it passes -1 instead of the client's MandateID.
    ''' </summary>
    Private Function ValidateControl(ByVal sender As Object) As Boolean

        ValidateControl = True

        Dim execute As Boolean = True

        If _FormClosing OrElse Not Visible Then execute = False

        If execute AndAlso (sender Is Nothing) Then execute = False

        If execute Then

            Try

                'delete exceptions
                With _ErrorProvider
                    ' The old error is cleared first, so a control that now passes validation
                    ' loses its icon.
                    .SetError(sender, "")
                    .SetIconAlignment(sender, ErrorIconAlignment.MiddleLeft)
                End With

                Dim ValidationResult As ValidateResult = _AccountMappings.Validate(DirectCast(sender, Control), -1)
                If Not ValidationResult.IsValid Then

                    ValidateControl = False

                    ' add exception for control
                    With _ErrorProvider
                        ' On failure the same message ID and parameters are used twice: once as
                        ' the error-icon text and once as a shown message.
                        .SetError(sender, Converter.Messenger.Message(ValidationResult.MessageID).Text(ValidationResult.MsgParams))
                        .SetIconAlignment(sender, ErrorIconAlignment.MiddleLeft)
                    End With

                    Converter.Messenger.Message(ValidationResult.MessageID).Show(ValidationResult.MsgParams)

                End If

            Catch ex As Exception

                Converter.Messenger.Message(36).Show(ex.Message + vbCrLf + ex.StackTrace)

            End Try

        End If

    End Function

    ''' <summary>
    ''' Checks each visible TextBox and ComboBox directly in the first panel of SplitContainer1,
    ''' using the mandate's MandateID. It returns False if any of them fails, and every failing
    ''' control keeps its error icon.
    ''' </summary>
    Private Function ValidateForm() As Boolean

        ValidateForm = True

        ' All previous error icons are cleared first, so only the current failures remain.
        _ErrorProvider.Clear()

        For Each ctl As Control In SplitContainer1.Panel1.Controls

            ' Hidden controls are skipped, for example the add-value text box while a mode other
            ' than AddConstantValue is selected, and the special-handling combo box when the
            ' licence check hides it.
            If Not ctl.Visible Then Continue For

            If (TypeOf ctl Is TextBox) OrElse (TypeOf ctl Is ComboBox) Then

                Dim ValidationResult As ValidateResult = _AccountMappings.Validate(ctl, _AccountMappings.Parent.MandateID)
                If Not ValidationResult.IsValid Then
                    ValidateForm = False
                    With _ErrorProvider
                        .SetError(ctl, Converter.Messenger.Message(ValidationResult.MessageID).Text(ValidationResult.MsgParams))
                        .SetIconAlignment(ctl, ErrorIconAlignment.MiddleLeft)
                    End With
                End If


            End If
        Next


    End Function

#End Region

End Class
