<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBoxMandateList = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButtonNewMandate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDeleteMandate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonConvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonLicence = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonInfo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSupport = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonQuit, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripComboBoxMandateList, Me.ToolStripButtonNewMandate, Me.ToolStripButtonDeleteMandate, Me.ToolStripSeparator2, Me.ToolStripButtonSave, Me.ToolStripButtonConvert, Me.ToolStripSeparator3, Me.ToolStripButtonLicence, Me.ToolStripButtonInfo, Me.ToolStripButtonHelp, Me.ToolStripButtonSupport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(980, 39)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonQuit
        '
        Me.ToolStripButtonQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonQuit.Image = My.Resources.Resources.Beenden_6
        Me.ToolStripButtonQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonQuit.Name = "ToolStripButtonQuit"
        Me.ToolStripButtonQuit.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonQuit.Text = "ToolStripButton1"
        Me.ToolStripButtonQuit.ToolTipText = "Beendet den Konverter und sichert die Daten"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(55, 36)
        Me.ToolStripLabel1.Text = "Mandant"
        '
        'ToolStripComboBoxMandateList
        '
        Me.ToolStripComboBoxMandateList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ToolStripComboBoxMandateList.Name = "ToolStripComboBoxMandateList"
        Me.ToolStripComboBoxMandateList.Size = New System.Drawing.Size(300, 39)
        '
        'ToolStripButtonNewMandate
        '
        Me.ToolStripButtonNewMandate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNewMandate.Image = My.Resources.Resources.Neu
        Me.ToolStripButtonNewMandate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNewMandate.Name = "ToolStripButtonNewMandate"
        Me.ToolStripButtonNewMandate.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonNewMandate.Text = "ToolStripButton1"
        Me.ToolStripButtonNewMandate.ToolTipText = "Neuen Mandanten anlegen"
        '
        'ToolStripButtonDeleteMandate
        '
        Me.ToolStripButtonDeleteMandate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDeleteMandate.Image = My.Resources.Resources.Loeschen_ixnovia
        Me.ToolStripButtonDeleteMandate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDeleteMandate.Name = "ToolStripButtonDeleteMandate"
        Me.ToolStripButtonDeleteMandate.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonDeleteMandate.Text = "ToolStripButton1"
        Me.ToolStripButtonDeleteMandate.ToolTipText = "Aktuellen Mandanten löschen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSave.Image = My.Resources.Resources.Speichern
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonSave.Text = "ToolStripButton1"
        Me.ToolStripButtonSave.ToolTipText = "Sichert die Daten"
        '
        'ToolStripButtonConvert
        '
        Me.ToolStripButtonConvert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonConvert.Image = My.Resources.Resources.Konvertieren_transparent
        Me.ToolStripButtonConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonConvert.Name = "ToolStripButtonConvert"
        Me.ToolStripButtonConvert.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonConvert.Text = "ToolStripButton2"
        Me.ToolStripButtonConvert.ToolTipText = "Startet die Konvertierung"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButtonLicence
        '
        Me.ToolStripButtonLicence.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonLicence.Image = My.Resources.Resources.Lizenzdatei
        Me.ToolStripButtonLicence.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLicence.Name = "ToolStripButtonLicence"
        Me.ToolStripButtonLicence.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonLicence.Text = "ToolStripButtonLicence"
        Me.ToolStripButtonLicence.ToolTipText = "Lizenz-Informationen anzeigen"
        '
        'ToolStripButtonInfo
        '
        Me.ToolStripButtonInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonInfo.Image = My.Resources.Resources.Info
        Me.ToolStripButtonInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonInfo.Name = "ToolStripButtonInfo"
        Me.ToolStripButtonInfo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonInfo.Text = "ToolStripButton1"
        Me.ToolStripButtonInfo.ToolTipText = "Zeigt die Programminformationen an"
        '
        'ToolStripButtonHelp
        '
        Me.ToolStripButtonHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonHelp.Image = My.Resources.Resources.Hilfe
        Me.ToolStripButtonHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonHelp.Name = "ToolStripButtonHelp"
        Me.ToolStripButtonHelp.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonHelp.Text = "ToolStripButtonHelp"
        Me.ToolStripButtonHelp.ToolTipText = "Öffnet das Benutzerhandbuch"
        '
        'ToolStripButtonSupport
        '
        Me.ToolStripButtonSupport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSupport.Image = My.Resources.Resources.Fernwartung
        Me.ToolStripButtonSupport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSupport.Name = "ToolStripButtonSupport"
        Me.ToolStripButtonSupport.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonSupport.Text = "ToolStripButtonSupport"
        Me.ToolStripButtonSupport.ToolTipText = "Startet eine Fernwartungssitzung"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 39)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(980, 495)
        Me.SplitContainer1.SplitterDistance = 156
        Me.SplitContainer1.TabIndex = 1
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 534)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonQuit As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripComboBoxMandateList As ToolStripComboBox
    Friend WithEvents ToolStripButtonNewMandate As ToolStripButton
    Friend WithEvents ToolStripButtonDeleteMandate As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonInfo As ToolStripButton
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ToolStripButtonConvert As ToolStripButton
    Friend WithEvents ToolStripButtonSave As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonHelp As ToolStripButton
    Friend WithEvents ToolStripButtonSupport As ToolStripButton
    Friend WithEvents ToolStripButtonLicence As ToolStripButton
End Class
