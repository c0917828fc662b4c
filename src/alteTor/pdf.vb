' Reads a PDF through GdPicture into a list of PDFPage objects holding text items with position,
' size and font data, then serves searches, table extraction, page splitting and
' password-protected saving over that result. Read has to run first. It fills Pages, HasText and
' PDFTypeInfo, and it stores the file name and password that SplitPdf and SaveWithPassword later
' use to reopen the source file from disk. OpenPdf is the single place where a GdPicture document
' is loaded and checked, and every caller owns and disposes the document it returns. The search
' and table methods only forward to ItemSearchCore and PDFTable.TableExtractor, passing this
' instance so they work on the pages that Read produced.
Imports GdPicture12

Imports System.IO

Public Class PDF
    Implements IDisposable
    ''' <summary>
    ''' Set only after every page has been read without an exception. SplitPdf and SaveWithPassword
    ''' test it for emptiness to refuse work until a Read has succeeded.
    ''' </summary>
    Private _CurrentPDFFileName As String = ""
    Public ReadOnly Property PDFFileName As String
        Get
            Return _CurrentPDFFileName
        End Get
    End Property
    ''' <summary>
    ''' Raised once per page, with the 1-based page number, before that page is selected. A handler
    ''' can use it for progress display.
    ''' </summary>
    Public Event ReadingPage(ByVal PageNo As Integer)
    ''' <summary>
    ''' Created on the first Read and reused afterwards. Later Reads dispose and clear the pages in
    ''' place, so a reference obtained from Pages sees the new content.
    ''' </summary>
    Private _Pages As List(Of PDFPage)
    Public ReadOnly Property Pages As List(Of PDFPage)
        Get
            Return _Pages
        End Get
    End Property

    ''' <summary>
    ''' Built in the constructor with this instance and never replaced. Every search method
    ''' delegates to it.
    ''' </summary>
    Private _ItemSearchCore As ItemSearchCore = Nothing
    ''' <summary>
    ''' Kept from the last Read so that SplitPdf and SaveWithPassword can reopen an encrypted source
    ''' file.
    ''' </summary>
    Private _Password As String = ""

    'Property to hold combined GDPicturePDF and PDF A Type
    Private _PDFTypeInfo As String = ""
    ''' <summary>
    ''' Becomes True as soon as any page receives at least one non-empty text item.
    ''' </summary>
    Private _HasText As Boolean = False
    Public ReadOnly Property HasText As Boolean
        Get
            Return _HasText
        End Get
    End Property
    Public Property PDFTypeInfo As String
        Get
            Return _PDFTypeInfo
        End Get
        Private Set(value As String)
            _PDFTypeInfo = value
        End Set
    End Property
    ''' <summary>
    ''' The search helper is created here rather than in Read, so the search methods can be called
    ''' before any document is read.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _ItemSearchCore = New ItemSearchCore(Me)
    End Sub
    ''' <summary>
    ''' Fills Pages from the PDF text layer. Each page's text comes back as newline-separated
    ''' records of tab-separated fields, which are sorted, filtered and converted into items on a
    ''' PDFPage. Any failure closes the document and rethrows. Pages read before the failure stay in
    ''' Pages, and PDFFileName stays empty.
    ''' </summary>
    Public Sub Read(ByVal PDFFileName As String, ByVal LineTopTolerance As Decimal, ByVal TextItemsToExclude As List(Of String), ByVal Password As String)
        Dim Document As GdPicturePDF = Nothing
        Dim Status As GdPictureStatus
        ' Clears the previous state first, so a failed Read leaves no stale file name for SplitPdf
        ' or SaveWithPassword.
        _CurrentPDFFileName = ""
        _Password = Password
        _HasText = False
        ' Pages from an earlier Read are disposed before the list is cleared, because PDFPage
        ' implements IDisposable.
        If _Pages IsNot Nothing Then
            _Pages.ForEach(Sub(Page) Page.Dispose())
            _Pages.Clear()
        Else
            _Pages = New List(Of PDFPage)
        End If
        Try

            'Das GDPicture-Dokument öffnen
            Document = OpenPdf(PDFFileName, _Password)
            'Die PDFAVersion und die Version bestimmen und als Eigenschaft speichern
            SetPDFTypeInfoProperty(Document)

            'Seitenanzahl ermitteln
            Dim PageCount As Integer = Document.GetPageCount
            Dim currentPage As PDFPage = Nothing
            Dim PDFTextWithCoordinates As String
            If PageCount > 0 Then
                ' The page text is requested with the tab as field separator, and records are
                ' split on vbNewLine. The comparer must be given the same field separator.
                Dim RecordSep As String = vbNewLine
                Dim FieldSep As String = vbTab
                'Textextraktion
                For i As Integer = 1 To PageCount
                    RaiseEvent ReadingPage(i)
                    ' GdPicture pages are numbered from 1, matching the loop bounds and the page
                    ' number handed to PDFPage.
                    Status = Document.SelectPage(i)
                    If Status <> GdPictureStatus.OK Then
                        Throw New ApplicationException("Textextraktion Seite " & i.ToString & " fehlgeschlagen. Seite konnte nicht ausgewählt werden. Fehlercode: " & GetPDFStatusName(Status))
                    End If
                    'Das Maß das jetzt in den Folgenden Koordinaten kommt, ist Punkt, nicht Millimeter!
                    PDFTextWithCoordinates = Document.GetPageTextWithCoords(FieldSep)

                    ' A page whose text is empty or only whitespace gets no PDFPage at all.
                    ' Because of that, Pages can hold fewer entries than the document has pages.
                    If PDFTextWithCoordinates.Trim.Length > 0 Then
                        Dim Items As String() = PDFTextWithCoordinates.Split(New String() {RecordSep}, StringSplitOptions.None)
                        ' GetStat reports the status of the preceding GetPageTextWithCoords call.
                        ' A failed extraction is treated as an error rather than as an empty page.
                        Status = Document.GetStat
                        If Status <> GdPictureStatus.OK Then
                            Throw New ApplicationException("Textextraktion Seite " & i.ToString & " fehlgeschlagen. Fehlercode " & GetPDFStatusName(Status))
                        End If
                        If Items IsNot Nothing AndAlso Items.Length > 0 Then

                            ' Only rotations 0 and 90 get past the check below. 180 and 270 raise
                            ' UntestedPageRotationException and end the whole read.
                            Dim PageRotation = Document.GetPageRotation

                            'Bestimmte Drehungen unterstützen wir (noch) nicht:
                            If PageRotation = 180 OrElse PageRotation = 270 Then
                                Throw New UntestedPageRotationException("Im Dokument: " & PDFFileName & " wurde eine Drehung um " & PageRotation.ToString & "° festgestellt" & vbNewLine & "Bitte setzen Sie sich mit der ixnovia-Kundenbetreuung in Verbindung.")
                            End If

                            'Einträge nach Zeile und Spalte aufsteigend sortieren
                            Array.Sort(Items, New PDFTextWithCoordinatesComparer_0(FieldSep))

                            ' The page object is added before its items are parsed. A page whose
                            ' records are all rejected therefore remains in Pages with no items.
                            currentPage = New PDFPage(i, Me)
                            currentPage.Rotation = PageRotation
                            _Pages.Add(currentPage)
                            Dim Fields As String()
                            Dim Text As String
                            ' Sorting happens before the 13-field filter, so every record,
                            ' malformed ones included, passes through the comparer first.
                            For Each record In Items
                                'Die jeweiligen Werte für die Koordinaten, Text und Schrift extrahieren
                                Fields = record.Split(New String() {FieldSep}, StringSplitOptions.None)
                                'Koordinaten bei 0 bis 7, Text bei 8, Schrift bei 9 bis 12
                                If Fields IsNot Nothing AndAlso Fields.Length = 13 Then

                                    ' Fields(8) holds the text. A record without exactly 13 fields
                                    ' is skipped silently.
                                    Text = Fields(8).Trim

                                    ' Whitespace-only text is dropped before exclusions are
                                    ' applied.
                                    If Text.Length > 0 Then
                                        'Überflüssiges abschneiden
                                        If TextItemsToExclude IsNot Nothing AndAlso TextItemsToExclude.Count > 0 Then
                                            ' Each excluded string is removed wherever it appears,
                                            ' in list order. For example, excluding "EUR" turns
                                            ' "12,00 EUR" into "12,00 " and turns "EUR" into an
                                            ' empty string. The empty result is then skipped by
                                            ' the check that follows.
                                            For Each ExcludedText As String In TextItemsToExclude
                                                Text = Text.Replace(ExcludedText, "")
                                            Next
                                        End If

                                        ' The text is checked again because the exclusions may
                                        ' have removed all of it.
                                        If Text.Length > 0 Then
                                            Dim Top, Left, Corner4A, Width, Height As Decimal
                                            Dim Corner2A, Corner2B, Corner3A, Corner3B, Bottom As Decimal
                                            ' Top, Left, Width and Height are reset for every
                                            ' record. Only these four, together with the text and
                                            ' font fields, reach AddItem.
                                            Top = 0
                                            Left = 0
                                            Corner4A = 0
                                            Width = 0
                                            Height = 0

                                            '    '| <--------------> r |
                                            '    '|  x,l  x,t  x,r x,b |
                                            '    '|     o    -    o    |
                                            '    '|x,t <-> x,b = Height|
                                            '    '|  o           -    |
                                            '    '|<------------ w --->|

                                            Select PageRotation
                                                ' At rotation 0 the record is used as it stands:
                                                ' Fields(0) is Left and Fields(1) is Top. Every
                                                ' field is converted from text by implicit Visual
                                                ' Basic conversion, and a non-numeric value throws
                                                ' and ends the read.
                                                Case 0
                                                    Left = Fields(0)
                                                    Top = Fields(1)
                                                    Corner2A = Fields(2)
                                                    Corner2B = Fields(3)
                                                    Corner3A = Fields(4)
                                                    Corner3B = Fields(5)
                                                    Corner4A = Fields(6)
                                                    ' Example for rotation 0: Fields(1) = 100 and
                                                    ' Fields(7) = 112 give Top = 100 and Height = 12.
                                                    ' Fields(4) = 250 and Fields(6) = 200 give Width =
                                                    ' 50.
                                                    Height = CDec(Fields(7)) - Top
                                                    Width = Corner3A - Corner4A
                                                Case 90
                                                    'Links und Rechts an der Y-Achse (unten / oben) spiegeln
                                                    'y-Koordinaten nach unten hin immer negativ
                                                    Left = CDec(Fields(1)) * -1
                                                    Top = Fields(0)
                                                    Corner2A = CDec(Fields(3)) * -1
                                                    Corner2B = Fields(2)
                                                    Corner3A = CDec(Fields(5)) * -1
                                                    Corner3B = Fields(4)
                                                    Corner4A = CDec(Fields(7)) * -1
                                                    Bottom = Fields(6)
                                                    ' Example for rotation 90: Fields(0) = 300 and
                                                    ' Fields(4) = 310 give Top = 300 and Height = 10.
                                                    ' Fields(3) = -50 and Fields(7) = -20 give Width =
                                                    ' 30. Fields(1) = -40 gives Left = 40.
                                                    Width = System.Math.Abs(CDec(Fields(7)) - CDec(Fields(3)))
                                                    Height = System.Math.Abs(CDec(Fields(4)) - CDec(Fields(0)))
                                                ' Mapping at 180°: Left and Top come from the third
                                                ' corner pair, Fields(4) and Fields(5). Width and
                                                ' Height are absolute differences, so they never
                                                ' come out negative.
                                                Case 180
                                                    Left = Fields(4)
                                                    Top = Fields(5)
                                                    Corner2A = Fields(6)
                                                    Corner2B = Fields(7)
                                                    Corner3A = Fields(0)
                                                    Corner3B = Fields(1)
                                                    Corner4A = Fields(2)
                                                    Bottom = Fields(3)
                                                    Width = System.Math.Abs(CDec(Fields(0)) - CDec(Fields(2)))
                                                    Height = System.Math.Abs(CDec(Fields(1)) - CDec(Fields(7)))
                                                ' Mapping at 270°: x and y swap roles. Top, Bottom
                                                ' and the other y-derived values are negated, and
                                                ' Width and Height are again absolute differences.
                                                Case 270
                                                    Left = Fields(1)
                                                    Top = CDec(Fields(0)) * -1
                                                    Corner2A = Fields(3)
                                                    Corner2B = CDec(Fields(2)) * -1
                                                    Corner3A = Fields(5)
                                                    Corner3B = CDec(Fields(4)) * -1
                                                    Corner4A = Fields(7)
                                                    Bottom = CDec(Fields(6)) * -1
                                                    Width = System.Math.Abs(CDec(Fields(3)) - CDec(Fields(1)))
                                                    Height = System.Math.Abs(CDec(Fields(0)) - CDec(Fields(6)))
                                                ' Any rotation outside the four listed values raises
                                                ' UnknownPageRotationException, which the outer
                                                ' Catch passes on to the caller.
                                                Case Else
                                                    Throw New UnknownPageRotationException("Im Dokument: " & PDFFileName & " wurde eine Drehung um " & PageRotation.ToString & "° festgestellt" & vbNewLine & "Diese Rotation ist nicht vorgesehen " & vbNewLine & "Bitte setzen Sie sich mit der ixnovia-Kundenbetreuung in Verbindung.")

                                            End Select
                                            ' Fields(9) to Fields(12) carry the font name followed
                                            ' by three integer values. The font name is passed on
                                            ' without being trimmed.
                                            Dim FontName As String = Fields(9)
                                            ' The three size and mode fields must be numeric text. CType
                                            ' throws otherwise, and that exception ends the whole
                                            ' read, not just this item.
                                            Dim FontSize As Integer = CType(Fields(10), Integer)
                                            Dim TextMode As Integer = CType(Fields(11), Integer)
                                            Dim TextSize As Integer = CType(Fields(12), Integer)


                                            ' LineTopTolerance is passed through unchanged to
                                            ' every item. How items are grouped into lines is
                                            ' decided by PDFPage.
                                            currentPage.AddItem(Text, Top, Left, Width, Height, LineTopTolerance, FontName, FontSize, TextMode, TextSize)
                                            currentPage.SetHasText = True

                                            ' Set per item, so HasText stays False when every page
                                            ' yields only empty or excluded text.
                                            _HasText = True
                                        End If
                                    End If
                                End If
                            Next

                        End If
                    End If
                Next
                ' Reaching this point means every page was read without an exception. Only now
                ' does the file name become visible to SplitPdf and SaveWithPassword.
                _CurrentPDFFileName = PDFFileName
                ' The GdPicture document is released right after extraction. Later operations
                ' reopen the file from disk instead of keeping it loaded.
                Document.CloseDocument()
                Document.Dispose()
                Document = Nothing
            End If

        Catch ex As Exception
            ' The document may still be Nothing if OpenPdf threw, because OpenPdf disposes its own
            ' document on failure.
            If Document IsNot Nothing Then
                Document.CloseDocument()
                Document.Dispose()
                Document = Nothing
            End If
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Loads a file and returns an open document with at least one page, or throws PDFException.
    ''' The caller must close and dispose the returned document.
    ''' </summary>
    Private Function OpenPdf(ByVal PDFFileName As String, ByVal Password As String) As GdPicturePDF
        Dim Document As GdPicturePDF = New GdPicturePDF
        Dim Status As GdPictureStatus = Nothing
        ' The file is loaded once without a password, only so that IsEncrypted can be queried.
        Document.LoadFromFile(PDFFileName, False)
        ' An encrypted file is loaded a second time after the password is set. Without a password,
        ' the document is disposed before the exception is raised.
        If Document.IsEncrypted Then
            If Password = "" Then
                Document.Dispose()
                Throw New PDFException("Das PDF ist verschlüsselt und es wurde kein Passwort angegeben.")
            End If

            Document.SetPassword(Password)
            Document.LoadFromFile(PDFFileName, False)
        End If

        ' Checks the status of the most recent load, which is the second load for encrypted files.
        ' A wrong password therefore surfaces here as a PDFException.
        Status = Document.GetStat
        If Status <> GdPictureStatus.OK Then
            Document.Dispose()
            Throw New PDFException("Einlesen des PDF-Dokuments ist fehlgeschlagen. Fehlercode: " & GetPDFStatusName(Status))
        End If

        ' An empty document is rejected, so every caller can rely on a page count of at least 1.
        If Document.GetPageCount = 0 Then
            Document.Dispose()
            Throw New PDFException("Das Einlesen des PDF-Dokuments ist fehlgeschlagen. Das PDF-Dokument ist leer (Seitenanzahl = 0)")
        End If
        Return Document
    End Function
    ''' <summary>
    ''' Turns a status value into its enum member name for error messages. Enum.GetName returns
    ''' Nothing for a value with no defined name.
    ''' </summary>
    Private Function GetPDFStatusName(ByVal Status As GdPictureStatus) As String
        Return System.Enum.GetName(GetType(GdPictureStatus), Status)

    End Function
    ''' <summary>
    ''' Passes -1 for both page indexes. The overload below forwards explicit indexes instead.
    ''' </summary>
    Public Function GetTable(ByVal TableDescription As PDFTable.TableDescription) As PDFTable.Table
        Dim Extractor = New PDFTable.TableExtractor
        Return Extractor.GetTable(Me, TableDescription, -1, -1)
    End Function
    Public Function GetTable(ByVal TableDescription As PDFTable.TableDescription, ByVal PageIndexFrom As Integer, ByVal PageIndexTo As Integer) As PDFTable.Table
        Dim Extractor = New PDFTable.TableExtractor
        Return Extractor.GetTable(Me, TableDescription, PageIndexFrom, PageIndexTo)
    End Function
    ''' <summary>
    ''' Builds the multi-line text stored in PDFTypeInfo: a PDF/A conformance line, then a version
    ''' line. Every exception is caught and turned into message text, so this method never makes
    ''' Read fail.
    ''' </summary>
    Private Sub SetPDFTypeInfoProperty(ByVal Document As GdPicturePDF)
        Dim InfoText As String = ""
        Try
            ' This first call only sets the status that GetStat checks. The value itself is
            ' fetched again in the Select below.
            Document.GetPDFAConformance()
            'GdPicturePDF.GetPDFAConformance Only works with PDF version 1.4 or lower, for greater versions Acrobat Reader checks PDF/A conformance.
            If Document.GetStat <> GdPictureStatus.OK Then
                InfoText = "Fehler bei der Ermittlung des PDF-A Typs"
            Else
                ' The eight PDF/A levels map to fixed labels. Every other conformance value,
                ' including one meaning "none", goes to Case Else with its enum text.
                Select Case Document.GetPDFAConformance
                    Case PdfConformance.PDF_A_1a
                        InfoText = "PDF A 1a"
                    Case PdfConformance.PDF_A_1b
                        InfoText = "PDF A 1b"
                    Case PdfConformance.PDF_A_2a
                        InfoText = "PDF A 2a"
                    Case PdfConformance.PDF_A_2b
                        InfoText = "PDF A 2b"
                    Case PdfConformance.PDF_A_2u
                        InfoText = "PDF A 2u"
                    Case PdfConformance.PDF_A_3a
                        InfoText = "PDF A 3a"
                    Case PdfConformance.PDF_A_3b
                        InfoText = "PDF A 3b"
                    Case PdfConformance.PDF_A_3u
                        InfoText = "PDF A 3u"
                    Case Else
                        InfoText = "PDF ist kein PDF A (" & Document.GetPDFAConformance.ToString & ")"
                End Select

                InfoText = "PDF-A Konformität: " & InfoText
            End If

            'Version
            Dim VersionInfo = "Version: " & Document.GetVersion
            ' The status is checked after GetVersion has already been concatenated. On failure the
            ' whole line is replaced by a fixed message.
            If Document.GetStat <> GdPictureStatus.OK Then VersionInfo = "Version: Die Version konnte nicht ermittelt werden:"
            InfoText = InfoText & vbNewLine & VersionInfo
        Catch ex As Exception
            ' An exception replaces any partial text built so far, including a conformance line
            ' already determined.
            InfoText = "Fehler bei der Ermittlung des PDF-A Typs bzw. der Version!" & vbNewLine & "Details: " & ex.Message
        End Try

        ' The stored text is always overwritten, even with an error message, so PDFTypeInfo never
        ' keeps a value from an earlier Read.
        _PDFTypeInfo = InfoText


    End Sub
    ''' <summary>
    ''' Forwards to the search core with -1 for both page-range arguments.
    ''' </summary>
    Public Function SearchFirstWordItem(ByVal FirstWord As String, ByVal SearchSmooth As Boolean, ByVal SearchDirection As SearchDirection) As PDFLineItem
        Return _ItemSearchCore.SearchFirstWordItem(FirstWord, SearchSmooth, -1, -1, SearchDirection)
    End Function
    ''' <summary>
    ''' Like SearchFirstWordItem, but returns every matching item instead of only the first.
    ''' </summary>
    Public Function SearchContainingItems(ByVal ContainingString As String, ByVal SearchSmooth As Boolean, ByVal SearchDirection As SearchDirection) As List(Of PDFLineItem)
        Return _ItemSearchCore.SearchContainingItems(ContainingString, SearchSmooth, -1, -1, SearchDirection)
    End Function
    ''' <summary>
    ''' Eine Liste von PDFZeilenTeilen ermitteln, beginnend unterhalb eines als FirstWord angegebenen PDFZeilenteils
    ''' </summary>
    ''' <param name="FirstWord">Text des PDFZeilenteils, unter welchem die zurückzugebende Liste starten soll.</param>
    ''' <returns>Gefundene PDFZeilenteile</returns>
    ''' <remarks></remarks>
    Public Function GetNextPDFLineItemsBelow(ByVal FirstWord As String, ByVal SearchDirection As SearchDirection) As List(Of PDFLineItem)
        ' Defaults used by this overload: StartsInRange, smoothing on, and -1 for both page index
        ' and line offset.
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, -1, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsBelow(ByVal FirstWord As String) As List(Of PDFLineItem)
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, -1, -1, SearchDirection.Forward)
    End Function
    Public Function GetNextPDFLineItemsBelow(ByVal FirstWord As String, ByVal SearchOptions As GetNextPDFLineItemsBelowSearchOption, ByVal SearchSmooth As Boolean, ByVal SearchLineBelowFirstWord As Integer, ByVal SearchDirection As SearchDirection) As List(Of PDFLineItem)
        ' The -1 goes into the fourth argument, and the caller's SearchLineBelowFirstWord goes
        ' into the fifth.
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(FirstWord, SearchOptions, SearchSmooth, -1, SearchLineBelowFirstWord, SearchDirection)
    End Function

    ''' <summary>
    ''' Eine Liste von PDFZeilenTeilen ermitteln, beginnend unterhalb eines als FirstWord angegebenen PDFZeilenteils
    ''' </summary>
    ''' <param name="FirstWord">Text des PDFZeilenteils, unter welchem die zurückzugebende Liste starten soll.</param>
    ''' <returns>Gefundene PDFZeilenteile</returns>
    ''' <remarks></remarks>
    Public Function GetNextPDFLineItemsBelow(Of T)(ByVal FirstWord As String, ByVal SearchDirection As SearchDirection) As List(Of T)
        ' Generic form of the same call. The conversion of items to T happens inside the search
        ' core.
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(Of T)(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, -1, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsBelow(Of T)(ByVal FirstWord As String) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(Of T)(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, -1, -1, SearchDirection.Forward)
    End Function
    Public Function GetNextPDFLineItemsBelow(Of T)(ByVal FirstWord As String, ByVal SearchOptions As GetNextPDFLineItemsBelowSearchOption, ByVal SearchSmooth As Boolean, ByVal SearchLineBelowFirstWord As Integer, ByVal SearchDirection As SearchDirection) As List(Of T)
        ' Same argument order as the non-generic full overload, with -1 in the fourth position.
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(Of T)(FirstWord, SearchOptions, SearchSmooth, -1, SearchLineBelowFirstWord, SearchDirection)
    End Function

    ''' <summary>
    ''' Eine Liste von PDFZeilenTeilen ermitteln, rechts von einem als FirstWord angegebenen PDFZeilenteil
    ''' </summary>
    ''' <param name="FirstWord">Text des PDFZeilenteils, links von der zurückzugebenden Liste.</param>
    ''' <returns>Gefundene PDFZeilenteile</returns>
    ''' <remarks></remarks>
    Public Function GetNextPDFLineItemsRight(ByVal FirstWord As String, ByVal SearchDirection As SearchDirection) As List(Of PDFLineItem)
        ' Defaults: a top-edge tolerance of 0.1 below and above, smoothing on, and -1 for both
        ' page-range arguments.
        Return _ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, 0.1D, 0.1D, True, -1, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsRight(ByVal FirstWord As String) As List(Of PDFLineItem)
        Return _ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, 0.1D, 0.1D, True, -1, -1, SearchDirection.Forward)
    End Function

    ''' <summary>
    ''' Eine Liste von PDFZeilenTeilen ermitteln, rechts von einem als FirstWord angegebenen PDFZeilenteil
    ''' </summary>
    ''' <param name="FirstWord">Text des PDFZeilenteils, links von der zurückzugebenden Liste.</param>
    ''' <param name="LowerTolerance">Unterer Wert um den die Oberkante des ersten Zeilenteils im zweiten Zeilenteil unterschritten werden darf. (−Wert der Obrkantendifferenz)</param>
    ''' <param name="UpperTolerance">Oberer Wert um den die Oberkante des ersten Zeilenteils im zweiten Zeilenteil überschritten werden darf. (+Wert der Oberkantendifferenz)</param>
    ''' <returns>Gefundene PDFZeilenteile</returns>
    ''' <remarks></remarks>
    Public Function GetNextPDFLineItemsRight(ByVal FirstWord As String, ByVal LowerTolerance As Decimal, ByVal UpperTolerance As Decimal, ByVal SearchSmooth As Boolean, ByVal SearchDirection As SearchDirection) As List(Of PDFLineItem)
        ' The caller supplies the tolerances and the smoothing flag. The page-range arguments stay
        ' at -1.
        Return _ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, LowerTolerance, UpperTolerance, SearchSmooth, -1, -1, SearchDirection)
    End Function

    ''' <summary>
    ''' Eine Liste von PDFZeilenTeilen ermitteln, rechts von einem als FirstWord angegebenen PDFZeilenteil
    ''' </summary>
    ''' <param name="FirstWord">Text des PDFZeilenteils, links von der zurückzugebenden Liste.</param>
    ''' <returns>Gefundene PDFZeilenteile</returns>
    ''' <remarks></remarks>
    Public Function GetNextPDFLineItemsRight(Of T)(ByVal FirstWord As String, ByVal SearchDirection As SearchDirection) As List(Of T)
        ' Generic counterpart, using the same 0.1 tolerances and smoothing default.
        Return _ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, 0.1D, 0.1D, True, -1, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsRight(Of T)(ByVal FirstWord As String) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, 0.1D, 0.1D, True, -1, -1, SearchDirection.Forward)
    End Function

    ''' <summary>
    ''' Eine Liste von PDFZeilenTeilen ermitteln, rechts von einem als FirstWord angegebenen PDFZeilenteil
    ''' </summary>
    ''' <param name="FirstWord">Text des PDFZeilenteils, links von der zurückzugebenden Liste.</param>
    ''' <param name="LowerTolerance">Unterer Wert um den die Oberkante des ersten Zeilenteils im zweiten Zeilenteil unterschritten werden darf. (−Wert der Obrkantendifferenz)</param>
    ''' <param name="UpperTolerance">Oberer Wert um den die Oberkante des ersten Zeilenteils im zweiten Zeilenteil überschritten werden darf. (+Wert der Oberkantendifferenz)</param>
    ''' <param name="SearchSmooth">"Glättung" anwenden</param>
    ''' <param name="SearchDirection">Suchrichtung </param>
    ''' <returns>Gefundene PDFZeilenteile</returns>
    ''' <remarks></remarks>
    Public Function GetNextPDFLineItemsRight(Of T)(ByVal FirstWord As String, ByVal LowerTolerance As Decimal, ByVal UpperTolerance As Decimal, ByVal SearchSmooth As Boolean, ByVal SearchDirection As SearchDirection) As List(Of T)
        ' Generic counterpart with caller-supplied tolerances and smoothing.
        Return _ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, LowerTolerance, UpperTolerance, SearchSmooth, -1, -1, SearchDirection)
    End Function
    ''' <summary>
    ''' PDF-Zerlegung: Die angegebenen Seiten werden ohne Schutz in ein neues Dokument kopiert, um unnötige Passwortabfragen zu vermeiden.
    ''' </summary>
    ''' <param name="newFileName">Vollständiger Pfad zur neuen PDF-Datei</param>
    ''' <param name="fromPage">Index der "Von-Seite" (startet bei 0)</param>
    ''' <param name="toPage">Index der "Bis-Seite" (startet bei 0)</param>
    Public Sub SplitPdf(ByVal newFileName As String, ByVal fromPage As Integer, ByVal toPage As Integer)
        'fehlerbehandlung
        If (String.IsNullOrEmpty(_CurrentPDFFileName)) Then
            Throw New PDFException("Das zu zerlegende PDF wurde noch nicht eingelesen.")
        End If
        ' Checks are done in this order: a Read has succeeded, the target directory exists, the
        ' target has a .pdf extension in any letter case, and the range is in order.
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(newFileName)) Then
            Throw New PDFException("Der Pfad zum Speichern des neuen PDF-Dokuments existiert nicht.")
        End If
        If Not IO.Path.GetExtension(newFileName).ToUpper() = ".PDF" Then
            Throw New PDFException("Das zu erstellende Dokument ist kein PDF-Dokument.")
        End If
        If (fromPage > toPage) Then
            Throw New PDFException("Der Seitenbereich ist ungültig: Seite-Von ist größer als Seite-Bis")
        End If

        'dokument einlesen
        Using Document = OpenPdf(_CurrentPDFFileName, _Password)

            'seitenvalidierung
            Dim pageCount As Integer = Document.GetPageCount()
            ' The source is reopened from disk with the stored password, so the file must still
            ' exist and be unchanged since Read. Page indexes here are 0-based, so toPage must be
            ' at most pageCount - 1.
            If (fromPage > pageCount - 1) Then 'PageCount fängt bei 1 an zu zählen.. Ixnovia-Arbeitsdurchlauf bei 0!
                Throw New PDFException("Der Seitenbereich ist ungültig: Seite-Von ist größer als Gesamtanzahl der Seiten")
            End If
            If (toPage > pageCount - 1) Then 'PageCount fängt bei 1 an zu zählen.. Ixnovia-Arbeitsdurchlauf bei 0!
                Throw New PDFException("Der Seitenbereich ist ungültig: Seite-Bis ist größer als Gesamtanzahl der Seiten")
            End If

            'neues dokument erzeugen
            Using newPDF = New GdPicturePDF()
                ' The target is a fresh, empty document. Cloned pages carry no encryption from the
                ' source.
                If (newPDF.NewPDF() <> GdPictureStatus.OK) Then
                    Throw New PDFException("Fehler beim Erstellen des neuen Dokuments")
                End If

                'seiten einfügen
                For i As Integer = fromPage + 1 To toPage + 1 'PageCount fängt bei 1 an zu zählen.. Ixnovia-Arbeitsdurchlauf bei 0!
                    ' Indexes are shifted to GdPicture's 1-based numbering. For example, fromPage
                    ' = 0 and toPage = 2 on a 5-page file clone source pages 1, 2 and 3. The first
                    ' failing clone throws before anything is saved.
                    If (newPDF.ClonePage(Document, i) <> GdPictureStatus.OK) Then
                        Throw New PDFException($"Fehler beim Kopieren von Seite {i} in das neue Dokument")
                    End If
                Next

                'speichern
                If (newPDF.SaveToFile(newFileName) <> GdPictureStatus.OK) Then
                    ' The file is written only after every page has been cloned. Both documents
                    ' are disposed when their Using blocks end, including when an exception is
                    ' thrown.
                    Throw New PDFException("Fehler beim Speichern des neuen Dokuments")
                End If
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' PDF-Schutz: Das Dokument wird verschlüsselt und mit Passwort gespeichert.
    ''' </summary>
    ''' <param name="NewFileName">Vollständiger Pfad zur neuen PDF-Datei</param>
    ''' <param name="Password">Passwort zum Schutzumfang</param>
    Public Sub SaveWithPassword(ByVal NewFileName As String, ByVal Password As String)
        'fehlerbehandlung 
        If (String.IsNullOrEmpty(_CurrentPDFFileName)) Then
            ' Uses the same Read precondition and target-path checks as SplitPdf.
            Throw New PDFException("Das zu schützende PDF wurde noch nicht eingelesen.")
        End If
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(NewFileName)) Then
            Throw New PDFException("Der Pfad zum Speichern des neuen PDF-Dokuments existiert nicht.")
        End If
        If Not IO.Path.GetExtension(NewFileName).ToUpper = ".PDF" Then
            Throw New PDFException("Das zu erstellende Dokument ist kein PDF-Dokument.")
        End If


        'dokument einlesen
        Using Document = OpenPdf(_CurrentPDFFileName, _Password)

            'speichern
            Dim saveStatus = Document.SaveToFile(NewFileName, PdfEncryption.PdfEncryption128BitAES, Password, Password,
                                                 True, True, True, True, True, True, True, True)
            ' The reopened document is saved with 128-bit AES, the same password given for both
            ' password arguments, and every Boolean flag set to True. The source file itself is
            ' left unchanged.
            If (saveStatus <> GdPictureStatus.OK) Then
                Throw New PDFException("Fehler beim Speichern des neuen Dokuments.")
            End If
        End Using
    End Sub
#Region "IDisposable Support"
    ''' <summary>
    ''' Marks the instance as disposed. It is set at the end of the first Dispose call, whatever the
    ''' disposing argument was.
    ''' </summary>
    Private _DisposedValue As Boolean ' Dient zur Erkennung redundanter Aufrufe.

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' A repeated Dispose call does nothing, because the flag is already set.
        If Not _DisposedValue Then
            If disposing Then
                ' Disposing PDFPage objects is the only cleanup. The list is set to Nothing only
                ' when it held pages, and a later Read will create a new list.
                If _Pages IsNot Nothing AndAlso _Pages.Count > 0 Then
                    For Each Page In _Pages
                        Page.Dispose()
                    Next
                    _Pages.Clear()
                    _Pages = Nothing
                End If
            End If
        End If
        ' Set outside the branches, so one call with disposing = False also blocks later page
        ' cleanup.
        _DisposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(disposing As Boolean) weiter oben ein.
        Dispose(True)
        ' The class declares no finalizer, so this call only follows the standard pattern.
        GC.SuppressFinalize(Me)

    End Sub
#End Region
    ''' <summary>
    ''' Sorts extracted text records by Fields(1) ascending, then by Fields(0) ascending. Read uses
    ''' this comparer for every page regardless of rotation.
    ''' </summary>
    Private Class PDFTextWithCoordinatesComparer_0 : Implements IComparer(Of String)
        Dim _FieldSeparator As String = ""

        ''' <summary>
        ''' Takes the separator that Read used to request the page text. Using a different one would
        ''' leave each record as a single field.
        ''' </summary>
        Friend Sub New(ByVal FieldSeparator As String)
            MyBase.New()
            _FieldSeparator = FieldSeparator
        End Sub
        ''' <summary>
        ''' Compares two line records and arranges them ascending into row and column 
        ''' </summary>
        ''' <param name="FirstValue">First line record</param>
        ''' <param name="SecondValue">Second line record</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Compare(ByVal FirstValue As String, ByVal SecondValue As String) As Integer Implements IComparer(Of String).Compare
            ' Every record compared here needs at least two fields that convert to Decimal.
            ' Otherwise the indexing or CType throws, Array.Sort fails, and the read ends.
            Dim Result As Integer = 0
            Dim first As String() = FirstValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)
            Dim second As String() = SecondValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)

            ' Example: records with Fields(1) = 90 come before those with 100. Among records with
            ' Fields(1) = 100, Fields(0) = 20 comes before 50.
            If CType(first(1), Decimal) > CType(second(1), Decimal) Then
                Result = 1
            End If

            If CType(first(1), Decimal) < CType(second(1), Decimal) Then
                Result = -1
            End If

            ' When both coordinates are equal, Result stays 0 and the order between the two
            ' records is left to Array.Sort.
            If CType(first(1), Decimal) = CType(second(1), Decimal) Then

                If CType(first(0), Decimal) > CType(second(0), Decimal) Then

                    Result = 1
                End If

                If CType(first(0), Decimal) < CType(second(0), Decimal) Then
                    Result = -1

                End If

            End If
            ' Each coordinate is parsed up to three times per comparison. The fields are not
            ' cached between calls.
            Return Result
        End Function
    End Class
    ''' <summary>
    ''' Orders records by Fields(0) ascending, then by Fields(1) descending, which swaps the roles
    ''' of the two coordinates compared with the 0° comparer.
    ''' </summary>
    Private Class PDFTextWithCoordinatesComparer_90 : Implements IComparer(Of String)
        Dim _FieldSeparator As String = ""

        Friend Sub New(ByVal FieldSeparator As String)
            MyBase.New()
            _FieldSeparator = FieldSeparator
        End Sub
        ''' <summary>
        ''' Compares two line records and arranges them into row and column 
        ''' </summary>
        ''' <param name="FirstValue">First line record</param>
        ''' <param name="SecondValue">Second line record</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Compare(ByVal FirstValue As String, ByVal SecondValue As String) As Integer Implements IComparer(Of String).Compare


            ' Uses the same precondition as the 0° comparer: at least two fields that convert to
            ' Decimal in each record.
            Dim Result As Integer = 0
            Dim first As String() = FirstValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)
            Dim second As String() = SecondValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)

            ' Example: Fields(0) = 10 sorts before 20. At equal Fields(0), Fields(1) = 5 sorts
            ' before -5.
            If CType(first(0), Decimal) > CType(second(0), Decimal) Then
                Result = 1
            End If

            If CType(first(0), Decimal) < CType(second(0), Decimal) Then
                Result = -1
            End If

            ' Here a larger Fields(1) ranks first, the reverse of the primary key's direction.
            If CType(first(0), Decimal) = CType(second(0), Decimal) Then

                If CType(first(1), Decimal) < CType(second(1), Decimal) Then

                    Result = 1
                End If

                If CType(first(1), Decimal) > CType(second(1), Decimal) Then
                    Result = -1

                End If

            End If
            Return Result

        End Function
    End Class
    ''' <summary>
    ''' Both keys are reversed relative to the 0° comparer: Fields(1) descending first, then
    ''' Fields(0) descending.
    ''' </summary>
    Private Class PDFTextWithCoordinatesComparer_180 : Implements IComparer(Of String)
        Dim _FieldSeparator As String = ""

        Friend Sub New(ByVal FieldSeparator As String)
            MyBase.New()
            _FieldSeparator = FieldSeparator
        End Sub
        ''' <summary>
        ''' Compares two line records and arranges them into row and column 
        ''' </summary>
        ''' <param name="FirstValue">First line record</param>
        ''' <param name="SecondValue">Second line record</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Compare(ByVal FirstValue As String, ByVal SecondValue As String) As Integer Implements IComparer(Of String).Compare
            'Nur spiegelverkehrt zu 0°
            Dim Result As Integer = 0
            Dim first As String() = FirstValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)
            Dim second As String() = SecondValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)


            ' Example: Fields(1) = 100 sorts before 90. At equal Fields(1), Fields(0) = 50 sorts
            ' before 20.
            If CType(first(1), Decimal) < CType(second(1), Decimal) Then
                Result = 1
            End If

            If CType(first(1), Decimal) > CType(second(1), Decimal) Then
                Result = -1
            End If

            ' Records with identical coordinates return 0, as in the other comparers.
            If CType(first(1), Decimal) = CType(second(1), Decimal) Then

                If CType(first(0), Decimal) < CType(second(0), Decimal) Then

                    Result = 1
                End If

                If CType(first(0), Decimal) > CType(second(0), Decimal) Then
                    Result = -1

                End If

            End If
            Return Result
        End Function
    End Class
    ''' <summary>
    ''' Orders by Fields(0) descending, then by Fields(1) descending, which reverses both keys of
    ''' the 90° comparer.
    ''' </summary>
    Private Class PDFTextWithCoordinatesComparer_270 : Implements IComparer(Of String)
        Dim _FieldSeparator As String = ""

        Friend Sub New(ByVal FieldSeparator As String)
            MyBase.New()
            _FieldSeparator = FieldSeparator
        End Sub
        ''' <summary>
        ''' Compares two line records and arranges them into row and column 
        ''' </summary>
        ''' <param name="FirstValue">First line record</param>
        ''' <param name="SecondValue">Second line record</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Compare(ByVal FirstValue As String, ByVal SecondValue As String) As Integer Implements IComparer(Of String).Compare


            Dim Result As Integer = 0
            Dim first As String() = FirstValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)
            Dim second As String() = SecondValue.Split(New String() {_FieldSeparator}, StringSplitOptions.None)

            ' Example: Fields(0) = 20 sorts before 10. At equal Fields(0), Fields(1) = 5 sorts
            ' before -5.
            If CType(first(0), Decimal) < CType(second(0), Decimal) Then
                Result = 1
            End If

            If CType(first(0), Decimal) > CType(second(0), Decimal) Then
                Result = -1
            End If

            ' Secondary ordering on Fields(1) applies only when Fields(0) is exactly equal as a
            ' Decimal.
            If CType(first(0), Decimal) = CType(second(0), Decimal) Then

                If CType(first(1), Decimal) < CType(second(1), Decimal) Then

                    Result = 1
                End If

                If CType(first(1), Decimal) > CType(second(1), Decimal) Then
                    Result = -1

                End If

            End If
            Return Result

        End Function
    End Class
End Class

