' A modal dialog for creating or editing one account mapping, in which an old account number and
' booking key map to a new account number and booking key. The four text boxes are bound directly
' to a row fetched from the AccountMappings logic object, so edits go straight into that row. Each
' box is checked as it loses focus, and the whole form is checked again when OK or Retry closes
' the dialog. A valid close accepts the row's changes. Cancel or None instead removes the row of a
' new mapping, or rejects the edits of an existing one, once the dialog is hidden. Enter,
' Ctrl+Enter and Escape are routed to the OK, next-mapping and cancel buttons.
Partial Friend Class dlgAccountMapping

    Inherits Form

    ''' <summary>
    ''' Supplies the bound row, the per-control validation and, through its parents, the dataset and
    ''' highlight colour, so it must not be Nothing.
    ''' </summary>
    Private _AccountMappings As AccountMappings = Nothing

    ''' <summary>
    ''' A value of -1 means a new mapping; it selects the title, the initial focus and how a
    ''' cancelled dialog undoes its row.
    ''' </summary>
    Private _AccountMappingID As Integer = -1
    ''' <summary>
    ''' Its edits are later kept with AcceptChanges, undone with RejectChanges, or the row is
    ''' removed from its table.
    ''' </summary>
    Private _CurrentAccountMappingRow As DataSession.tabAccountMappingsRow = Nothing

    Private _ErrorProvider As ErrorProvider = Nothing

    ''' <summary>
    ''' Set before DialogResult so the focus and Validating handlers that fire while closing do
    ''' nothing; it is reset when a close is refused.
    ''' </summary>
    Private _FormClosing As Boolean = False

    Private _DoCheckEvents As Boolean = True

    Friend Sub New(LogicObject As AccountMappings, AccountMappingID As Integer)

        ' Der Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        ' Zentrieren zum Parent-Formular
        Me.CenterToParent()

        ' Lets the form's KeyDown see Enter and Escape before the focused text box does.
        Me.KeyPreview = True

        Me._AccountMappings = LogicObject

        Me._AccountMappingID = AccountMappingID

        Me._ErrorProvider = New ErrorProvider
        Me._ErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        ' Titeltext anpassen
        Select Case Me._AccountMappingID

            Case -1  ' Neue Überleitung anlegen

                Me.Text = "Neue Kontenüberleitung anlegen"

            ' Every value other than -1 gets the edit title, even other negative numbers.
            Case Else

                Me.Text = "Kontenüberleitung bearbeiten"

        End Select

        ' Must follow the assignment of _AccountMappingID, because the row is looked up by that
        ' ID.
        SetDataBindings()

    End Sub

    Private Sub SetDataBindings()

        ' Each Clear comes before its Add, since adding a second binding for the same Text
        ' property would throw.
        Me._CurrentAccountMappingRow = Me._AccountMappings.AccountMappingRow(Me._AccountMappingID)

        ' Variante über Datenbindung
        Me.TextBoxOldAccountNo.DataBindings.Clear()
        Me.TextBoxOldAccountNo.DataBindings.Add("Text", Me._CurrentAccountMappingRow, "OldAccount")

        Me.TextBoxOldBookingKey.DataBindings.Clear()
        Me.TextBoxOldBookingKey.DataBindings.Add("Text", Me._CurrentAccountMappingRow, "OldBookingKey")

        Me.TextBoxNewAccountNo.DataBindings.Clear()
        Me.TextBoxNewAccountNo.DataBindings.Add("Text", Me._CurrentAccountMappingRow, "NewAccount")

        Me.TextBoxNewBookingKey.DataBindings.Clear()
        Me.TextBoxNewBookingKey.DataBindings.Add("Text", Me._CurrentAccountMappingRow, "NewBookingKey")

    End Sub

    ''' <summary>
    ''' Reads the ID from the row rather than from the constructor argument, so for a new mapping
    ''' callers get the row's own ID instead of -1.
    ''' </summary>
    Friend ReadOnly Property AccountMappingID As Integer
        Get
            Return Me._CurrentAccountMappingRow.AccountMappingID
        End Get
    End Property

    Private Sub dlgAccountMapping_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If Me.Visible Then

            ' an dieser Stelle die Gültigkeit der Daten überprüfen, die aus dem Vorgängerfenster übernommen werden
            Me.ValidateForm()

            ' oder evtl. Fokus setzen
            Select Case Me._AccountMappingID

                Case -1  ' Neue Überleitung anlegen

                    Me.TextBoxOldAccountNo.Focus()

                ' Only IDs of -1 or above set a focus, so for example -2 leaves focus unchanged.
                Case Is > -1

                    Me.TextBoxNewAccountNo.Focus()

            End Select

        End If

    End Sub

    Private Sub dlgAccountMapping_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Select Case Me.DialogResult

            ' Retry, the next-mapping path, must pass the same full-form check as OK.
            Case DialogResult.OK, DialogResult.Retry

                Dim ValidateOK As Boolean

                ValidateOK = True

                If Not Me.ValidateForm() Then

                    ValidateOK = False

                    ' Cancelling the close keeps the dialog open, and clearing the flag lets the
                    ' field handlers run again.
                    e.Cancel = True
                    Me._FormClosing = False

                    Messenger.Message(35).Show()

                End If

                If ValidateOK Then

                    ' Makes the bound edits the row's original values, so a later RejectChanges
                    ' can no longer undo them.
                    Me._CurrentAccountMappingRow.AcceptChanges()

                End If

            ' With Abort the row is neither accepted nor reverted.
            Case DialogResult.Abort

                ' Nichts tun 

        End Select

    End Sub

    ''' <summary>
    ''' Closing validates the boxes and writes them into the row (Mono) after FormClosing, so a
    ''' mapping closed by Abbrechen, Esc or the window's close box (DialogResult None under Mono)
    ''' is dropped or reverted once the dialog is hidden.
    ''' </summary>
    Private Sub dlgAccountMapping_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then Return

        Select Case Me.DialogResult

            Case DialogResult.Cancel, DialogResult.None

                Select Case Me._AccountMappingID

                    Case -1

                        'Aus der DataTable löschen, wenn neue Überleitung erfasst werden sollte
                        Me._AccountMappings.Parent.DataSet.tabAccountMappings.Rows.Remove(Me._CurrentAccountMappingRow)
                        ' AcceptChanges on the whole table also commits any other pending changes
                        ' in tabAccountMappings, not just the removal.
                        Me._AccountMappings.Parent.DataSet.tabAccountMappings.AcceptChanges()

                    Case Else

                        ' Restores the row to its values as of its last AcceptChanges.
                        Me._CurrentAccountMappingRow.RejectChanges()

                End Select

        End Select

    End Sub

    Private Sub ButtonNextAccountMapping_Click(sender As Object, e As EventArgs) Handles ButtonNextMapping.Click

        Me._FormClosing = True
        Me.DialogResult = DialogResult.Retry
        If Me.DialogResult <> DialogResult.None Then Me.Close()

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        Me._FormClosing = True
        Me.DialogResult = DialogResult.OK
        ' Under Mono, setting DialogResult already runs FormClosing; a refused close sets it back to
        ' None, and Close would then close the dialog all the same.
        If Me.DialogResult <> DialogResult.None Then Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Me._FormClosing = True
        Me.DialogResult = DialogResult.Cancel
        ' Cancel is not validated in FormClosing; undoing the row happens in VisibleChanged.
        Me.Close()

    End Sub

    Private Sub dlgAccountMapping_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        e.Handled = False

        If (e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return) Then

            If e.Control Then

                e.Handled = True

                ' Validate runs the focused box's Validating handler and pushes its text into the
                ' row before the button logic, while _FormClosing is still False.
                Me.Validate()
                ' wird abgefangen im zugrundliegenden Code ===> rekursives Speichern!
                ButtonNextAccountMapping_Click(sender, EventArgs.Empty)

            End If

        End If

        If (e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return) Then

            ' The Control check makes each Enter press take exactly one of the two branches.
            If Not e.Control Then

                e.Handled = True

                Me.Validate()
                ' wird abgefangen im zugrundliegenden Code ===> Speichern und Close!
                OK_Button_Click(sender, EventArgs.Empty)

            End If

        End If


        If e.KeyCode = Keys.Escape Then

            e.Handled = True

            ' wird abgefangen im zugrundliegenden Code ===> Close!
            Cancel_Button_Click(sender, EventArgs.Empty)

        End If

    End Sub

#Region "Custum Methods"

    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles TextBoxOldAccountNo.GotFocus,
                                                                           TextBoxOldBookingKey.GotFocus,
                                                                           TextBoxNewAccountNo.GotFocus,
                                                                           TextBoxNewBookingKey.GotFocus

        Dim doIt As Boolean = True

        If Me._FormClosing Then
            doIt = False
        End If

        If doIt AndAlso
           sender Is Nothing Then
            doIt = False
        End If

        If doIt Then
            ' The focused box is highlighted with the light colour taken from the logic object's
            ' grandparent.
            CType(sender, Control).BackColor = Me._AccountMappings.Parent.Parent.ixnoviaColorLight
        End If

    End Sub

    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs) Handles TextBoxOldAccountNo.LostFocus,
                                                                            TextBoxOldBookingKey.LostFocus,
                                                                            TextBoxNewAccountNo.LostFocus,
                                                                            TextBoxNewBookingKey.LostFocus

        Dim doIt As Boolean = True

        If Me._FormClosing Then
            doIt = False
        End If

        If doIt AndAlso
           sender Is Nothing Then
            doIt = False
        End If

        If doIt Then

            Try

                ' A TextBox sender cannot be cast to CheckBox, so for these four boxes the Catch
                ' branch sets the Window colour.
                CType(sender, CheckBox).BackColor = SystemColors.Control

            Catch ex As Exception

                CType(sender, Control).BackColor = SystemColors.Window

            End Try

        End If

    End Sub

    Private Sub TextBox_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxOldAccountNo.Validating,
                                                                                                          TextBoxOldBookingKey.Validating,
                                                                                                          TextBoxNewAccountNo.Validating,
                                                                                                          TextBoxNewBookingKey.Validating

        Dim doIt As Boolean = True

        If Me._FormClosing Then
            doIt = False
        End If

        If doIt AndAlso
           sender Is Nothing Then
            doIt = False
        End If

        If doIt Then

            Try

                With Me._ErrorProvider

                    ' The old error is cleared first, so a box that is now valid loses its icon.
                    .SetError(CType(sender, Control), "")
                    .SetIconAlignment(CType(sender, Control), ErrorIconAlignment.MiddleLeft)

                    ' The logic object receives the control itself and decides what to check from
                    ' it.
                    Dim ValidateResult As ValidateResult = Me._AccountMappings.Validate(CType(sender, Control), Me._CurrentAccountMappingRow.AccountMappingID)

                    If Not ValidateResult.IsValid Then

                        ' Cancelling keeps focus in the box and skips the Validated step, so the
                        ' binding does not write the rejected text into the row.
                        e.Cancel = True
                        .SetError(CType(sender, Control), Messenger.Message(ValidateResult.MessageID).Text(ValidateResult.MsgParams))
                        .SetIconAlignment(CType(sender, Control), ErrorIconAlignment.MiddleLeft)

                        ' The error appears both as the icon tooltip and as a message box.
                        Messenger.Message(ValidateResult.MessageID).Show(ValidateResult.MsgParams)

                    End If

                End With

            Catch ex As Exception

                ' Any exception is reported with message 36, and the field is not cancelled.
                Messenger.Message(36).Show(ex.Message & vbNewLine & ex.StackTrace)

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Checks every text box without showing message boxes and marks each invalid one; the result
    ''' is False if any one fails.
    ''' </summary>
    Private Function ValidateForm() As Boolean

        Dim Result As Boolean = True

        Try

            Me._ErrorProvider.Clear()

            ' Me.Controls holds only the form's direct children, ordered here by TabIndex, so only
            ' text boxes placed directly on the form are checked.
            For Each CurrentControl As Control In (From c In Me.Controls
                                                   Select c
                                                   Order By CType(c, Control).TabIndex)

                If TypeOf CurrentControl Is TextBox Then

                    Dim ValidateResult As ValidateResult = Me._AccountMappings.Validate(CurrentControl, Me._CurrentAccountMappingRow.AccountMappingID)

                    If Not ValidateResult.IsValid Then

                        Result = False

                        With Me._ErrorProvider
                            .SetError(CurrentControl, Messenger.Message(ValidateResult.MessageID).Text(ValidateResult.MsgParams))
                            .SetIconAlignment(CurrentControl, ErrorIconAlignment.MiddleLeft)
                        End With

                    End If

                End If

            Next

        Catch ex As Exception

            ' An exception ends the loop, and Result keeps whatever value it had reached.
            Messenger.Message(36).Show(ex.Message & vbNewLine & ex.StackTrace)

        End Try

        Return Result

    End Function

#End Region

End Class
