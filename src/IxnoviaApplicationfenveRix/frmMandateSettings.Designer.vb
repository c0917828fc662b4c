<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMandateSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMandateSettings))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxMandateName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxMandateNo = New System.Windows.Forms.TextBox()
        Me.TextBoxExportPath = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxImportPath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxArchivePath = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonSelectArchivePath = New System.Windows.Forms.Button()
        Me.ButtonSelectImportPath = New System.Windows.Forms.Button()
        Me.ButtonSelectExportPath = New System.Windows.Forms.Button()
        Me.TextBoxNewImpersonalAccountsLength = New System.Windows.Forms.TextBox()
        Me.LabelNewImpersonalAccountsLength = New System.Windows.Forms.Label()
        Me.TextBoxFiscalYear = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxOldImpersonalAccountsLength = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDatevAdvisorNo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtInitials = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckBoxLockingUp = New System.Windows.Forms.CheckBox()
        Me.LabelMandateId = New System.Windows.Forms.Label()
        Me.CheckBoxDoAccountMapping = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Mandanten-Name:"
        '
        'TextBoxMandateName
        '
        Me.TextBoxMandateName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMandateName.Location = New System.Drawing.Point(196, 42)
        Me.TextBoxMandateName.Name = "TextBoxMandateName"
        Me.TextBoxMandateName.Size = New System.Drawing.Size(305, 23)
        Me.TextBoxMandateName.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(83, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Mandanten-Nr.:"
        '
        'TextBoxMandateNo
        '
        Me.TextBoxMandateNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMandateNo.Location = New System.Drawing.Point(196, 71)
        Me.TextBoxMandateNo.MaxLength = 5
        Me.TextBoxMandateNo.Name = "TextBoxMandateNo"
        Me.TextBoxMandateNo.Size = New System.Drawing.Size(44, 23)
        Me.TextBoxMandateNo.TabIndex = 20
        Me.TextBoxMandateNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxExportPath
        '
        Me.TextBoxExportPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExportPath.Location = New System.Drawing.Point(196, 343)
        Me.TextBoxExportPath.Name = "TextBoxExportPath"
        Me.TextBoxExportPath.Size = New System.Drawing.Size(567, 23)
        Me.TextBoxExportPath.TabIndex = 110
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(108, 347)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Exportpfad:"
        '
        'TextBoxImportPath
        '
        Me.TextBoxImportPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxImportPath.Location = New System.Drawing.Point(196, 314)
        Me.TextBoxImportPath.Name = "TextBoxImportPath"
        Me.TextBoxImportPath.Size = New System.Drawing.Size(567, 23)
        Me.TextBoxImportPath.TabIndex = 100
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(105, 318)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 15)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Importpfad:"
        '
        'TextBoxArchivePath
        '
        Me.TextBoxArchivePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxArchivePath.Location = New System.Drawing.Point(196, 372)
        Me.TextBoxArchivePath.Name = "TextBoxArchivePath"
        Me.TextBoxArchivePath.Size = New System.Drawing.Size(567, 23)
        Me.TextBoxArchivePath.TabIndex = 120
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(107, 374)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 15)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Archivpfad:"
        '
        'ButtonSelectArchivePath
        '
        Me.ButtonSelectArchivePath.FlatAppearance.BorderSize = 0
        Me.ButtonSelectArchivePath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectArchivePath.Image = My.Resources.Resources.Verzeichnis2
        Me.ButtonSelectArchivePath.Location = New System.Drawing.Point(769, 372)
        Me.ButtonSelectArchivePath.Name = "ButtonSelectArchivePath"
        Me.ButtonSelectArchivePath.Size = New System.Drawing.Size(42, 23)
        Me.ButtonSelectArchivePath.TabIndex = 121
        Me.ButtonSelectArchivePath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSelectArchivePath.UseVisualStyleBackColor = True
        '
        'ButtonSelectImportPath
        '
        Me.ButtonSelectImportPath.FlatAppearance.BorderSize = 0
        Me.ButtonSelectImportPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectImportPath.Image = My.Resources.Resources.Verzeichnis2
        Me.ButtonSelectImportPath.Location = New System.Drawing.Point(769, 314)
        Me.ButtonSelectImportPath.Name = "ButtonSelectImportPath"
        Me.ButtonSelectImportPath.Size = New System.Drawing.Size(42, 23)
        Me.ButtonSelectImportPath.TabIndex = 101
        Me.ButtonSelectImportPath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSelectImportPath.UseVisualStyleBackColor = True
        '
        'ButtonSelectExportPath
        '
        Me.ButtonSelectExportPath.FlatAppearance.BorderSize = 0
        Me.ButtonSelectExportPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectExportPath.Image = My.Resources.Resources.Verzeichnis2
        Me.ButtonSelectExportPath.Location = New System.Drawing.Point(769, 343)
        Me.ButtonSelectExportPath.Name = "ButtonSelectExportPath"
        Me.ButtonSelectExportPath.Size = New System.Drawing.Size(42, 23)
        Me.ButtonSelectExportPath.TabIndex = 111
        Me.ButtonSelectExportPath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSelectExportPath.UseVisualStyleBackColor = True
        '
        'TextBoxNewImpersonalAccountsLength
        '
        Me.TextBoxNewImpersonalAccountsLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNewImpersonalAccountsLength.Location = New System.Drawing.Point(196, 275)
        Me.TextBoxNewImpersonalAccountsLength.MaxLength = 1
        Me.TextBoxNewImpersonalAccountsLength.Name = "TextBoxNewImpersonalAccountsLength"
        Me.TextBoxNewImpersonalAccountsLength.Size = New System.Drawing.Size(24, 23)
        Me.TextBoxNewImpersonalAccountsLength.TabIndex = 90
        Me.TextBoxNewImpersonalAccountsLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelNewImpersonalAccountsLength
        '
        Me.LabelNewImpersonalAccountsLength.AutoSize = True
        Me.LabelNewImpersonalAccountsLength.Location = New System.Drawing.Point(43, 277)
        Me.LabelNewImpersonalAccountsLength.Name = "LabelNewImpersonalAccountsLength"
        Me.LabelNewImpersonalAccountsLength.Size = New System.Drawing.Size(132, 15)
        Me.LabelNewImpersonalAccountsLength.TabIndex = 13
        Me.LabelNewImpersonalAccountsLength.Text = "Neue Sachkontenlänge:"
        '
        'TextBoxFiscalYear
        '
        Me.TextBoxFiscalYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFiscalYear.Location = New System.Drawing.Point(196, 193)
        Me.TextBoxFiscalYear.Name = "TextBoxFiscalYear"
        Me.TextBoxFiscalYear.Size = New System.Drawing.Size(63, 23)
        Me.TextBoxFiscalYear.TabIndex = 60
        Me.TextBoxFiscalYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(46, 195)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(129, 15)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Beginn Wirtschaftsjahr:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(391, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Mandanten-ID:"
        '
        'TextBoxOldImpersonalAccountsLength
        '
        Me.TextBoxOldImpersonalAccountsLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOldImpersonalAccountsLength.Location = New System.Drawing.Point(196, 243)
        Me.TextBoxOldImpersonalAccountsLength.MaxLength = 1
        Me.TextBoxOldImpersonalAccountsLength.Name = "TextBoxOldImpersonalAccountsLength"
        Me.TextBoxOldImpersonalAccountsLength.Size = New System.Drawing.Size(24, 23)
        Me.TextBoxOldImpersonalAccountsLength.TabIndex = 80
        Me.TextBoxOldImpersonalAccountsLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(50, 245)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 15)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Alte Sachkontenlänge:"
        '
        'txtDatevAdvisorNo
        '
        Me.txtDatevAdvisorNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDatevAdvisorNo.Location = New System.Drawing.Point(196, 112)
        Me.txtDatevAdvisorNo.MaxLength = 7
        Me.txtDatevAdvisorNo.Name = "txtDatevAdvisorNo"
        Me.txtDatevAdvisorNo.Size = New System.Drawing.Size(63, 23)
        Me.txtDatevAdvisorNo.TabIndex = 30
        Me.txtDatevAdvisorNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(107, 114)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 15)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Berater-Nr.:"
        '
        'txtInitials
        '
        Me.txtInitials.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInitials.Location = New System.Drawing.Point(196, 141)
        Me.txtInitials.MaxLength = 2
        Me.txtInitials.Name = "txtInitials"
        Me.txtInitials.Size = New System.Drawing.Size(33, 23)
        Me.txtInitials.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(103, 143)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 15)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Diktatkürzel:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(85, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 15)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Festschreibung:"
        '
        'CheckBoxLockingUp
        '
        Me.CheckBoxLockingUp.AutoSize = True
        Me.CheckBoxLockingUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxLockingUp.Location = New System.Drawing.Point(196, 170)
        Me.CheckBoxLockingUp.Name = "CheckBoxLockingUp"
        Me.CheckBoxLockingUp.Size = New System.Drawing.Size(12, 11)
        Me.CheckBoxLockingUp.TabIndex = 50
        Me.CheckBoxLockingUp.UseVisualStyleBackColor = True
        '
        'LabelMandateId
        '
        Me.LabelMandateId.AutoSize = True
        Me.LabelMandateId.Location = New System.Drawing.Point(483, 73)
        Me.LabelMandateId.Name = "LabelMandateId"
        Me.LabelMandateId.Size = New System.Drawing.Size(18, 15)
        Me.LabelMandateId.TabIndex = 28
        Me.LabelMandateId.Text = "ID"
        '
        'CheckBoxDoAccountMapping
        '
        Me.CheckBoxDoAccountMapping.AutoSize = True
        Me.CheckBoxDoAccountMapping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxDoAccountMapping.Location = New System.Drawing.Point(196, 223)
        Me.CheckBoxDoAccountMapping.Name = "CheckBoxDoAccountMapping"
        Me.CheckBoxDoAccountMapping.Size = New System.Drawing.Size(12, 11)
        Me.CheckBoxDoAccountMapping.TabIndex = 70
        Me.CheckBoxDoAccountMapping.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(0, 223)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(175, 15)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Kontenüberleitung durchführen"
        '
        'frmMandateSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(895, 574)
        Me.Controls.Add(Me.CheckBoxDoAccountMapping)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.LabelMandateId)
        Me.Controls.Add(Me.CheckBoxLockingUp)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtInitials)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtDatevAdvisorNo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBoxOldImpersonalAccountsLength)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxFiscalYear)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxNewImpersonalAccountsLength)
        Me.Controls.Add(Me.LabelNewImpersonalAccountsLength)
        Me.Controls.Add(Me.ButtonSelectArchivePath)
        Me.Controls.Add(Me.TextBoxArchivePath)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ButtonSelectImportPath)
        Me.Controls.Add(Me.TextBoxImportPath)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonSelectExportPath)
        Me.Controls.Add(Me.TextBoxExportPath)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxMandateNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxMandateName)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMandateSettings"
        Me.Text = "frmMandateSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxMandateName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxMandateNo As TextBox
    Friend WithEvents ButtonSelectExportPath As Button
    Friend WithEvents TextBoxExportPath As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonSelectImportPath As Button
    Friend WithEvents TextBoxImportPath As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonSelectArchivePath As Button
    Friend WithEvents TextBoxArchivePath As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxNewImpersonalAccountsLength As TextBox
    Friend WithEvents LabelNewImpersonalAccountsLength As Label
    Friend WithEvents TextBoxFiscalYear As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxOldImpersonalAccountsLength As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtDatevAdvisorNo As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtInitials As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents CheckBoxLockingUp As CheckBox
    Friend WithEvents LabelMandateId As Label
    Friend WithEvents CheckBoxDoAccountMapping As CheckBox
    Friend WithEvents Label13 As Label
End Class
