''' <summary>
''' Asks for a password: a prompt, a masked input box, OK and Cancel (Enter and Esc).
''' </summary>
Public Class dlgGetPassword
    Inherits Form

    ''' <summary>
    ''' Builds the whole dialog in code: the fields create the controls, the constructor sizes the
    ''' form and adds them, and Prompt and Password read or write the label and text box directly.
    ''' </summary>
    Private LabelPrompt As New Label With {.Location = New Point(12, 12), .AutoSize = True}
    Private TextBoxPassword As New TextBox With {.Location = New Point(12, 36), .Width = 260, .PasswordChar = "*"c}
    ''' <summary>
    ''' A button with a DialogResult closes a modal dialog with that result, so neither button needs
    ''' a Click handler.
    ''' </summary>
    Private OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(116, 70)}
    Private Cancel_Button As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Location = New Point(197, 70)}

    Public Sub New()
        Text = "Passwort"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ' 284 wide leaves the 12-pixel margin on both sides of the text box (12 + 260 + 12).
        ClientSize = New Size(284, 105)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        Controls.AddRange({LabelPrompt, TextBoxPassword, OK_Button, Cancel_Button})
    End Sub

    Public Property Prompt As String
        Get
            Return LabelPrompt.Text
        End Get
        Set(value As String)
            LabelPrompt.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Also returns the typed text after Cancel, so the caller must check ShowDialog's result
    ''' first.
    ''' </summary>
    Public ReadOnly Property Password As String
        Get
            Return TextBoxPassword.Text
        End Get
    End Property

End Class
