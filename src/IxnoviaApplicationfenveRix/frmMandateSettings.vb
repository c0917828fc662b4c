' Embeds a mandate settings editor as a borderless child form that fills its host, binding its
' text boxes and check boxes to the MandateSettingsRow of the MandateSettings object passed in.
' Each time the form is shown or becomes visible, it rebinds, shows or hides the mapping controls
' and validates every visible text box, with _MandateSettings.Validate deciding each field's
' result. Validating handlers act only while _DoValidateEvents is set: the first show sets it and
' hiding clears it. A failed check cancels leaving the control, puts an ErrorProvider icon beside
' it and shows the message; the folder buttons write a chosen path into their box and revalidate
' the form.
Imports System.ComponentModel

Friend Class frmMandateSettings
#Region "Declarations"
    Private _MandateSettings As MandateSettings = Nothing
    Private _ErrorProvider As ErrorProvider = Nothing
    ''' <summary>
    ''' Gates TextBox_Validating, so focus changes before the first show, or while the form is
    ''' hidden, raise no validation messages.
    ''' </summary>
    Private _DoValidateEvents As Boolean = False
    ''' <summary>
    ''' Set after the first pass through the Shown/VisibleChanged handler, so later VisibleChanged
    ''' events that hide the form only switch validation off.
    ''' </summary>
    Private _HasShown As Boolean = False
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The form must not be top level so the host can add it as a child control and let Dock Fill
    ''' size it.
    ''' </summary>
    Friend Sub New(ByVal LogicObject As MandateSettings)
        InitializeComponent()

        Me.TopLevel = False
        Me.Dock = DockStyle.Fill
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        _MandateSettings = LogicObject

        _ErrorProvider = New ErrorProvider
        ' NeverBlink keeps the error icon from blinking.
        _ErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        ' Bindings are set here and again on every show, so the controls reflect the row's current
        ' values when redisplayed.
        SetDataBindings()

    End Sub
#End Region

#Region "Private Sub SetDataBindings"
    ''' <summary>
    ''' Each collection is cleared before Add because this runs repeatedly, and WinForms rejects a
    ''' second binding to the same control property.
    ''' </summary>
    Private Sub SetDataBindings()
        'Controls and textboxes
        With Me.TextBoxMandateName.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "MandateName")
        End With
        With Me.TextBoxMandateNo.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "MandateNo")
        End With
        With Me.txtDatevAdvisorNo.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "DatevAdvisorNo")
        End With
        With Me.txtInitials.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "Initials")
        End With
        With Me.CheckBoxLockingUp.DataBindings
            .Clear()
            .Add("Checked", _MandateSettings.MandateSettingsRow, "LockingUp")
        End With
        With Me.TextBoxFiscalYear.DataBindings
            .Clear()
            ' Formatting is on and the row is written on validation; New Date is the null value
            ' for a DBNull column, and the format gives day, month and four-digit year separated
            ' by dots.
            .Add("Text", _MandateSettings.MandateSettingsRow, "FiscalYear", True, DataSourceUpdateMode.OnValidation, New Date, "dd.MM.yyyy")
        End With
        With Me.CheckBoxDoAccountMapping.DataBindings
            .Clear()
            ' OnPropertyChanged writes the check state to the row as soon as it changes rather
            ' than when the box validates.
            .Add("Checked", _MandateSettings.MandateSettingsRow, "DoAccountMapping", False, DataSourceUpdateMode.OnPropertyChanged)
        End With
        With Me.TextBoxOldImpersonalAccountsLength.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "OldImpersonalAccountsLength")
        End With
        With Me.TextBoxNewImpersonalAccountsLength.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "NewImpersonalAccountsLength")
        End With
        With Me.TextBoxImportPath.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "ImportPath")
        End With
        With Me.TextBoxExportPath.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "ExportPath")
        End With
        With Me.TextBoxArchivePath.DataBindings
            .Clear()
            .Add("Text", _MandateSettings.MandateSettingsRow, "ArchivePath")
        End With
        'Labels
        Me.LabelMandateId.Text = _MandateSettings.MandateSettingsRow.MandateID.ToString
    End Sub
#End Region

