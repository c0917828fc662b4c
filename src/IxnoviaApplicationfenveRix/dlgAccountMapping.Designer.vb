<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAccountMapping
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgAccountMapping))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonNextMapping = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxOldAccountNo = New System.Windows.Forms.TextBox()
        Me.TextBoxOldBookingKey = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxNewBookingKey = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxNewAccountNo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CausesValidation = False
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 61.40351!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.59649!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonNextMapping, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(283, 197)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(316, 33)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'ButtonNextMapping
        '
        Me.ButtonNextMapping.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonNextMapping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonNextMapping.Location = New System.Drawing.Point(4, 3)
        Me.ButtonNextMapping.Name = "ButtonNextMapping"
        Me.ButtonNextMapping.Size = New System.Drawing.Size(132, 27)
        Me.ButtonNextMapping.TabIndex = 7
        Me.ButtonNextMapping.Text = "Nächste Überleitung"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.CausesValidation = False
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(232, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(144, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(66, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Zu ersetzende Konto-Nr.:"
        '
        'TextBoxOldAccountNo
        '
        Me.TextBoxOldAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOldAccountNo.Location = New System.Drawing.Point(231, 41)
        Me.TextBoxOldAccountNo.Name = "TextBoxOldAccountNo"
        Me.TextBoxOldAccountNo.Size = New System.Drawing.Size(96, 23)
        Me.TextBoxOldAccountNo.TabIndex = 1
        '
        'TextBoxOldBookingKey
        '
        Me.TextBoxOldBookingKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOldBookingKey.Location = New System.Drawing.Point(231, 70)
        Me.TextBoxOldBookingKey.MaxLength = 4
        Me.TextBoxOldBookingKey.Name = "TextBoxOldBookingKey"
        Me.TextBoxOldBookingKey.Size = New System.Drawing.Size(46, 23)
        Me.TextBoxOldBookingKey.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Zu ersetzender BU-Schlüssel:"
        '
        'TextBoxNewBookingKey
        '
        Me.TextBoxNewBookingKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNewBookingKey.Location = New System.Drawing.Point(231, 147)
        Me.TextBoxNewBookingKey.MaxLength = 4
        Me.TextBoxNewBookingKey.Name = "TextBoxNewBookingKey"
        Me.TextBoxNewBookingKey.Size = New System.Drawing.Size(46, 23)
        Me.TextBoxNewBookingKey.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(92, 149)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 15)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Neuer BU-Schlüssel:"
        '
        'TextBoxNewAccountNo
        '
        Me.TextBoxNewAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNewAccountNo.Location = New System.Drawing.Point(231, 118)
        Me.TextBoxNewAccountNo.Name = "TextBoxNewAccountNo"
        Me.TextBoxNewAccountNo.Size = New System.Drawing.Size(96, 23)
        Me.TextBoxNewAccountNo.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(111, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Neue Konto-Nr.:"
        '
        'dlgAccountMapping
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(613, 242)
        Me.Controls.Add(Me.TextBoxNewBookingKey)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxNewAccountNo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxOldBookingKey)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxOldAccountNo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAccountMapping"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kontenüberleitung"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxOldAccountNo As TextBox
    Friend WithEvents TextBoxOldBookingKey As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxNewBookingKey As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxNewAccountNo As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonNextMapping As Button
End Class
