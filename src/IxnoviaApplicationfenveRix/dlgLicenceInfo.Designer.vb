<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLicenceInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgLicenceInfo))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonReadLicenceFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonGetLicenceBridgingCode = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TextBoxProxyPassword = New System.Windows.Forms.TextBox()
        Me.TextBoxProxyIP = New System.Windows.Forms.TextBox()
        Me.TextBoxProxyPort = New System.Windows.Forms.TextBox()
        Me.TextBoxProxyUserName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LabelCustomerNameInfo = New System.Windows.Forms.Label()
        Me.LabelCustomerNoInfo = New System.Windows.Forms.Label()
        Me.LabelCustomerName = New System.Windows.Forms.Label()
        Me.LabelCustomerNo = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(36, 36)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonReadLicenceFile, Me.ToolStripButtonGetLicenceBridgingCode})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(398, 46)
        Me.ToolStrip1.TabIndex = 62
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonReadLicenceFile
        '
        Me.ToolStripButtonReadLicenceFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonReadLicenceFile.Image = CType(resources.GetObject("ToolStripButtonReadLicenceFile.Image"), System.Drawing.Image)
        Me.ToolStripButtonReadLicenceFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonReadLicenceFile.Name = "ToolStripButtonReadLicenceFile"
        Me.ToolStripButtonReadLicenceFile.Size = New System.Drawing.Size(40, 43)
        Me.ToolStripButtonReadLicenceFile.Text = "ToolStripButton1"
        Me.ToolStripButtonReadLicenceFile.ToolTipText = "Neue Lizenzdatei einlesen."
        '
        'ToolStripButtonGetLicenceBridgingCode
        '
        Me.ToolStripButtonGetLicenceBridgingCode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonGetLicenceBridgingCode.Image = CType(resources.GetObject("ToolStripButtonGetLicenceBridgingCode.Image"), System.Drawing.Image)
        Me.ToolStripButtonGetLicenceBridgingCode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonGetLicenceBridgingCode.Name = "ToolStripButtonGetLicenceBridgingCode"
        Me.ToolStripButtonGetLicenceBridgingCode.Size = New System.Drawing.Size(40, 43)
        Me.ToolStripButtonGetLicenceBridgingCode.Text = "ToolStripButton1"
        Me.ToolStripButtonGetLicenceBridgingCode.ToolTipText = "Überbrückungscode eingeben"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CausesValidation = False
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(216, 301)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 75
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.CausesValidation = False
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'TextBoxProxyPassword
        '
        Me.TextBoxProxyPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProxyPassword.Location = New System.Drawing.Point(176, 250)
        Me.TextBoxProxyPassword.Name = "TextBoxProxyPassword"
        Me.TextBoxProxyPassword.Size = New System.Drawing.Size(203, 23)
        Me.TextBoxProxyPassword.TabIndex = 70
        '
        'TextBoxProxyIP
        '
        Me.TextBoxProxyIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProxyIP.Location = New System.Drawing.Point(176, 163)
        Me.TextBoxProxyIP.Name = "TextBoxProxyIP"
        Me.TextBoxProxyIP.Size = New System.Drawing.Size(203, 23)
        Me.TextBoxProxyIP.TabIndex = 67
        '
        'TextBoxProxyPort
        '
        Me.TextBoxProxyPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProxyPort.Location = New System.Drawing.Point(176, 192)
        Me.TextBoxProxyPort.Name = "TextBoxProxyPort"
        Me.TextBoxProxyPort.Size = New System.Drawing.Size(85, 23)
        Me.TextBoxProxyPort.TabIndex = 68
        '
        'TextBoxProxyUserName
        '
        Me.TextBoxProxyUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProxyUserName.Location = New System.Drawing.Point(176, 221)
        Me.TextBoxProxyUserName.Name = "TextBoxProxyUserName"
        Me.TextBoxProxyUserName.Size = New System.Drawing.Size(203, 23)
        Me.TextBoxProxyUserName.TabIndex = 69
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(65, 166)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 15)
        Me.Label17.TabIndex = 71
        Me.Label17.Text = "Proxy-Server:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(40, 195)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(101, 15)
        Me.Label18.TabIndex = 72
        Me.Label18.Text = "Proxy-Server Port:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(23, 224)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(118, 15)
        Me.Label19.TabIndex = 73
        Me.Label19.Text = "Proxy Benutzername:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(48, 253)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 15)
        Me.Label20.TabIndex = 74
        Me.Label20.Text = "Proxy Kennwort:"
        '
        'LabelCustomerNameInfo
        '
        Me.LabelCustomerNameInfo.AutoSize = True
        Me.LabelCustomerNameInfo.Location = New System.Drawing.Point(173, 102)
        Me.LabelCustomerNameInfo.Name = "LabelCustomerNameInfo"
        Me.LabelCustomerNameInfo.Size = New System.Drawing.Size(41, 15)
        Me.LabelCustomerNameInfo.TabIndex = 66
        Me.LabelCustomerNameInfo.Text = "Label3"
        '
        'LabelCustomerNoInfo
        '
        Me.LabelCustomerNoInfo.AutoSize = True
        Me.LabelCustomerNoInfo.Location = New System.Drawing.Point(173, 61)
        Me.LabelCustomerNoInfo.Name = "LabelCustomerNoInfo"
        Me.LabelCustomerNoInfo.Size = New System.Drawing.Size(41, 15)
        Me.LabelCustomerNoInfo.TabIndex = 65
        Me.LabelCustomerNoInfo.Text = "Label3"
        '
        'LabelCustomerName
        '
        Me.LabelCustomerName.AutoSize = True
        Me.LabelCustomerName.Location = New System.Drawing.Point(53, 102)
        Me.LabelCustomerName.Name = "LabelCustomerName"
        Me.LabelCustomerName.Size = New System.Drawing.Size(88, 15)
        Me.LabelCustomerName.TabIndex = 64
        Me.LabelCustomerName.Text = "Kunden-Name:"
        '
        'LabelCustomerNo
        '
        Me.LabelCustomerNo.AutoSize = True
        Me.LabelCustomerNo.Location = New System.Drawing.Point(69, 61)
        Me.LabelCustomerNo.Name = "LabelCustomerNo"
        Me.LabelCustomerNo.Size = New System.Drawing.Size(72, 15)
        Me.LabelCustomerNo.TabIndex = 63
        Me.LabelCustomerNo.Text = "Kunden-Nr.:"
        '
        'dlgLicenceInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 346)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TextBoxProxyPassword)
        Me.Controls.Add(Me.TextBoxProxyIP)
        Me.Controls.Add(Me.TextBoxProxyPort)
        Me.Controls.Add(Me.TextBoxProxyUserName)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.LabelCustomerNameInfo)
        Me.Controls.Add(Me.LabelCustomerNoInfo)
        Me.Controls.Add(Me.LabelCustomerName)
        Me.Controls.Add(Me.LabelCustomerNo)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgLicenceInfo"
        Me.Text = "Lizenzinformation"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonReadLicenceFile As ToolStripButton
    Friend WithEvents ToolStripButtonGetLicenceBridgingCode As ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TextBoxProxyPassword As TextBox
    Friend WithEvents TextBoxProxyIP As TextBox
    Friend WithEvents TextBoxProxyPort As TextBox
    Friend WithEvents TextBoxProxyUserName As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents LabelCustomerNameInfo As Label
    Friend WithEvents LabelCustomerNoInfo As Label
    Friend WithEvents LabelCustomerName As Label
    Friend WithEvents LabelCustomerNo As Label
End Class