#Region "Private Events"
    ''' <summary>
    ''' Handles both Shown and VisibleChanged; the body runs on the first event and on every event
    ''' where the form is visible.
    ''' </summary>
    Private Sub frmMandateSettings_Shown(sender As Object, e As EventArgs) Handles Me.Shown, Me.VisibleChanged
        If Not _HasShown OrElse Visible Then
            Try
                SetDataBindings()
                ' check if mapping is set -> yes: make mapping row visible
                SetVisibilityMappingControls(_MandateSettings.MandateSettingsRow.DoAccountMapping)
                Me.ValidateForm()                           ' make sure all controls are valid
                Me.TextBoxMandateName.Focus()
            Catch ex As Exception
                Messenger.Message(24).Show(ex.Message + vbNewLine + ex.StackTrace)
            End Try
            ' Set even when setup threw, so field validation starts after the first show
            ' regardless.
            _DoValidateEvents = True
            _HasShown = True
        End If

        ' When the form is hidden after having been shown, validation stops, so hidden fields
        ' losing focus raise no messages.
        If Not Me.Visible AndAlso _HasShown Then
            _DoValidateEvents = False
        End If
    End Sub
    ''' <summary>
    ''' Highlights the focused control with the colour taken from _MandateSettings.Parent.Parent.
    ''' </summary>
    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles TextBoxMandateName.GotFocus, TextBoxMandateNo.GotFocus, txtInitials.GotFocus, txtDatevAdvisorNo.GotFocus, TextBoxFiscalYear.GotFocus, TextBoxOldImpersonalAccountsLength.GotFocus, TextBoxNewImpersonalAccountsLength.GotFocus, TextBoxImportPath.GotFocus, TextBoxExportPath.GotFocus, TextBoxArchivePath.GotFocus, CheckBoxDoAccountMapping.GotFocus, CheckBoxLockingUp.GotFocus
        Dim execute As Boolean = True
        If sender Is Nothing Then execute = False
        If execute Then
            DirectCast(sender, Control).BackColor = Me._MandateSettings.Parent.Parent.ixnoviaColorLight
            ' A button with CausesValidation False does not raise Validating on the box losing
            ' focus, so its browse button can be clicked even while the path is invalid.
            If sender Is Me.TextBoxExportPath Then Me.ButtonSelectExportPath.CausesValidation = False
            If sender Is Me.TextBoxImportPath Then Me.ButtonSelectImportPath.CausesValidation = False
            If sender Is Me.TextBoxArchivePath Then Me.ButtonSelectArchivePath.CausesValidation = False
        End If
    End Sub
    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs) Handles TextBoxMandateName.LostFocus, TextBoxMandateNo.LostFocus, txtInitials.LostFocus, txtDatevAdvisorNo.LostFocus, TextBoxFiscalYear.LostFocus, TextBoxOldImpersonalAccountsLength.LostFocus, TextBoxNewImpersonalAccountsLength.LostFocus, TextBoxImportPath.LostFocus, TextBoxExportPath.LostFocus, TextBoxArchivePath.LostFocus, CheckBoxDoAccountMapping.LostFocus, CheckBoxLockingUp.LostFocus
        Dim execute As Boolean = True
        If sender Is Nothing Then execute = False
        If execute Then
            DirectCast(sender, Control).BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub
    ''' <summary>
    ''' Clears the control's old error first, then asks _MandateSettings.Validate about this control
    ''' for the parent's MandateID.
    ''' </summary>
    Private Sub TextBox_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxMandateName.Validating, TextBoxMandateNo.Validating, txtInitials.Validating, txtDatevAdvisorNo.Validating, TextBoxFiscalYear.Validating, TextBoxOldImpersonalAccountsLength.Validating, TextBoxNewImpersonalAccountsLength.Validating, TextBoxImportPath.Validating, TextBoxExportPath.Validating, TextBoxArchivePath.Validating
        Dim execute As Boolean = True
        e.Cancel = False
        If sender Is Nothing Then execute = False
        If Not _DoValidateEvents Then execute = False
        If execute Then
            Try
                With Me._ErrorProvider
                    .SetError(sender, "")
                    .SetIconAlignment(sender, ErrorIconAlignment.MiddleLeft)
                    Dim _Result As ValidateResult = _MandateSettings.Validate(sender, _MandateSettings.Parent.MandateID)
                    If Not _Result.IsValid Then
                        ' Cancelling keeps focus in the invalid control until the value passes.
                        e.Cancel = True
                        .SetError(sender, Messenger.Message(_Result.MessageID).Text(_Result.MsgParams))
                        .SetIconAlignment(sender, ErrorIconAlignment.MiddleLeft)
                        ' The error text goes both to the icon tooltip and to a shown message,
                        ' with the same parameters.
                        Messenger.Message(_Result.MessageID).Show(_Result.MsgParams)
                    End If
                End With
            Catch ex As Exception
                ' Exceptions are reported through Messenger, and e.Cancel stays False, so focus
                ' can still leave the control.
                Messenger.Message(25).Show(ex.Message + vbNewLine + ex.StackTrace)
            End Try
        End If
    End Sub
    Private Sub ButtonSelectImportPath_Click(sender As Object, e As EventArgs) Handles ButtonSelectImportPath.Click
        SelectPath("Importpfad auswählen", Me.TextBoxImportPath)
    End Sub
    Private Sub ButtonSelectExportPath_Click(sender As Object, e As EventArgs) Handles ButtonSelectExportPath.Click
        SelectPath("Exportpfad auswählen", Me.TextBoxExportPath)
    End Sub
    Private Sub ButtonSelectArchivePath_Click(sender As Object, e As EventArgs) Handles ButtonSelectArchivePath.Click
        SelectPath("Archivpfad auswählen", Me.TextBoxArchivePath)
    End Sub
    Private Sub CheckBoxDoAccountMapping_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDoAccountMapping.CheckedChanged
        SetVisibilityMappingControls(Me.CheckBoxDoAccountMapping.Checked)
    End Sub
#End Region

#Region "Private Sub SelectPath"
    ''' <summary>
    ''' Opens a folder dialog titled with Caption; the box's current text becomes the start folder
    ''' only when it is non-empty after trimming and the directory exists.
    ''' </summary>
    Private Sub SelectPath(ByVal Caption As String, ByVal CurrentTextBox As TextBox)
        Dim _FolderBrowser As New FolderBrowserDialog
        _FolderBrowser.ShowNewFolderButton = True
        _FolderBrowser.Description = Caption
        Dim _InitPath As String = CurrentTextBox.Text.Trim
        If _InitPath.Length > 0 Then
            If System.IO.Directory.Exists(_InitPath) Then
                _FolderBrowser.SelectedPath = _InitPath
            End If
        End If

        If _FolderBrowser.ShowDialog = DialogResult.OK Then
            ' The Text binding uses the default OnValidation mode, so the row takes the new path
            ' when this box next validates; focusing it puts it into that cycle.
            CurrentTextBox.Text = _FolderBrowser.SelectedPath
            CurrentTextBox.Focus()
            Me.ValidateForm()
        End If
        ' Cancelling leaves the box unchanged; the dialog is disposed in both cases.
        _FolderBrowser.Dispose()
    End Sub
#End Region

#Region "Private Function ValidateForm"
    ''' <summary>
    ''' Clears every error icon, then checks each direct child of the form that is a visible
    ''' TextBox, setting icons without showing messages; returns False if any check fails.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        Dim _Valid As Boolean = True
        Me._ErrorProvider.Clear()
        For Each _Control As Control In Me.Controls
            ' Controls inside containers and check boxes are not checked; a box hidden by
            ' SetVisibilityMappingControls is skipped.
            If _Control.Visible AndAlso TypeOf _Control Is TextBox Then
                Dim _Result As ValidateResult = Me._MandateSettings.Validate(_Control, _MandateSettings.Parent.MandateID)
                If Not _Result.IsValid Then
                    _Valid = False
                    Me._ErrorProvider.SetError(_Control, Messenger.Message(_Result.MessageID).Text(_Result.MsgParams))
                    Me._ErrorProvider.SetIconAlignment(_Control, ErrorIconAlignment.MiddleLeft)
                End If
            End If
        Next
        Return _Valid
    End Function
#End Region

#Region "Private Sub SetVisibilityMappingControls"
    ''' <summary>
    ''' With doMapping False the new impersonal accounts length box and its label hide, which also
    ''' drops the box from ValidateForm's checks.
    ''' </summary>
    Private Sub SetVisibilityMappingControls(doMapping As Boolean)
        ' render new imp. accounts length visible
        Me.TextBoxNewImpersonalAccountsLength.Visible = doMapping
        Me.LabelNewImpersonalAccountsLength.Visible = doMapping
    End Sub
#End Region
End Class
