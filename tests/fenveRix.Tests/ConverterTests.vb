Imports Ixnovia.Application.fenveRix

<Collection("Program data")>
Public Class ConverterTests

    <Fact>
    Public Sub StartCreatesTheDataBaseOnceAndKeepsTheMandates()
        Using Data As New TestMandate()
            ' The first Init on this data path creates the database at 18.1.1 and stores it as
            ' fenveRix.XML.
            Assert.True(Data.Converter.DataBaseCreated)
            Assert.Equal("18.1.1", Data.Converter.DataBaseVersion.VersionString)
            Assert.True(IO.File.Exists(IO.Path.Combine(Data.DataPath, "fenveRix.XML")))
            ' Saving and disposing first frees the mandate, so the next Converter can open the
            ' same data; ASecondProgramOnTheSameMandateIsRefused shows the lock otherwise.
            Data.Converter.Save(False, True)
            Data.Converter.Dispose()

            Dim Again As New Converter()
            Again.Init()
            ' A second Init on existing data creates nothing and finds the saved mandate.
            Assert.False(Again.DataBaseCreated)
            Assert.True(Again.HasMandates)
            Again.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub StartBringsOlderDataUpToTheCurrentVersion()
        Using Data As New TestMandate()
            ' Missing gets an entry but no XML file; File.Copy below would throw if that file
            ' existed.
            Dim ID As String = Data.Session.MandateID.ToString, Missing As String = Data.Converter.AddMandate().ToString
            Data.Converter.Save(False, True)
            Data.Converter.Dispose()
            ' A data folder whose own name holds "_SIC" keeps its files.
            Dim DataPath As String = Data.DataPath & "_SIC"
            IO.Directory.Move(Data.DataPath, DataPath)
            ' The registry value points the next Converter at the moved folder.
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(TestMandate.KEYPATH).SetValue("DataPath", DataPath)
            For Each FileName As String In {"fenveRix.XML", ID & ".XML"}
                Dim Xml As String = IO.File.ReadAllText(IO.Path.Combine(DataPath, FileName))
                ' Lowering the version in the main file and the first mandate's file makes Init
                ' run the update.
                IO.File.WriteAllText(IO.Path.Combine(DataPath, FileName), Xml.Replace("<Version>18.1.1</Version>", "<Version>17.12.1</Version>"))
            Next
            ' A missing mandate file stops the update, and the files updated before get their backup back.
            Assert.Throws(Of ConverterInitFailedException)(Sub() Call New Converter().Init())
            Assert.Contains("<Version>17.12.1</Version>", IO.File.ReadAllText(IO.Path.Combine(DataPath, ID & ".XML")))
            ' The failed update leaves no backup folder behind.
            Assert.Empty(IO.Directory.GetDirectories(DataPath))
            ' A copy of the restored first file, still at 17.12.1, gives the missing mandate a
            ' file, so the next Init can update every file.
            IO.File.Copy(IO.Path.Combine(DataPath, ID & ".XML"), IO.Path.Combine(DataPath, Missing & ".XML"))

            Dim Again As New Converter()
            Again.Init()
            ' After the update, both the database and the reopened session report 18.1.1.
            Assert.Equal("18.1.1", Again.DataBaseVersion.VersionString)
            Again.CreateNewSession(CInt(ID))
            Assert.Equal("18.1.1", Again.Session.DataBaseVersion)
            Again.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub NewMandateIsListedAndItsSettingsChangeTheList()
        Using Data As New TestMandate()
            Dim View As DataView = Data.Converter.MandateSelectionListView
            Assert.Equal(1, View.Count)
            ' A new mandate's entry shows a default name with its number until settings change it.
            Assert.Equal(Data.Session.MandateID, CInt(View(0)("MandateID")))
            Assert.Equal("Neuer Mandant (1)", View(0)("Entry"))

            ' After the change, the entry shows the name followed by the mandate number in
            ' parentheses.
            Data.Session.OnMandateSettingsChanged("4711", "Alpha", False)
            Assert.Equal("Alpha (4711)", Data.Converter.MandateSelectionListView(0)("Entry"))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingTheMandateKeepsTheSettingsOfTheOneLeft()
        Using Data As New TestMandate()
            Dim First As Integer = Data.Session.MandateID, Second As Integer = Data.Converter.AddMandate()
            ' The settings change only in memory, without Save; switching to the second mandate
            ' and back must keep them.
            Data.Session.MandateSettings.MandateSettingsRow.DoAccountMapping = True
            Data.Session.MandateSettings.MandateSettingsRow.MandateName = "Beta KG"
            Data.Converter.CreateNewSession(Second)
            Data.Converter.CreateNewSession(First)
            Assert.True(Data.Session.MandateSettings.MandateSettingsRow.DoAccountMapping)
            Assert.Equal("Beta KG", Data.Session.MandateSettings.MandateSettingsRow.MandateName)
        End Using
    End Sub

    <Fact>
    Public Sub ASecondProgramOnTheSameMandateIsRefused()
        Using Data As New TestMandate()
            ' Save(False, False) keeps the session open, so the mandate stays locked for a second
            ' Converter.
            Data.Converter.Save(False, False)
            Dim Second As New Converter()
            Second.Init()
            Assert.Throws(Of MandateLockedException)(Sub() Second.CreateNewSession(Data.Session.MandateID))
            Second.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub AMandateOfAnotherVersionIsRefusedEachTime()
        Using Data As New TestMandate()
            Dim First As Integer = Data.Session.MandateID, Other As Integer = Data.Converter.AddMandate()
            ' Switching to Other and back leaves Other's XML file on disk, where its version is
            ' then lowered.
            Data.Converter.CreateNewSession(Other)
            Data.Converter.CreateNewSession(First)
            Dim FileName As String = IO.Path.Combine(Data.DataPath, Other & ".XML")
            IO.File.WriteAllText(FileName, IO.File.ReadAllText(FileName).Replace("<Version>18.1.1</Version>", "<Version>17.12.1</Version>"))
            ' The refusal unlocks the mandate again, so the next try is not refused as locked.
            For Each Attempt As Integer In {1, 2}
                ' Each attempt fails with SessionInitFailedException, not MandateLockedException.
                Assert.Throws(Of SessionInitFailedException)(Sub() Data.Converter.CreateNewSession(Other))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DeleteMandateRemovesItsFileAndEntry()
        Using Data As New TestMandate()
            Dim ID As Integer = Data.Session.MandateID
            ' Deleting the only mandate ends the session and removes its XML file.
            Data.Converter.DeleteMandate()
            Assert.Null(Data.Session)
            Assert.False(Data.Converter.HasMandates)
            Assert.False(IO.File.Exists(IO.Path.Combine(Data.DataPath, ID.ToString & ".XML")))
        End Using
    End Sub

    <Fact>
    Public Sub TreeShowsAccountMappingsOnlyWhenMappingIsOn()
        Using Data As New TestMandate(), Tree As New MainTreeview()
            Tree.Build(Data.Session)
            ' Without mapping, the tree shows the mandate (with two leading spaces) and the
            ' settings node only.
            Assert.Equal({"  Neuer Mandant (1)", "Einstellungen"}, Tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' Turning visibility on adds the mapping node as the third node.
            Tree.SetAccountMappingNodeVisibility(True)
            Assert.Equal("Kontenüberleitungen", Tree.Nodes(2).Text)
        End Using
    End Sub

End Class
