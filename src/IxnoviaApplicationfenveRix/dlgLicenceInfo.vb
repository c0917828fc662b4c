''' <summary>
''' Lets the user see the licensed customer, edit the proxy settings held in the licencer's settings
''' row, load a licence file or enter a temporary bridging code. The constructor binds the proxy
''' boxes to that row and fills the password box by decrypting the stored value. OK encrypts the box
''' again and commits the row, while Cancel or Escape rolls the row back with RejectChanges. Field
''' checks go through _Licencer.Validate, both per box on Validating and for all text boxes in
''' ValidateForm, with failures marked by the shared ErrorProvider. Per-box checks stay off until
''' the form has been shown and are switched off again before a cancelling close.
''' </summary>
Public Class dlgLicenceInfo
    Private _Licencer As Licencer = Nothing
    Private _ErrorProvider As ErrorProvider = Nothing
    ''' <summary>
    ''' Gate for TextBox_Validating: false during construction, set true in Shown after the first
    ''' full check, and reset to false before Cancel or Escape closes, so no field message can block
    ''' the close.
    ''' </summary>
    Private _DoValidateEvents As Boolean = False

    ''' <summary>Numbers of this dialog's messages in Converter.Messenger.</summary>
    Private Enum eMessage
        LICENCE_ACCEPTED = 51
        CANCEL_OR_TRY_AGAIN = 52
        TEMPORARY_LICENCE_INFO = 62
        ERR_TEMPORARY_LICENCING_INVALID = 63
        ERR_TEMPORARY_LICENCING_TIME_EXCEEDED = 69
        QUE_DATA_INVALID_SAVE_ANYWAY = 70
        ERR_EXCEPTION = 71
    End Enum

    Friend Sub New(Licenser As Licencer)
        InitializeComponent()
        ' The form sees key presses before the focused box does, so Escape reaches
        ' dlgLicenceInfo_KeyDown.
        Me.KeyPreview = True
        Me.CenterToScreen()

        _Licencer = Licenser
        _ErrorProvider = New ErrorProvider()
        _ErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        ToolStrip1.Renderer = New ToolStripProfessionalRenderer(_Licencer.Parent.ixnoviaToolStripColorScheme)

        ' The labels are blanked first, so if reading the customer data throws, the empty catch
        ' leaves them empty.
        LabelCustomerNameInfo.Text = ""
        LabelCustomerNoInfo.Text = ""
        Try
            LabelCustomerNoInfo.Text = _Licencer.CustomerNo.ToString
            LabelCustomerNameInfo.Text = _Licencer.CustomerName
        Catch ex As Exception
        End Try

        SetDatabinding()

    End Sub
    Private Sub SetDatabinding()

        With TextBoxProxyIP.DataBindings
            .Clear()
            ' Bound edits go straight into the settings row and stay pending until OK calls
            ' AcceptChanges or Cancel or Escape calls RejectChanges.
            .Add("Text", Me._Licencer.LicenceSettingsRow, "ProxyIP")
        End With

        With TextBoxProxyPort.DataBindings
            .Clear()
            .Add("Text", Me._Licencer.LicenceSettingsRow, "ProxyPort")
        End With

        With TextBoxProxyUserName.DataBindings
            .Clear()
            .Add("Text", Me._Licencer.LicenceSettingsRow, "ProxyUserName")
        End With
        ' The password is not bound, because the row keeps it encrypted; it is decrypted here and
        ' encrypted again in OK_Click.
        TextBoxProxyPassword.PasswordChar = "*"
        ' A decrypted value equal to the literal "leer" is shown as an empty box, and any other
        ' value is shown as it was decrypted.
        If oblaDor.Strings.DecryptString(Me._Licencer.Parent.CSSLayer, Me._Licencer.LicenceSettingsRow.ProxyPassword.Trim) = "leer" Then
            TextBoxProxyPassword.Text = ""
        Else
            TextBoxProxyPassword.Text = oblaDor.Strings.DecryptString(Me._Licencer.Parent.CSSLayer, Me._Licencer.LicenceSettingsRow.ProxyPassword.Trim)
        End If


    End Sub

    Private Sub dlgLicenceInfo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' One full check marks any errors as the dialog opens, and only then is per-box Validating
        ' enabled, so focus moves during start-up raise no message boxes.
        If Me.Visible Then
            ValidateForm()
            _DoValidateEvents = True
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim gotoSave As Boolean = True
        Try
            ' When any box fails, the message is shown and gotoSave stays false whatever the
            ' answer, because the result of Show is not used; nothing is written and the dialog
            ' stays open.
            If Not ValidateForm() Then gotoSave = False : Converter.Messenger.Message(eMessage.QUE_DATA_INVALID_SAVE_ANYWAY).Show()
            If gotoSave Then
                ' The trimmed password is stored encrypted, and AcceptChanges then commits it
                ' together with the bound edits, so a later RejectChanges no longer undoes them.
                _Licencer.LicenceSettingsRow.ProxyPassword = oblaDor.Strings.EncryptString(Me._Licencer.Parent.CSSLayer, TextBoxProxyPassword.Text.Trim)
                _Licencer.LicenceSettingsRow.AcceptChanges()
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ' On any failure the dialog stays open and the message is shown with its stack trace.
            Dim s = ex.Message + vbCrLf + ex.StackTrace
            Converter.Messenger.Message(eMessage.ERR_EXCEPTION).Show(s)
        End Try
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closing validates the boxes, which writes them to the settings row again (Mono), so the
        ' bound edits are reverted after it; no field message may stop the closing.
        _DoValidateEvents = False
        Me.Close()
        _Licencer.LicenceSettingsRow.RejectChanges()

    End Sub

    Private Sub dlgLicenceInfo_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape acts like Cancel: validation is switched off so the close is not stopped, and the
        ' pending row edits are rolled back after Close.
        If e.KeyCode = Keys.Escape Then
            _DoValidateEvents = False
            Me.Close()
            _Licencer.LicenceSettingsRow.RejectChanges()
            Exit Sub
        End If
    End Sub

    Private Sub ToolStripButtonReadLicenceFile_Click(sender As Object, e As EventArgs) Handles ToolStripButtonReadLicenceFile.Click
        'Lizenzdatei auswählen und auswerten
        Dim OpenFileDialog As New OpenFileDialog
        With OpenFileDialog
            .Multiselect = False
            .CheckFileExists = True
            .Filter = "Lizenzdatei | *.LIC"
            Select Case .ShowDialog
                Case System.Windows.Forms.DialogResult.OK
                    Dim LicenceAvailable As Boolean = False
                    ' The loop runs until a licence is valid or the user answers anything but Yes.
                    ' Each retry calls GetNewLicence again with the same file name, since the file
                    ' dialog is not reopened.
                    While Not LicenceAvailable
                        Dim LicenceReadResult As GetLicenceResult = _Licencer.GetNewLicence(.FileName)
                        If LicenceReadResult.LicenceIsValid Then
                            LicenceAvailable = True
                            ' On success the labels are refreshed from the licencer's customer
                            ' fields.
                            LabelCustomerNoInfo.Text = _Licencer.CustomerNo.ToString
                            LabelCustomerNameInfo.Text = _Licencer.CustomerName
                            Converter.Messenger.Message(eMessage.LICENCE_ACCEPTED).Show()
                        Else
                            If Converter.Messenger.Message(eMessage.CANCEL_OR_TRY_AGAIN).Show(LicenceReadResult.MessageToShow) = MsgBoxResult.Yes Then
                                'User will eine andere Datei auswerten
                            Else
                                'User gibt es auf
                                LicenceAvailable = True
                            End If
                        End If
                    End While
            End Select
        End With
        OpenFileDialog.Dispose()

    End Sub

    Private Sub ToolStripButtonGetLicenceBridgingCode_Click(sender As Object, e As EventArgs) Handles ToolStripButtonGetLicenceBridgingCode.Click
        Dim LicenceBridgingCode As String = ""
        LicenceBridgingCode = InputBox("Überbrückungscode eingeben", "Temporäre Lizenzüberbrückung")
        ' InputBox returns an empty string when it is cancelled or left blank, so nothing is tried
        ' in that case.
        If Not LicenceBridgingCode = "" Then
            Try
                ' The assignment and the read of ByPassLicencingUntilDateTime are both inside the
                ' Try. The two bridging exception types get their own messages, and any other
                ' exception shows its text.
                Me._Licencer.LicenceBridgingCode = LicenceBridgingCode
                ' The end time is shown as day.month.year, then hours:minutes on the 24-hour
                ' clock, followed by " Uhr.".
                Dim BypassLicencingUntilDate As String = Format(_Licencer.ByPassLicencingUntilDateTime, "dd.MM.yyyy") + ", " + Format(_Licencer.ByPassLicencingUntilDateTime, "HH:mm") + " Uhr."
                Converter.Messenger.Message(eMessage.TEMPORARY_LICENCE_INFO).Show(BypassLicencingUntilDate)
            Catch ex As Exception
                Dim customException = False
                If TypeOf ex Is LicenceBridgingCodeIsInvalidException Then
                    customException = True
                    Converter.Messenger.Message(eMessage.ERR_TEMPORARY_LICENCING_INVALID).Show()
                End If
                If TypeOf ex Is LicenceBridgingCodeTimeExceededException Then
                    customException = True
                    Converter.Messenger.Message(eMessage.ERR_TEMPORARY_LICENCING_TIME_EXCEEDED).Show()
                End If
                If customException = False Then
                    Converter.Messenger.Message(eMessage.ERR_EXCEPTION).Show(ex.Message)
                End If
            End Try
        End If
    End Sub

#Region "Validate"
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxProxyIP.GotFocus, _
                                                                            TextBoxProxyPort.GotFocus, _
                                                                            TextBoxProxyUserName.GotFocus, _
                                                                            TextBoxProxyPassword.GotFocus
        Dim doColor As Boolean = True
        If sender Is Nothing Then doColor = False
        ' The entered box is highlighted with the host's light colour, and LostFocus resets it.
        If doColor Then CType(sender, System.Windows.Forms.Control).BackColor = _Licencer.Parent.ixnoviaColorLight
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxProxyIP.LostFocus, _
                                                                                TextBoxProxyPort.LostFocus, _
                                                                                TextBoxProxyUserName.LostFocus, _
                                                                                TextBoxProxyPassword.LostFocus
        Dim doColor As Boolean = True
        If sender Is Nothing Then doColor = False
        If doColor Then
            Try
                ' All four senders are TextBoxes, so this cast to CheckBox throws and the catch
                ' sets the Window background; a CheckBox would get the Control colour instead.
                CType(sender, CheckBox).BackColor = System.Drawing.SystemColors.Control
            Catch ex As Exception
                CType(sender, Control).BackColor = System.Drawing.SystemColors.Window
            End Try
        End If
    End Sub

    Private Sub TextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxProxyIP.Validating, _
                                                                                                            TextBoxProxyPort.Validating, _
                                                                                                            TextBoxProxyUserName.Validating, _
                                                                                                            TextBoxProxyPassword.Validating

        Dim doValidate As Boolean = True
        e.Cancel = False
        If sender Is Nothing Then doValidate = False
        If Not _DoValidateEvents Then doValidate = False

        If doValidate Then

            With _ErrorProvider
                ' The old error is cleared before the check, so a box that now passes loses its
                ' icon.
                .SetError(sender, "")
                .SetIconAlignment(sender, ErrorIconAlignment.MiddleLeft)
            End With
            Dim validateResult As ValidateResult = _Licencer.Validate(CType(sender, Control))
            If Not validateResult.IsValid Then
                With _ErrorProvider
                    .SetError(sender, Converter.Messenger.Message(validateResult.MessageID).Text(validateResult.MsgParams))
                    .SetIconAlignment(sender, ErrorIconAlignment.MiddleLeft)
                End With
                Converter.Messenger.Message(validateResult.MessageID).Show(validateResult.MsgParams)
                ' Cancelling keeps focus in the failing box; only Cancel or Escape, which turn
                ' _DoValidateEvents off, get past it.
                e.Cancel = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks each visible TextBox that is a direct child of the form and marks every failure in
    ''' the ErrorProvider without message boxes. It returns False if any box fails. Controls inside
    ''' containers are not visited.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        ValidateForm = True

        ' Clear removes all earlier marks, so only the current failures remain.
        _ErrorProvider.Clear()

        For Each aControl As Control In MyBase.Controls
            If aControl.Visible = True Then
                If TypeOf aControl Is TextBox Then
                    Dim validateResult As ValidateResult = _Licencer.Validate(aControl)
                    If Not validateResult.IsValid Then
                        ValidateForm = False
                        With _ErrorProvider
                            .SetError(aControl, Converter.Messenger.Message(validateResult.MessageID).Text(validateResult.MsgParams))
                            .SetIconAlignment(aControl, ErrorIconAlignment.MiddleLeft)
                        End With
                    End If
                End If
            End If
        Next

    End Function
#End Region
End Class
