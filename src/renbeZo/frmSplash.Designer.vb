<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.LabelAdress = New System.Windows.Forms.Label
        Me.LabelSerialNo = New System.Windows.Forms.Label
        Me.LabelDataBaseVersion = New System.Windows.Forms.Label
        Me.LabelProgramVersion = New System.Windows.Forms.Label
        Me.LabelLicenceInfo = New System.Windows.Forms.Label
        Me.TextBoxProductName = New System.Windows.Forms.TextBox
        Me.LabelProductName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LabelAdress
        '
        Me.LabelAdress.AutoSize = True
        Me.LabelAdress.BackColor = System.Drawing.Color.Transparent
        Me.LabelAdress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAdress.ForeColor = System.Drawing.Color.Black
        Me.LabelAdress.Location = New System.Drawing.Point(12, 361)
        Me.LabelAdress.Name = "LabelAdress"
        Me.LabelAdress.Size = New System.Drawing.Size(0, 14)
        Me.LabelAdress.TabIndex = 11
        '
        'LabelSerialNo
        '
        Me.LabelSerialNo.AutoSize = True
        Me.LabelSerialNo.BackColor = System.Drawing.Color.Transparent
        Me.LabelSerialNo.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSerialNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(29, Byte), Integer))
        Me.LabelSerialNo.Location = New System.Drawing.Point(8, 252)
        Me.LabelSerialNo.Name = "LabelSerialNo"
        Me.LabelSerialNo.Size = New System.Drawing.Size(0, 37)
        Me.LabelSerialNo.TabIndex = 10
        '
        'LabelDataBaseVersion
        '
        Me.LabelDataBaseVersion.AutoSize = True
        Me.LabelDataBaseVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelDataBaseVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDataBaseVersion.ForeColor = System.Drawing.Color.Gray
        Me.LabelDataBaseVersion.Location = New System.Drawing.Point(12, 329)
        Me.LabelDataBaseVersion.Name = "LabelDataBaseVersion"
        Me.LabelDataBaseVersion.Size = New System.Drawing.Size(0, 16)
        Me.LabelDataBaseVersion.TabIndex = 9
        '
        'LabelProgramVersion
        '
        Me.LabelProgramVersion.AutoSize = True
        Me.LabelProgramVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelProgramVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProgramVersion.ForeColor = System.Drawing.Color.Gray
        Me.LabelProgramVersion.Location = New System.Drawing.Point(12, 303)
        Me.LabelProgramVersion.Name = "LabelProgramVersion"
        Me.LabelProgramVersion.Size = New System.Drawing.Size(0, 16)
        Me.LabelProgramVersion.TabIndex = 12
        '
        'LabelLicenceInfo
        '
        Me.LabelLicenceInfo.AutoEllipsis = True
        Me.LabelLicenceInfo.AutoSize = True
        Me.LabelLicenceInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelLicenceInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenceInfo.ForeColor = System.Drawing.Color.Black
        Me.LabelLicenceInfo.Location = New System.Drawing.Point(266, 361)
        Me.LabelLicenceInfo.Name = "LabelLicenceInfo"
        Me.LabelLicenceInfo.Size = New System.Drawing.Size(0, 14)
        Me.LabelLicenceInfo.TabIndex = 12
        '
        'TextBoxProductName
        '
        Me.TextBoxProductName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxProductName.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxProductName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.TextBoxProductName.Location = New System.Drawing.Point(8, 209)
        Me.TextBoxProductName.Multiline = True
        Me.TextBoxProductName.Name = "TextBoxProductName"
        Me.TextBoxProductName.Size = New System.Drawing.Size(700, 74)
        Me.TextBoxProductName.TabIndex = 7
        '
        'LabelProductName
        '
        Me.LabelProductName.AutoEllipsis = True
        Me.LabelProductName.AutoSize = True
        Me.LabelProductName.BackColor = System.Drawing.Color.Transparent
        Me.LabelProductName.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.LabelProductName.Location = New System.Drawing.Point(8, 209)
        Me.LabelProductName.MaximumSize = New System.Drawing.Size(700, 0)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(0, 37)
        Me.LabelProductName.TabIndex = 7
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.ixnovia_SplashScreen
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(722, 622)
        Me.Controls.Add(Me.LabelProductName)
        Me.Controls.Add(Me.LabelLicenceInfo)
        Me.Controls.Add(Me.LabelProgramVersion)
        Me.Controls.Add(Me.LabelDataBaseVersion)
        Me.Controls.Add(Me.LabelSerialNo)
        Me.Controls.Add(Me.LabelAdress)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Programminformation"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelAdress As System.Windows.Forms.Label
    Friend WithEvents LabelSerialNo As System.Windows.Forms.Label
    Friend WithEvents LabelDataBaseVersion As System.Windows.Forms.Label
    Friend WithEvents LabelProgramVersion As System.Windows.Forms.Label
    Friend WithEvents LabelLicenceInfo As System.Windows.Forms.Label
    Friend WithEvents TextBoxProductName As System.Windows.Forms.TextBox
    Friend WithEvents LabelProductName As System.Windows.Forms.Label

End Class
