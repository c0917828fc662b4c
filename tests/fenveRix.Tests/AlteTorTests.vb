Imports System.IO
Imports alteTor
Imports alteTor.alteTor
Imports alteTor.PDFTable

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own temporary folder and
''' alteTor, and Dispose removes both afterwards.
''' </summary>
Public Class AlteTorTests
    Implements IDisposable

    ''' <summary>
    ''' Format "N" gives the GUID as 32 hex digits without hyphens, so each instance gets a folder
    ''' name of its own.
    ''' </summary>
    Private ReadOnly _Dir As String = Path.Combine(Path.GetTempPath(), "alteTor" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _Tor As New alteTor.alteTor()

    Public Sub New()
        Directory.CreateDirectory(_Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Tor.Dispose()
        Directory.Delete(_Dir, True)
    End Sub

    ' Monospace layout: each column starts at a fixed character position.
    Private Function CreatePdf(Name As String, ParamArray Lines As String()) As String
        Dim FileName = Path.Combine(_Dir, Name)
        ' Lines are joined with CR LF, so each argument becomes one text line of the PDF, and the
        ' tests read these lines back by index.
        _Tor.CreatePDFFromString(String.Join(vbCrLf, Lines), FileName)
        Return FileName
    End Function

    Private Function CreateLongPdf() As PDF
        Dim Lines = Enumerable.Range(1, 150).Select(Function(i) $"Zeile {i} Prüfung äöüß").ToList
        ' The heading of eight "Protokoll " words is too wide for one line, and the umlauts and ß
        ' check that text comes back unchanged.
        Lines.Insert(0, String.Concat(Enumerable.Repeat("Protokoll ", 8)))
        Return _Tor.AddPDF(CreatePdf("log.pdf", Lines.ToArray), "")
    End Function

    Private Function CreateTablePdf() As PDF
        Return _Tor.AddPDF(CreatePdf("table.pdf", "Rechnung 4711", "Pos  Artikel  Menge", "1    Äpfel    10", "2    Kirschsaft 20", "Ende"), "")
    End Function

    <Fact>
    Public Sub CreatePDFFromStringSpreadsALongTextOverPages()
        Dim Pdf = CreateLongPdf()
        Assert.Equal(3, Pdf.Pages.Count)
        Assert.Equal(7, Pdf.Pages(0).Lines(0).Items.Count)
        Assert.Equal("Protokoll", Pdf.Pages(0).Lines(1).ToString)
        Assert.Equal("Zeile 1 Prüfung äöüß", Pdf.Pages(0).Lines(2).ToString)
        Assert.Equal("Zeile 150 Prüfung äöüß", Pdf.Pages(2).Lines.Last.ToString)
        ' The 150 numbered lines plus the two heading lines give 152 lines over the three pages.
        Assert.Equal(152, Pdf.Pages.Sum(Function(p) p.Lines.Count))
        Assert.Contains("Version: 1.", Pdf.PDFTypeInfo)
    End Sub

    <Fact>
    Public Sub ReadGivesLinesAndItemsThatSearchesFind()
        Dim Pdf = CreateTablePdf()
        Dim Lines = Pdf.Pages(0).Lines
        Assert.Equal(5, Lines.Count)
        Assert.Equal({"Pos", "Artikel", "Menge"}, Lines(1).Items.Select(Function(i) i.Text))
        ' All header items share their line's Top, and Top grows down the page; the 30-point check
        ' shows the columns are set apart by real horizontal distance.
        Assert.True(Lines(1).Items.All(Function(i) i.Top = Lines(1).Top))
        Assert.True(Lines(2).Top > Lines(1).Top AndAlso Lines(1).Items(1).Left > Lines(1).Items(0).Left + 30)

        Dim Artikel = Pdf.SearchFirstWordItem("artikel", True, SearchDirection.Forward)
        ' The Boolean turns on case-insensitive matching: "artikel" finds the very header item,
        ' and with False it finds nothing.
        Assert.Same(Lines(1).Items(1), Artikel)
        Assert.Null(Pdf.SearchFirstWordItem("artikel", False, SearchDirection.Forward))
        ' SearchContainingItems matches part of a word, so "SAFT" finds "Kirschsaft" and no other
        ' item.
        Assert.Equal("Kirschsaft", Pdf.SearchContainingItems("SAFT", True, SearchDirection.Forward).Single.Text)
        Assert.Equal({"Artikel", "Menge"}, Pdf.GetNextPDFLineItemsRight("Pos").Select(Function(i) i.Text))
        ' "Äpfel" (5 characters) lies inside the 7 characters of "Artikel", while "Kirschsaft"
        ' (10) reaches past them, which is the item FullOverlay drops.
        Assert.Equal({"Äpfel", "Kirschsaft"}, Pdf.GetNextPDFLineItemsBelow("Artikel").Select(Function(i) i.Text))
        Assert.Equal({"Äpfel"}, Pdf.GetNextPDFLineItemsBelow("Artikel", GetNextPDFLineItemsBelowSearchOption.FullOverlay, True, -1, SearchDirection.Forward).Select(Function(i) i.Text))
        ' StartsInRange keeps "Kirschsaft" because it begins in the header's column; with 2
        ' instead of -1 the result narrows to that item alone.
        Assert.Equal({"Kirschsaft"}, Pdf.GetNextPDFLineItemsBelow("Artikel", GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, 2, SearchDirection.Forward).Select(Function(i) i.Text))
        ' An absent anchor word throws instead of giving an empty list.
        Assert.Throws(Of PDFWordNotFoundException)(Function() Pdf.GetNextPDFLineItemsRight("Fehlt"))
    End Sub

    <Fact>
    Public Sub GetTableGivesRowsAndCellsBetweenHeaderAndFooter()
        Dim Pdf = CreateTablePdf()
        Dim Header = Pdf.Pages(0).Lines(1).Items
        Dim Columns As New List(Of TableColumnDescription)
        For c = 0 To 2
            ' Each column runs from one point left of its header to one point left of the next
            ' header, and the last one ends at 500.
            Dim Right = If(c < 2, Header(c + 1).Left - 1, 500D)
            Columns.Add(New TableColumnDescription(Header(c).Text, Header(c).Left - 1, Right, TableColumnDescription.ColumnValueRequirements.StartsInColumn))
        Next
        ' Builds a termination sequence of one line; the False here is the flag that the two-line
        ' footer below sets to True.
        Dim Sequence = Function(Words As String(), Mode As TableSequenceLine.TableTerminationSequenceSearchMode) New List(Of TableTerminationSequence) From {
            New TableTerminationSequence(New List(Of TableSequenceLine) From {New TableSequenceLine(Words.ToList, Mode)}, False)}
        ' The start line must hold all three header words (Complete), while any line with "Ende"
        ' in it (Part) ends the table.
        Dim Description As New TableDescription("Posten", Sequence({"Pos", "Artikel", "Menge"}, TableSequenceLine.TableTerminationSequenceSearchMode.Complete),
                                                Sequence({"Ende"}, TableSequenceLine.TableTerminationSequenceSearchMode.Part), Columns)
        Dim Grid = Pdf.GetTable(Description).ToArray()
        ' The header line becomes the grid's first row, and the "Ende" line is left out.
        Assert.Equal(New String(,) {{"Pos", "Artikel", "Menge"}, {"1", "Äpfel", "10"}, {"2", "Kirschsaft", "20"}}, Grid)

        ' A footer of two lines whose upper line is the page's first line; the table ends with it.
        Dim Footer As New TableTerminationSequence(New List(Of TableSequenceLine) From {
            New TableSequenceLine({"Ende"}.ToList, TableSequenceLine.TableTerminationSequenceSearchMode.Part),
            New TableSequenceLine({"Summe"}.ToList, TableSequenceLine.TableTerminationSequenceSearchMode.Part)}, True)
        Dim Sum = _Tor.AddPDF(CreatePdf("sum.pdf", "Summe 30", "Ende"), "").GetTable(New TableDescription("Summe", Nothing, New List(Of TableTerminationSequence) From {Footer}, Columns))
        ' sum.pdf has no header line, so the first row comes from the column descriptions' names;
        ' the Menge cell of "Summe 30" is Nothing because no word falls in that column.
        Assert.Equal(New String(,) {{"Pos", "Artikel", "Menge"}, {"Summe", "30", Nothing}}, Sum.ToArray())
    End Sub

    <Fact>
    Public Sub SearchesOfAPageFindItsOwnWordsAfterABlankPage()
        Dim FileName = CreatePdf("blank.pdf", "Anzahl: 3")
        Using Doc = PdfSharp.Pdf.IO.PdfReader.Open(FileName, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Modify)
            ' Inserts an empty page before the text page and saves over the same file.
            Doc.Pages.Insert(0)
            Doc.Save(FileName)
        End Using
        Dim Pdf = _Tor.AddPDF(FileName, "")
        ' Pages lists only the text page, yet PageNo keeps its place 2 in the document.
        Assert.Equal(2, Pdf.Pages.Single.PageNo)
        Assert.Equal("Anzahl:", Pdf.Pages(0).SearchFirstWordItem("Anzahl:", True, SearchDirection.Forward).Text)
        ' Page-level and line-level searches find the page's own words although it is the
        ' document's second page.
        Assert.Equal("3", Pdf.Pages(0).Lines(0).GetNextPDFLineItemsRight("Anzahl:").Single.Text)
    End Sub

    <Fact>
    Public Sub SplitPdfAndSaveWithPassword()
        Dim Pdf = CreateLongPdf()
        For i = 0 To 2
            Dim Part = Path.Combine(_Dir, $"part{i}.pdf")
            ' From and to are zero-based indices matching Pdf.Pages, so each part holds one page
            ' whose first line equals the source page's.
            Pdf.SplitPdf(Part, i, i)
            Dim PartPdf = _Tor.AddPDF(Part, "")
            Assert.Equal(1, PartPdf.Pages.Count)
            Assert.Equal(Pdf.Pages(i).Lines(0).ToString, PartPdf.Pages(0).Lines(0).ToString)
        Next
        ' Index 3 is past the last page (2), so the split throws.
        Assert.Throws(Of PDFException)(Sub() Pdf.SplitPdf(Path.Combine(_Dir, "x.pdf"), 2, 3))

        Dim Secret = Path.Combine(_Dir, "secret.pdf")
        Pdf.SaveWithPassword(Secret, "geheim")
        ' Opening without a password or with a wrong one throws; only "geheim" opens all three
        ' pages.
        Assert.Throws(Of PDFException)(Function() _Tor.AddPDF(Secret, ""))
        Assert.Throws(Of PDFException)(Function() _Tor.AddPDF(Secret, "falsch"))
        Assert.Equal(3, _Tor.AddPDF(Secret, "geheim").Pages.Count)
    End Sub

    <Fact>
    Public Sub EmptyOrBrokenFilesEndInPDFException()
        Dim Empty = Path.Combine(_Dir, "empty.pdf")
        File.WriteAllBytes(Empty, New Byte() {})
        Dim Broken = Path.Combine(_Dir, "broken.pdf")
        File.WriteAllText(Broken, "%PDF-1.4 kein PDF")
        ' Both an empty file and a file with only a PDF header line end in PDFException.
        Assert.Throws(Of PDFException)(Function() _Tor.AddPDF(Empty, ""))
        Assert.Throws(Of PDFException)(Function() _Tor.AddPDF(Broken, ""))
        ' Failed reads add nothing to PDFs.
        Assert.Empty(_Tor.PDFs)
        ' A PDF that was never read also throws PDFException on SplitPdf.
        Assert.Throws(Of PDFException)(Sub() Call New PDF().SplitPdf(Broken, 0, 0))
    End Sub

End Class
