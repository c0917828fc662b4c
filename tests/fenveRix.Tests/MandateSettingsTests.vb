Imports Ixnovia.Application.fenveRix

<Collection("Program data")>
Public Class MandateSettingsTests

    <Fact>
    Public Sub NameNumberAndMappingOfTheRowReachTheSessionAndTheList()
        Using Data As New TestMandate()
            Dim Changes As New List(Of SettingsChangedEventArgs)
            ' Each raised event is kept so that the count and the last arguments can be checked.
            AddHandler Data.Session.MandateSettingsChanged, Sub(s, e) Changes.Add(e)
            With Data.Session.MandateSettings.MandateSettingsRow
                .MandateName = "Alpha"
                .MandateNo = "4711"
                ' The same number is assigned twice. Four assignments yielding three events means
                ' the repeat raises none.
                .MandateNo = "4711"
                .DoAccountMapping = True
            End With
            ' The list entry is the name followed by the number in parentheses, so "Alpha" and
            ' "4711" give "Alpha (4711)". This shows row edits reach the Converter's list.
            Assert.Equal("Alpha (4711)", Data.Converter.MandateSelectionListView(0)("Entry"))
            Assert.Equal(3, Changes.Count)
            Assert.True(Changes(2).DoAccountMapping)
        End Using
    End Sub

    <Fact>
    Public Sub FormShowsTheRowAndMappingShowsTheNewLengthBox()
        ' The page is hosted in a shown form so that its controls are created and bound before
        ' their texts are read.
        Using Data As New TestMandate(), Host As New Form(), Page As New frmMandateSettings(Data.Session.MandateSettings)
            Dim Row As DataSession.tabMandateSettingsRow = Data.Session.MandateSettings.MandateSettingsRow
            Host.Controls.Add(Page)
            Host.Show()
            Page.Show()
            ' The fiscal year appears formatted as dd.MM.yyyy and the mandate ID as plain text.
            Assert.Equal({Row.MandateName, Row.MandateNo, Row.MandateID.ToString, Row.FiscalYear.ToString("dd.MM.yyyy")},
                         {Page.TextBoxMandateName.Text, Page.TextBoxMandateNo.Text, Page.LabelMandateId.Text, Page.TextBoxFiscalYear.Text})
            Assert.False(Page.TextBoxNewImpersonalAccountsLength.Visible)
            ' Checking the box both writes DoAccountMapping to the row and shows the new-length
            ' box, which is hidden while mapping is off.
            Page.CheckBoxDoAccountMapping.Checked = True
            Assert.True(Page.TextBoxNewImpersonalAccountsLength.Visible)
            Assert.True(Row.DoAccountMapping)
        End Using
    End Sub

    ''' <summary>frmMain without its start (licence check and messages), which no test can answer.</summary>
    Private Class MainWithoutStart
        Inherits frmMain
        ''' <summary>
        ''' MyBase.OnLoad is not called, so no Load handlers of frmMain run when it is shown.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
        End Sub
    End Class

    <Fact>
    Public Sub MainValidatesThePathLeftForItsFolderButton()
        Using Data As New TestMandate(), Main As New MainWithoutStart(), Page As New frmMandateSettings(Data.Session.MandateSettings)
            ' The page sits in the main form's second panel, so the main form's Validate reaches
            ' the page's controls.
            Main.SplitContainer1.Panel2.Controls.Add(Page)
            Main.Show()
            Page.Show()
            Application.DoEvents()
            ' Focus goes to the path box, its text changes, and focus then moves to the folder
            ' button. Main.Validate must still check the box that was left and write its path into
            ' ExportPath.
            Page.TextBoxExportPath.Focus()
            Page.TextBoxExportPath.Text = Data.SubFolder("Export")
            Page.ButtonSelectExportPath.Focus()
            Assert.True(Main.Validate())
            Assert.Equal(Page.TextBoxExportPath.Text, Data.Session.MandateSettings.MandateSettingsRow.ExportPath)
        End Using
    End Sub

    ''' <summary>
    ''' Each row names a box, a wrong value and the expected message. The message's range or limit
    ''' comes from MsgParams.
    ''' </summary>
    <Theory>
    <InlineData("TextBoxMandateName", "", "Diese Angabe ist erforderlich.")>
    <InlineData("TextBoxMandateNo", "100000", "Ungültige Eingabe: zulässig sind Werte von 1 bis 99999.")>
    <InlineData("txtDatevAdvisorNo", "999", "Die Berater-Nr. muss im Bereich von 1000 bis 9999999 liegen.")>
    <InlineData("txtInitials", "ABC", "Das Diktatkürzel darf höchstens 2 Zeichen lang sein.")>
    <InlineData("TextBoxExportPath", "/nicht/vorhanden", "Das Verzeichnis für den Exportpfad ist nicht vorhanden.")>
    <InlineData("TextBoxOldImpersonalAccountsLength", "9", "Die Kontenlänge muss zwischen 4 und 8 Stellen liegen.")>
    <InlineData("TextBoxNewImpersonalAccountsLength", "5", "Die Kontenlänge muss zwischen 6 und 8 Stellen liegen.")>
    <InlineData("TextBoxFiscalYear", "31.02.2026", "Das Datum ist ungültig.")>
    Public Sub WrongValueOfAFieldGivesItsMessage(Field As String, Value As String, Expected As String)
        Using Data As New TestMandate(), Page As New frmMandateSettings(Data.Session.MandateSettings)
            With Data.Session.MandateSettings.MandateSettingsRow
                ' With old length 6 and mapping on, the expected new-length range starts at 6, so
                ' 5 is refused. The old length itself is expected to allow 4 to 8, so 9 fails.
                .OldImpersonalAccountsLength = 6
                .DoAccountMapping = True
            End With
            ' Find searches nested controls and takes the first match. The cast throws if that
            ' match is not a TextBox.
            Dim Box As TextBox = DirectCast(Page.Controls.Find(Field, True)(0), TextBox)
            Box.Text = Value
            ' The result carries only an ID and parameters. The Messenger turns them into the
            ' text, filling placeholders from MsgParams.
            Dim Result As ValidateResult = Data.Session.MandateSettings.Validate(Box, Data.Session.MandateID)
            Assert.False(Result.IsValid)
            Assert.Equal(Expected, Converter.Messenger.Message(Result.MessageID).Text(Result.MsgParams))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertLevelMarksTheWrongColumnsAndPassesWhenAllAreSet()
        Using Data As New TestMandate()
            Dim Settings As MandateSettings = Data.Session.MandateSettings
            ' A new mandate passes value capture but fails the convert level. The failure is
            ' recorded as a column error on ImportPath, since no import folder has been set yet.
            Assert.True(Settings.Validate(ValidationLevel.ValueCapture))
            Assert.False(Settings.Validate(ValidationLevel.Convert))
            Assert.Equal("Das Verzeichnis für den Importpfad ist nicht vorhanden.", Settings.MandateSettingsRow.GetColumnError("ImportPath"))
            ' Existing folders, lengths of 4, mapping on and personal account mode 0 are what the
            ' Import level is expected to need.
            With Settings.MandateSettingsRow
                .ImportPath = Data.SubFolder("Import")
                .ExportPath = Data.SubFolder("Export")
                .ArchivePath = Data.SubFolder("Archiv")
                .OldImpersonalAccountsLength = 4
                .NewImpersonalAccountsLength = 4
                .DoAccountMapping = True
                .PersonalAccountMode = 0
            End With
            Assert.True(Settings.Validate(ValidationLevel.Import))
        End Using
    End Sub

End Class
