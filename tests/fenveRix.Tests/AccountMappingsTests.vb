Imports Ixnovia.Application.fenveRix

''' <summary>
''' Tests in one xUnit collection don't run in parallel, so this class takes turns on the program
''' data with the other classes marked with the same name.
''' </summary>
<Collection("Program data")>
Public Class AccountMappingsTests

    ''' <summary>A mandate with old impersonal account length 4 and new length 6.</summary>
    Private Shared Function Mappings(Data As TestMandate) As AccountMappings
        ' Every test starts from old impersonal length 4 and new length 6. The message texts
        ' expected below, such as the range 1 to 999.999, are written for these lengths.
        With Data.Session.MandateSettings.MandateSettingsRow
            .OldImpersonalAccountsLength = 4
            .NewImpersonalAccountsLength = 6
        End With
        Return Data.Session.AccountMappings
    End Function

    Private Shared Function AddMapping(Logic As AccountMappings, OldAccount As Integer, NewAccount As String) As DataSession.tabAccountMappingsRow
        ' ID -1 asks for a new row, as the dialogs below do. AcceptChanges makes its RowState
        ' Unchanged, so it stands as a saved mapping rather than a pending insert.
        Dim Row As DataSession.tabAccountMappingsRow = Logic.AccountMappingRow(-1)
        Row.OldAccount = OldAccount
        Row.NewAccount = NewAccount
        Row.AcceptChanges()
        Return Row
    End Function

    ''' <summary>Fills the dialog's boxes as a user would, leaving each one, and clicks the button.</summary>
    Private Shared Function Entered(Dialog As dlgAccountMapping, OldAccount As String, NewAccount As String, Button As Button) As DialogResult
        ' Shown first because ValidateChildren only validates controls that can be selected, which
        ' needs them created and visible; filling the boxes then validating stands in for tabbing
        ' out of them.
        Dialog.Show()
        Dialog.TextBoxOldAccountNo.Text = OldAccount
        Dialog.TextBoxNewAccountNo.Text = NewAccount
        Dialog.ValidateChildren()
        Button.PerformClick()
        Return Dialog.DialogResult
    End Function

    <Fact>
    Public Sub NewMappingIsSavedByNextMapping()
        Using Data As New TestMandate()
            Dim Logic As AccountMappings = Mappings(Data)
            Using Dialog As New dlgAccountMapping(Logic, -1)
                ' The test expects Retry from ButtonNextMapping, meaning the dialog is ready for
                ' the next mapping after keeping this one.
                Assert.Equal(DialogResult.Retry, Entered(Dialog, "1200", "1300", Dialog.ButtonNextMapping))
            End Using
            Dim Row As DataSession.tabAccountMappingsRow = DirectCast(Logic.AccountMappingsView(0).Row, DataSession.tabAccountMappingsRow)
            ' Unchanged shows that the new mapping was accepted into the table, not just added as
            ' a pending row.
            Assert.Equal({"1200", "1300", "Unchanged"}, {Row.OldAccount.ToString, Row.NewAccount, Row.RowState.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub CancelDropsANewMappingAndRevertsAnEditedOne()
        ' This is the Windows Forms timer, whose Tick runs on the UI thread. It therefore fires
        ' inside the modal loops of ShowDialog and of the message boxes, which would otherwise
        ' block the test.
        Using Data As New TestMandate(), Answerer As New Timer With {.Interval = 100, .Enabled = True}
            ' The messages are answered with OK, as a user does.
            AddHandler Answerer.Tick, Sub() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm")?.Close()
            Dim Logic As AccountMappings = Mappings(Data)
            Dim Row As DataSession.tabAccountMappingsRow = AddMapping(Logic, 1200, "1300")
            ' There are three cases, each given as row ID and text to type: the saved row given a
            ' valid new account, the saved row given an invalid one, and a new mapping (-1).
            ' Cancel has to undo all three.
            For Each Edit In {(Row.AccountMappingID, "777777"), (Row.AccountMappingID, "12x"), (-1, "777777")}
                Using Dialog As New dlgAccountMapping(Logic, Edit.Item1)
                    Dim OpenAfterRefusedOK As Boolean = True
                    ' As a user does: typed into the box that has the focus, then Abbrechen. The invalid
                    ' account is left by Tab and refused by OK first, which keeps the dialog open.
                    AddHandler Dialog.Shown, Sub()
                                                 ' The text goes into whichever box the dialog
                                                 ' focuses on opening, for an edited row and a new
                                                 ' one alike.
                                                 Dialog.ActiveControl.Text = Edit.Item2
                                                 If Edit.Item2 = "12x" Then
                                                     ' Moving the focus on raises Validating for the box
                                                     ' just left, as Tab does.
                                                     Dialog.SelectNextControl(Dialog.ActiveControl, True, True, True, True)
                                                     Dialog.OK_Button.PerformClick()
                                                     ' Still visible after OK means the invalid account
                                                     ' kept the dialog open instead of closing it.
                                                     OpenAfterRefusedOK = Dialog.Visible
                                                 End If
                                                 Dialog.Cancel_Button.PerformClick()
                                             End Sub
                    Assert.Equal(DialogResult.Cancel, Dialog.ShowDialog())
                    Assert.True(OpenAfterRefusedOK)
                End Using
            Next
            ' Only the saved mapping is left, so the new one was dropped, and its new account is
            ' back at 1300, so the edits were reverted.
            Assert.Equal(1, Logic.AccountMappingsView.Count)
            Assert.Equal("1300", Row.NewAccount)
        End Using
    End Sub

    <Fact>
    Public Sub MappingsAreCopiedFromTheMandateChosenAndCanBeEditedThere()
        Using Data As New TestMandate(), Host As New Form()
            AddMapping(Mappings(Data), 1200, "1300")
            ' The mapping is saved so that it can be copied from this mandate. Logic is read after
            ' a second mandate's session has been created, so the copy is expected to land there.
            Data.Session.Save(False)
            Data.Converter.CreateNewSession(Data.Converter.AddMandate())
            Dim Logic As AccountMappings = Data.Session.AccountMappings
            Using Page As New frmAccountMapping(Logic), Clicker As New Timer With {.Interval = 100, .Enabled = True}
                ' Hosted in a shown form so that the page's controls are created and its buttons
                ' can be clicked.
                Host.Controls.Add(Page)
                Host.Show()
                Page.Show()
                ' The copy dialog proposes the other mandate; OK as a user does.
                AddHandler Clicker.Tick, Sub() Application.OpenForms.OfType(Of dlgCopyAccountMappings).FirstOrDefault()?.OK_Button.PerformClick()
                ' The click opens the copy dialog modally, and the Clicker's tick presses its OK
                ' from inside that loop.
                Page.ToolStripButtonCopyMappings.PerformClick()
                ' The edit button is expected to be enabled once a copied mapping is present.
                Assert.True(Page.ToolStripButtonEditAccountMapping.Enabled)
            End Using
            ' Cancelling the edit of a copied mapping keeps it.
            Using Dialog As New dlgAccountMapping(Logic, CInt(Logic.AccountMappingsView(0)("AccountMappingID")))
                AddHandler Dialog.Shown, Sub() Dialog.Cancel_Button.PerformClick()
                Dialog.ShowDialog()
            End Using
            ' Single also checks that exactly one mapping exists after the copy.
            Assert.Equal("1300", Logic.AccountMappingsView.Cast(Of DataRowView).Single()("NewAccount"))
        End Using
    End Sub

    <Fact>
    Public Sub FormListsTheMappingsAndModeAddValueShowsItsBox()
        Using Data As New TestMandate(), Host As New Form()
            AddMapping(Mappings(Data), 1200, "1300")
            Using Page As New frmAccountMapping(Data.Session.AccountMappings)
                Host.Controls.Add(Page)
                Host.Show()
                Page.Show()
                Assert.Equal(1, Page.DataGridViewAccountMappings.RowCount)
                ' Only the mode at index 2 is expected to show the add-value box, and going back
                ' to index 0 hides it again.
                Page.ComboBoxPersonalAccountMode.SelectedIndex = 2
                Assert.True(Page.txtAddValueForPersonalAccount.Visible)
                Page.ComboBoxPersonalAccountMode.SelectedIndex = 0
                Assert.False(Page.txtAddValueForPersonalAccount.Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub WrongAccountsAndKeysGiveTheirMessages()
        Using Data As New TestMandate()
            Dim Logic As AccountMappings = Mappings(Data)
            ' The results are mapped to their message texts in order, so Assert.Equal checks both
            ' the wording and the order in which the fields are reported.
            Dim Texts = Function(Row As DataSession.tabAccountMappingsRow) Logic.Validate(Row).Select(Function(r) Converter.Messenger.Message(r.MessageID).Text(r.MsgParams))
            ' Old account 100000 is above 0 to 99999, new account 1 is below its range, and 10000
            ' exceeds both key ranges. The two key messages format 9.999 and 9999 differently, and
            ' the test expects exactly that.
            Dim Row1 As DataSession.tabAccountMappingsRow = AddMapping(Logic, 100000, "1")
            Row1.OldBookingKey = "10000"
            Row1.NewBookingKey = "10000"
            Assert.Equal({"Das zu ersetzende Konto muss im Bereich von 0 bis 99999 liegen.",
                          "Ungültiger zu ersetzender BU-Schlüssel: zulässig sind Werte von 0 bis 9.999.",
                          "Das zu verwendende Konto muss im Bereich von 1.000.000 bis 9.999.999 liegen.",
                          "Ungültiger zu verwendender BU-Schlüssel: zulässig sind Werte von 0 bis 9999."}, Texts(Row1))
            ' An impersonal account may stay empty or be -1; a personal one only -1.
            Assert.Equal({"Das zu verwendende Konto muss im Bereich von 1 bis 999.999 liegen."}, Texts(AddMapping(Logic, 1200, "1000000")))
            Assert.Empty(Texts(AddMapping(Logic, 1201, "")))
            Assert.Empty(Texts(AddMapping(Logic, 12000, "-1")))
            ' Unlike 1201, the empty new account of 12001 gives exactly one message.
            Assert.Single(Texts(AddMapping(Logic, 12001, "")))
            ' The dialog checks a new account by its own row's old account, not by the one validated last.
            Using Dialog As New dlgAccountMapping(Logic, AddMapping(Logic, 1202, "").AccountMappingID)
                Dialog.TextBoxNewAccountNo.Text = "1400"
                ' The box and the row ID are passed, so 1400 is judged against old account 1202,
                ' although 12001 was the last row validated.
                Assert.True(Logic.Validate(Dialog.TextBoxNewAccountNo, Dialog.AccountMappingID).IsValid)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PersonalAccountModeAndAddValueMustFitTheLengths()
        Using Data As New TestMandate()
            Dim Logic As AccountMappings = Mappings(Data)
            ' Validate runs twice, once for the message ID and once for its parameters, with the
            ' same settings each time.
            Dim Text = Function(Value As String, Column As String) Converter.Messenger.Message(Logic.Validate(Value, Column).MessageID).Text(Logic.Validate(Value, Column).MsgParams)
            Dim Row As DataSession.tabMandateSettingsRow = Data.Session.MandateSettings.MandateSettingsRow
            Assert.True(Logic.Validate("0", "PersonalAccountMode").IsValid)
            ' The mode is checked against the lengths only once account mapping is switched on:
            ' the value 0 passes before this line and is refused after it.
            Row.DoAccountMapping = True
            Assert.Equal("Für die Personenkonten ist bei diesen Kontenlängen nur zulässig: Mit Nullen ergänzen, Wert aufaddieren", Text("0", "PersonalAccountMode"))
            Assert.True(Logic.Validate("5", "AddValueForPersonalAccount").IsValid)
            ' With mode 2 the add value has to lie in 990.000 to 9.900.000, so 5, valid just
            ' before, is now refused and 990000 passes.
            Row.PersonalAccountMode = 2
            Assert.Equal("Der zu verwendende Additionswert muss im Bereich von 990.000 bis 9.900.000 liegen.", Text("5", "AddValueForPersonalAccount"))
            Assert.True(Logic.Validate("990000", "AddValueForPersonalAccount").IsValid)
            ' With old and new length both 4, only "Nicht automatisch überleiten" is allowed, so
            ' mode 2 is refused.
            Row.NewImpersonalAccountsLength = 4
            Assert.Equal("Für die Personenkonten ist bei diesen Kontenlängen nur zulässig: Nicht automatisch überleiten", Text("2", "PersonalAccountMode"))
        End Using
    End Sub

    <Fact>
    Public Sub DuplicateAccountAndKeyIsReportedOnEveryRow()
        Using Data As New TestMandate()
            Dim Logic As AccountMappings = Mappings(Data)
            Dim Rows = {AddMapping(Logic, 1200, "1300"), AddMapping(Logic, 1200, "1400")}
            ' At ValueCapture level the duplicate 1200 with an empty key is not reported; only
            ' Handler level finds it.
            Assert.Empty(Logic.Validate(ValidationLevel.ValueCapture))
            Dim Result = Logic.Validate(ValidationLevel.Handler)
            ' The result is keyed by one text per account and key; the key part is empty here
            ' because neither row has a booking key.
            Assert.Equal({"Überleitung für Konto: 1200, Bu-Schlüssel.: "}, Result.Keys)
            ' Message 34 is given once for each of the two duplicate rows, and both rows carry it
            ' as their RowError.
            Assert.Equal({34, 34}, Result.Values.Single.Select(Function(r) r.MessageID))
            Assert.All(Rows, Sub(r) Assert.Equal("Die Kombination aus Konto und BU-Schlüssel ist mehrfach vorhanden.", r.RowError))
        End Using
    End Sub

End Class
