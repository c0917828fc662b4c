<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAccountMapping
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStripButtonNewAccountMapping = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonEditAccountMapping = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDeleteAccountMapping = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCopyMappings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblSpecialAccountHand = New System.Windows.Forms.Label()
        Me.ComboBoxSpecialAccountHand = New System.Windows.Forms.ComboBox()
        Me.txtAddValueForPersonalAccount = New System.Windows.Forms.TextBox()
        Me.LabelAddValueForPersonalAccount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxPersonalAccountMode = New System.Windows.Forms.ComboBox()
        Me.DataGridViewAccountMappings = New oblaDor.DataGridview()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DataGridViewAccountMappings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripButtonNewAccountMapping
        '
        Me.ToolStripButtonNewAccountMapping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNewAccountMapping.Image = My.Resources.Resources.Neu
        Me.ToolStripButtonNewAccountMapping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNewAccountMapping.Name = "ToolStripButtonNewAccountMapping"
        Me.ToolStripButtonNewAccountMapping.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonNewAccountMapping.Text = "ToolStripButton1"
        Me.ToolStripButtonNewAccountMapping.ToolTipText = "Neue Kontenüberleitung anlegen"
        '
        'ToolStripButtonEditAccountMapping
        '
        Me.ToolStripButtonEditAccountMapping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEditAccountMapping.Image = My.Resources.Resources.Anderungen
        Me.ToolStripButtonEditAccountMapping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEditAccountMapping.Name = "ToolStripButtonEditAccountMapping"
        Me.ToolStripButtonEditAccountMapping.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonEditAccountMapping.Text = "ToolStripButton1"
        Me.ToolStripButtonEditAccountMapping.ToolTipText = "Ausgewählte Kontenüberleitung  bearbeiten"
        '
        'ToolStripButtonDeleteAccountMapping
        '
        Me.ToolStripButtonDeleteAccountMapping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDeleteAccountMapping.Image = My.Resources.Resources.Loeschen_ixnovia
        Me.ToolStripButtonDeleteAccountMapping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDeleteAccountMapping.Name = "ToolStripButtonDeleteAccountMapping"
        Me.ToolStripButtonDeleteAccountMapping.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonDeleteAccountMapping.Text = "ToolStripButton1"
        Me.ToolStripButtonDeleteAccountMapping.ToolTipText = "Ausgewählte Kontenüberleitungen löschen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButtonCopyMappings
        '
        Me.ToolStripButtonCopyMappings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCopyMappings.Image = My.Resources.Resources.Kopieren
        Me.ToolStripButtonCopyMappings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCopyMappings.Name = "ToolStripButtonCopyMappings"
        Me.ToolStripButtonCopyMappings.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonCopyMappings.Text = "ToolStripButton1"
        Me.ToolStripButtonCopyMappings.ToolTipText = "Kontenüberleitungen kopieren"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNewAccountMapping, Me.ToolStripButtonEditAccountMapping, Me.ToolStripButtonDeleteAccountMapping, Me.ToolStripSeparator1, Me.ToolStripButtonCopyMappings})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 39)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 39)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSpecialAccountHand)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxSpecialAccountHand)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtAddValueForPersonalAccount)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LabelAddValueForPersonalAccount)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxPersonalAccountMode)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridViewAccountMappings)
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 677)
        Me.SplitContainer1.SplitterDistance = 92
        Me.SplitContainer1.TabIndex = 4
        '
        'lblSpecialAccountHand
        '
        Me.lblSpecialAccountHand.AutoSize = True
        Me.lblSpecialAccountHand.Location = New System.Drawing.Point(51, 66)
        Me.lblSpecialAccountHand.Name = "lblSpecialAccountHand"
        Me.lblSpecialAccountHand.Size = New System.Drawing.Size(111, 15)
        Me.lblSpecialAccountHand.TabIndex = 5
        Me.lblSpecialAccountHand.Text = "Sonderbehandlung:"
        '
        'ComboBoxSpecialAccountHand
        '
        Me.ComboBoxSpecialAccountHand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSpecialAccountHand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxSpecialAccountHand.FormattingEnabled = True
        Me.ComboBoxSpecialAccountHand.Location = New System.Drawing.Point(170, 63)
        Me.ComboBoxSpecialAccountHand.Name = "ComboBoxSpecialAccountHand"
        Me.ComboBoxSpecialAccountHand.Size = New System.Drawing.Size(315, 23)
        Me.ComboBoxSpecialAccountHand.TabIndex = 4
        '
        'txtAddValueForPersonalAccount
        '
        Me.txtAddValueForPersonalAccount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddValueForPersonalAccount.Location = New System.Drawing.Point(170, 32)
        Me.txtAddValueForPersonalAccount.MaxLength = 9
        Me.txtAddValueForPersonalAccount.Name = "txtAddValueForPersonalAccount"
        Me.txtAddValueForPersonalAccount.Size = New System.Drawing.Size(82, 23)
        Me.txtAddValueForPersonalAccount.TabIndex = 3
        Me.txtAddValueForPersonalAccount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelAddValueForPersonalAccount
        '
        Me.LabelAddValueForPersonalAccount.AutoSize = True
        Me.LabelAddValueForPersonalAccount.Location = New System.Drawing.Point(80, 35)
        Me.LabelAddValueForPersonalAccount.Name = "LabelAddValueForPersonalAccount"
        Me.LabelAddValueForPersonalAccount.Size = New System.Drawing.Size(84, 15)
        Me.LabelAddValueForPersonalAccount.TabIndex = 2
        Me.LabelAddValueForPersonalAccount.Text = "Additionswert:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Überleitung Personenkonten:"
        '
        'ComboBoxPersonalAccountMode
        '
        Me.ComboBoxPersonalAccountMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPersonalAccountMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxPersonalAccountMode.FormattingEnabled = True
        Me.ComboBoxPersonalAccountMode.Location = New System.Drawing.Point(170, 3)
        Me.ComboBoxPersonalAccountMode.Name = "ComboBoxPersonalAccountMode"
        Me.ComboBoxPersonalAccountMode.Size = New System.Drawing.Size(315, 23)
        Me.ComboBoxPersonalAccountMode.TabIndex = 0
        '
        'DataGridViewAccountMappings
        '
        Me.DataGridViewAccountMappings.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.DataGridViewAccountMappings.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridViewAccountMappings.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DataGridViewAccountMappings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewAccountMappings.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewAccountMappings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewAccountMappings.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewAccountMappings.Name = "DataGridViewAccountMappings"
        Me.DataGridViewAccountMappings.OpenCombosOnCellMouseClick = True
        Me.DataGridViewAccountMappings.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(29, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewAccountMappings.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(29, Byte), Integer))
        Me.DataGridViewAccountMappings.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewAccountMappings.Size = New System.Drawing.Size(1008, 581)
        Me.DataGridViewAccountMappings.TabIndex = 5
        '
        'frmAccountMapping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 716)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAccountMapping"
        Me.Text = "frmAccountMapping"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridViewAccountMappings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStripButtonNewAccountMapping As ToolStripButton
    Friend WithEvents ToolStripButtonEditAccountMapping As ToolStripButton
    Friend WithEvents ToolStripButtonDeleteAccountMapping As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonCopyMappings As ToolStripButton
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ComboBoxPersonalAccountMode As ComboBox
    Friend WithEvents DataGridViewAccountMappings As oblaDor.DataGridview
    Friend WithEvents Label1 As Label
    Friend WithEvents LabelAddValueForPersonalAccount As Label
    Friend WithEvents txtAddValueForPersonalAccount As TextBox
    Friend WithEvents lblSpecialAccountHand As Label
    Friend WithEvents ComboBoxSpecialAccountHand As ComboBox
End Class
