Imports System.IO
Imports Ixnovia.Application.fenveRix

''' <summary>
''' Conversion as Session.Convert runs it: CSV files through AccountMapper, KNE/OBE files through
''' MailingMapper, on small files in code page 1252 that the tests write into the import folder.
''' </summary>
<Collection("Program data")>
Public Class ConversionTests

    ''' <summary>
    ''' Inputs are written and exports read in code page 1252, so umlauts and ß are compared as they
    ''' were written.
    ''' </summary>
    Private Shared ReadOnly Cp1252 As Text.Encoding = Text.Encoding.GetEncoding(1252)
    ''' <summary>
    ''' Control characters 28 and 30: in the KNE/OBE strings below, TX comes before a text and FS
    ''' closes each text, ahead of the next mark or the record's end "y".
    ''' </summary>
    Private Shared ReadOnly FS As String = ChrW(28), TX As String = ChrW(30)

    ''' <summary>Mandate settings as a user enters them; with mapping, accounts go from 4 to 6 digits.</summary>
    Private Shared Sub Setup(Data As TestMandate, Optional Mapping As Boolean = False)
        ' The three folders come from TestMandate.SubFolder, so Put, Exported and Archived all
        ' work inside the test's own data.
        Dim Row As DataSession.tabMandateSettingsRow = Data.Session.MandateSettings.MandateSettingsRow
        Row.MandateNo = "4711" : Row.DatevAdvisorNo = "12345" : Row.Initials = "AB" : Row.LockingUp = True
        Row.FiscalYear = #1/1/2025#
        ' Without mapping, the mode and the new length stay at 0; with mapping, personal accounts
        ' grow too, as the first test expects 10001 to become 1000100.
        Row.DoAccountMapping = Mapping : Row.PersonalAccountMode = If(Mapping, 1, 0)
        Row.OldImpersonalAccountsLength = 4 : Row.NewImpersonalAccountsLength = If(Mapping, 6, 0)
        Row.ImportPath = Data.SubFolder("Import") : Row.ExportPath = Data.SubFolder("Export") : Row.ArchivePath = Data.SubFolder("Archiv")
    End Sub

    ''' <summary>Writes an input file in code page 1252; lines are joined by CR LF.</summary>
    Private Shared Function Put(Data As TestMandate, Name As String, ParamArray Lines() As String) As String
        ' Files go into the import folder taken from the settings, so Setup must run before Put.
        Dim FileName As String = Path.Combine(Data.Session.MandateSettings.MandateSettingsRow.ImportPath, Name)
        File.WriteAllText(FileName, String.Join(vbCrLf, Lines), Cp1252)
        Return FileName
    End Function

    ''' <summary>DATEV header (Vorlauf) of a KNE/OBE file; with a period it is the full one.</summary>
    Private Shared Function Vorlauf(AbrechnungsNr As String, Optional Zeitraum As String = "") As String
        ' Fixed text, the AbrechnungsNr, the optional period, 36 spaces and the closing "y" are
        ' concatenated in this order; the tests that pass a period expect the header range
        ' 20250101 to 20251231.
        Return ChrW(29) & ChrW(24) & "100111AB001234500001" & AbrechnungsNr & Zeitraum & Space(36) & "y"
    End Function

    Private Shared Function Exported(Data As TestMandate, Pattern As String) As String()
        ' Single throws unless exactly one export matches the pattern, so each call also checks
        ' that one input gave one export.
        Return File.ReadAllLines(Directory.GetFiles(Data.Session.MandateSettings.MandateSettingsRow.ExportPath, Pattern).Single(), Cp1252)
    End Function

    Private Shared Function LogText(Data As TestMandate) As String
        ' Messages are joined by LF, so Contains finds any single message in the whole log.
        Return String.Join(vbLf, Data.Session.DataSet.tabLog.Select(Function(r) r.Message))
    End Function

    Private Shared Function Archived(Data As TestMandate) As String()
        ' Lists only file names in the dated archive folder; counting them checks that each input
        ' was archived.
        Return Directory.GetFiles(Data.Session.GetArchivePathWithDate(Data.Session.MandateSettings.MandateSettingsRow.ArchivePath)).Select(AddressOf Path.GetFileName).ToArray()
    End Function

    <Fact>
    Public Sub ExtfCsvGetsTheMandateHeaderAndMappedAccounts()
        Using Data As New TestMandate()
            Setup(Data, True)
            Dim Mappings As DataSession.tabAccountMappingsDataTable = Data.Session.DataSet.tabAccountMappings
            ' 1200 gets a mapping row with empty targets and 8400 one that maps it to 840100 and
            ' BU key 3 to 9; in the export 1200 becomes 120000 and 10000 becomes 1000000, both
            ' with two zeros appended.
            Mappings.Rows.Add(Nothing, 1200, "", "", "")
            Mappings.Rows.Add(Nothing, 8400, "3", "840100", "9")
            Dim Files As String() = {
                Put(Data, "Stapel.csv", """EXTF"";510;21;""Buchungsstapel"";7;;;;;;1000;1;20250101;4;20250101;20251231;"""";""XY"";1;0;0",
                    "Umsatz (ohne Soll/Haben-Kz);Soll/Haben-Kennzeichen;Konto;Gegenkonto (ohne BU-Schlüssel);BU-Schlüssel",
                    "119,00;""S"";1200;8400;""3""", "50,00;""H"";10000;1200;"""""),
                Put(Data, "Personen.csv", """EXTF"";510;16;""Debitoren/Kreditoren"";4;;;;;;1000;1;20250101;0;;;"""";"""";1;0;0",
                    "Konto;Name (Adressattyp Unternehmen)", "10001;""Müller GmbH""")}

            ' A single call converts both EXTF files.
            Dim Result = New AccountMapper(Data.Session).Convert(Files)

            Assert.Equal(2, Result.FilesMapped)
            Dim Lines As String() = Exported(Data, "EXTF_Stapel.csv_Buchungsstapel_*.csv")
            Dim Header As String() = Lines(0).Split(";"c)
            ' The file's values 1000, 1, 4, XY and 0 in these fields are replaced by the advisor
            ' number, the mandate number, the new length 6, the initials and 1 from LockingUp.
            Assert.Equal({"12345", "4711", "6", "AB", "1"}, {Header(10), Header(11), Header(13), Header(17), Header(20)})
            ' Skip(2) passes over the header and the column line.
            Assert.Equal({"119,00;""S"";120000;840100;""9""", "50,00;""H"";1000000;120000;"""""}, Lines.Skip(2))
            Assert.Equal("1000100;""Müller GmbH""", Exported(Data, "EXTF_Personen.csv_Debitoren*.csv")(2))
            ' The converted input is gone from the import folder, and both inputs are in the
            ' archive.
            Assert.False(File.Exists(Files(0)))
            Assert.Equal(2, Archived(Data).Length)
        End Using
    End Sub

    <Fact>
    Public Sub ExtfCsvWithOtherAccountLengthOrMissingMappingIsRefusedAndStays()
        Using Data As New TestMandate()
            Setup(Data, True)
            Const Columns As String = "Umsatz (ohne Soll/Haben-Kz);Soll/Haben-Kennzeichen;Konto;Gegenkonto (ohne BU-Schlüssel);BU-Schlüssel"
            ' Lang.csv declares length 5 in header field 13 against the mandate's 4, and Neu.csv
            ' uses counter-account 4400, which has no mapping row; both files are refused.
            Dim Files As String() = {
                Put(Data, "Lang.csv", """EXTF"";510;21;""Buchungsstapel"";7;;;;;;1000;1;20250101;5;;;"""";"""";1;0;0", Columns, "1,00;""S"";12000;84000;"""""),
                Put(Data, "Neu.csv", """EXTF"";510;21;""Buchungsstapel"";7;;;;;;1000;1;20250101;4;;;"""";"""";1;0;0", Columns, "1,00;""S"";10000;4400;""""")}

            Assert.Equal(0, New AccountMapper(Data.Session).Convert(Files).FilesMapped)

            Assert.True(Files.All(AddressOf File.Exists))
            Assert.Contains("Sachkontenlängen des Mandanten (4) und der Eingabedatei (5) stimmen nicht überein.", LogText(Data))
            ' The refusal of Neu.csv adds a mapping row for 4400, which is the table's only row.
            Assert.Equal({4400}, Data.Session.DataSet.tabAccountMappings.Select(Function(r) r.OldAccount))
            Assert.Empty(Directory.GetFiles(Data.Session.MandateSettings.MandateSettingsRow.ExportPath))
        End Using
    End Sub

    <Fact>
    Public Sub ExtfCsvWithoutMappingKeepsItsAccountLengthAndEachBatchItsOwnExport()
        Using Data As New TestMandate()
            Setup(Data)
            ' Two batches differ only in their account; each must get an export of its own, which
            ' Exported's Single checks for each name.
            Dim Files As String() = {"1200", "1300"}.Select(Function(Konto) Put(Data, $"Stapel{Konto}.csv",
                """EXTF"";510;21;""Buchungsstapel"";7;;;;;;1000;1;20250101;4;;;"""";"""";1;0;0",
                "Umsatz (ohne Soll/Haben-Kz);Soll/Haben-Kennzeichen;Konto", $"1,00;""S"";{Konto}")).ToArray()

            Assert.Equal(2, New AccountMapper(Data.Session).Convert(Files).FilesMapped)

            For Each Konto In {"1200", "1300"}
                Dim Lines As String() = Exported(Data, $"EXTF_Stapel{Konto}.csv_Buchungsstapel_*.csv")
                ' Without mapping, header field 13 keeps 4 and the data line passes unchanged.
                Assert.Equal("4", Lines(0).Split(";"c)(13))
                Assert.Equal($"1,00;""S"";{Konto}", Lines(2))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub KneBookingsBecomeABuchungsstapelAndAWrongControlTotalWarns()
        Using Data As New TestMandate()
            Setup(Data)
            ' Five pairs Art1/Inhalt1 to Art5/Inhalt5 follow the first booking; its export still
            ' carries Art5/Inhalt5, followed by Buchungssatznummer 1.
            Dim Infos As String = String.Concat(Enumerable.Range(1, 5).Select(Function(n) $"·Art{n}{FS}¸Inhalt{n}{FS}y"))
            Dim Bookings As String = Vorlauf("000125", "010125311225001") & "µ1,4,4,SELFy" &
                "+11900l3a8400½RE1" & FS & "d0101e1200" & TX & "Verkauf Müller" & FS & "y" & Infos & $"-5000a1200d0201e10000y·D_L+L-Art{FS}¸12{FS}y" &
                "+300a8400d0301e1200k500y-300a8400d0301e1200h300y"
            ' The files differ only in the control total: the bookings sum to 119,00 − 50,00 +
            ' 3,00 − 3,00 = 69,00, which x6900 matches and x1 (0,01) does not.
            Dim Files As String() = {Put(Data, "ED00001", Bookings & "x6900yz"), Put(Data, "ED00002", Bookings & "x1yz")}

            Dim Result = New MailingMapper(Data.Session).Convert(Files)

            ' Both files are mapped; only ED00002 gets a warning, so a wrong total warns but still
            ' converts.
            Assert.Equal({2, 1}, {Result.FilesMapped, Result.FilesWithWarning})
            Dim Lines As String() = Exported(Data, "EXTF_ED00001_Buchungsstapel_*.csv")
            ' Fields 14 to 16 hold the period from the full Vorlauf and a description made of the
            ' file name and the AbrechnungsNr.
            Assert.Equal("20250101;20251231;""ED00001 000125""", String.Join(";", Lines(0).Split(";"c).Skip(14).Take(3)))
            ' A plus sign gives "S" with 119,00, and the next booking's minus sign gives "H" with
            ' 50,00.
            Assert.StartsWith("119,00;""S"";"""";;;"""";1200;8400;""3"";0101;""RE1"";"""";;""Verkauf Müller"";", Lines(2))
            Assert.Contains("""Art5"";""Inhalt5"";""Buchungssatznummer"";""1""", Lines(2))
            Assert.StartsWith("50,00;""H"";"""";;;"""";10000;1200;"""";0201;", Lines(3))
            ' An L+L type without "_" is the Sachverhalt alone.
            Assert.Equal("12", Lines(3).Split(";"c)(Array.IndexOf(Lines(1).Split(";"c), "Sachverhalt L+L")))
            ' Kost-Menge and Skonto as the last field before the record's end "y".
            Assert.Equal({"5,00", "3,00"}, {Lines(4).Split(";"c)(38), Lines(5).Split(";"c)(12)})
            Assert.Contains("Die Mandanten-Endsumme (0,01) stimmt nicht mit der Summe der Buchungen (69,00) überein.", LogText(Data))
            ' Both files are archived, the one with the warning too.
            Assert.Equal(2, Archived(Data).Length)
        End Using
    End Sub

    <Fact>
    Public Sub KneAccountAndPersonFilesBecomeSKBeschriftAndGPStamm()
        Using Data As New TestMandate()
            Setup(Data)
            Dim Files As String() = {
                Put(Data, "ED00002", Vorlauf("009925") & "¶1,4,4,SELFy" & "t4400" & TX & "Erlöse 19%" & FS & "yz"),
                Put(Data, "ED00003", Vorlauf("018925") & "¶1,4,4,SELFy" &
                    $"t101{TX}1{FS}yt102{TX}10000{FS}yt103{TX}Müller GmbH{FS}yt837{TX}Karl{FS}yt838{TX}Kunz{FS}yz")}

            Assert.Equal(2, New MailingMapper(Data.Session).Convert(Files).FilesMapped)

            ' Account labels get "de-DE" as their third field.
            Assert.Equal("4400;""Erlöse 19%"";""de-DE""", Exported(Data, "EXTF_ED00002_SKBeschrift_*.csv")(2))
            Dim Person As String = Exported(Data, "EXTF_ED00003_GP_Stamm_*.csv")(2)
            Assert.StartsWith("10000;""Müller GmbH"";"""";"""";"""";"""";""2"";", Person)
            ' Bank 3's account holder in both its columns; bank 9's "valid from" a number field like its "valid to".
            Assert.Equal({"""KarlKunz""", "", ""}, {Person.Split(";"c)(69), Person.Split(";"c)(206), Person.Split(";"c)(207)})
        End Using
    End Sub

    <Fact>
    Public Sub KnePaymentConditionWithAnInvalidDueTypeIsRefusedAndTheRunGoesOn()
        Using Data As New TestMandate()
            Setup(Data)
            ' ED00004 comes first, so its refusal must not stop ED00002 after it.
            Dim Files As String() = {
                Put(Data, "ED00004", Vorlauf("118125") & "¶1,4,4,SELFy" & $"t101{TX}1{FS}yt800{TX}10{FS}yt802{TX}32{FS}yz"),
                Put(Data, "ED00002", Vorlauf("009925") & "¶1,4,4,SELFy" & "t4400" & TX & "Erlöse 19%" & FS & "yz")}

            Dim Result = New MailingMapper(Data.Session).Convert(Files)

            ' Both files are read, but only ED00002 is mapped.
            Assert.Equal({2, 1}, {Result.FilesRead, Result.FilesMapped})

            ' The refused file stays in the import folder, and the log names field 802 and its
            ' value.
            Assert.True(File.Exists(Files(0)))
            Assert.Contains("Ungültiger Wert im Feld ""802 - Rechnungsdatum"": ""32""", LogText(Data))
        End Using
    End Sub

    <Fact>
    Public Sub ObeBookingsBecomeABuchungsstapel()
        Using Data As New TestMandate()
            Setup(Data)
            ' Unlike the KNE files, this OBE file has no "µ" or "¶" record after the Vorlauf.
            Dim DE As String = Put(Data, "DE00001", Vorlauf("000125", "010125311225001") &
                "+11900a908400d0101e1200" & TX & "Miete" & FS & "y-5000a1200d0602e10001y" &
                "+300a8400d0301e1200f100y-300a8400d0301e1200h300yx6900yz")

            Assert.Equal(1, New MailingMapper(Data.Session).Convert({DE}).FilesMapped)

            Dim Lines As String() = Exported(Data, "EXTF_DE00001_Buchungsstapel_*.csv")
            ' "a908400" comes out as counter-account "08400" with BU key "9", and the text "Miete"
            ' follows.
            Assert.StartsWith("119,00;""S"";"""";;;"""";1200;08400;""9"";0101;"""";"""";;""Miete"";", Lines(2))
            Assert.StartsWith("50,00;""H"";"""";;;"""";10001;1200;"""";0602;", Lines(3))
            ' Kost1 and Skonto as the last field before the record's end "y".
            Assert.Equal({"""100""", "3,00"}, {Lines(4).Split(";"c)(36), Lines(5).Split(";"c)(12)})
        End Using
    End Sub

    <Fact>
    Public Sub ObeAccountAndPersonNamesKeepTheirY()
        Using Data As New TestMandate()
            Setup(Data)
            ' "Hypothekenzinsen" and "Meyer GmbH" each hold a "y" inside an FS-closed text; the
            ' exports keep the whole names, so such a "y" does not end the record.
            Dim Files As String() = {
                Put(Data, "DE00002", Vorlauf("009925") & "t4400" & TX & "Hypothekenzinsen" & FS & "yz"),
                Put(Data, "DE00003", Vorlauf("018925") & $"t101{TX}1{FS}yt102{TX}10000{FS}yt103{TX}Meyer GmbH{FS}yz")}

            Assert.Equal(2, New MailingMapper(Data.Session).Convert(Files).FilesMapped)

            Assert.Equal("4400;""Hypothekenzinsen"";""de-DE""", Exported(Data, "EXTF_DE00002_SKBeschrift_*.csv")(2))
            Assert.StartsWith("10000;""Meyer GmbH"";", Exported(Data, "EXTF_DE00003_GP_Stamm_*.csv")(2))
        End Using
    End Sub

    <Fact>
    Public Sub UnknownFileIsArchivedWithAWarningAndTheLogIsPrintedAsPdf()
        Using Data As New TestMandate()
            Setup(Data)
            Dim Unknown As String = Put(Data, "Liesmich.txt", "Hallo")

            Dim Result = New MailingMapper(Data.Session).Convert({Unknown})
            ' LogToFile writes the log into the dated archive folder and returns its path;
            ' PrintLogFileAsPdf then makes a PDF of the same name with ".pdf".
            Dim LogFile As String = Data.Session.Log.LogToFile(Data.Session.GetArchivePathWithDate(Data.Session.MandateSettings.MandateSettingsRow.ArchivePath))
            Data.Session.PrintLogFileAsPdf(LogFile)
            ' Printing does not keep the log open.
            File.AppendAllText(LogFile, "")

            ' The unknown file counts as mapped with a warning and leaves the import folder.
            Assert.Equal({1, 1}, {Result.FilesMapped, Result.FilesWithWarning})
            Assert.False(File.Exists(Unknown))
            ' The log file is in code page 1252 and is read the same way, so the umlauts compare.
            Assert.Contains("Warnung  Die Datei " & Unknown & " hat einen unbekannten Dateityp und wurde nur archiviert.", File.ReadAllText(LogFile, Cp1252))
            Using Pdf = UglyToad.PdfPig.PdfDocument.Open(LogFile.Replace(".txt", ".pdf"))
                ' Spaces are stripped so the check does not depend on how PdfPig spaces the
                ' extracted words.
                Assert.Contains("unbekanntenDateityp", Pdf.GetPage(1).Text.Replace(" ", ""))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UnlicensedConvertConvertsNothingAndLogsWhy()
        Using Data As New TestMandate()
            Setup(Data)
            ' The content is never converted, because no licence is valid.
            Dim Input As String = Put(Data, "ED00001", "x")
            ' With IsToIgnore set, the licence check fails for Session.Convert.
            Data.Converter.Licencer.IsToIgnore = True

            ' Unlike the mapper tests, this goes through Session.Convert, which runs the licence
            ' check.
            Assert.Equal(0, Data.Session.Convert().FilesMapped)

            Assert.True(File.Exists(Input))
            Assert.StartsWith("Ohne gültige Lizenz können keine Dateien konvertiert werden.", LogText(Data))
        End Using
    End Sub

End Class
