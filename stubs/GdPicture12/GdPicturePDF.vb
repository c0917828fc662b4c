' Stand-in for GdPicture12.GdPicturePDF (commercial SDK, not served): reads with PdfPig, writes with PDFsharp.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf.IO
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Exceptions
Imports UglyToad.PdfPig.Writer

Public Class GdPicturePDF
    Implements IDisposable
    Private _File As String = ""
    Private _Password As String = ""
    Private _Encrypted As Boolean
    Private _Doc As PdfDocument
    Private _Page As Content.Page
    Private _Builder As PdfDocumentBuilder
    Private _Out As PdfSharp.Pdf.PdfDocument
    Private _Stat As GdPictureStatus = GdPictureStatus.OK

    ' Runs one call and keeps its status for GetStat.
    Private Function Run(Work As Action) As GdPictureStatus
        Try
            Work()
            _Stat = GdPictureStatus.OK
        Catch ex As Exception
            _Stat = GdPictureStatus.GenericError
        End Try
        Return _Stat
    End Function

    Public Function LoadFromFile(FilePath As String, LoadInMemory As Boolean) As GdPictureStatus
        CloseDocument()
        _File = FilePath
        _Encrypted = False
        Return Run(Sub()
                       Try
                           _Doc = PdfDocument.Open(File.ReadAllBytes(FilePath), New ParsingOptions With {.Password = _Password})
                           _Encrypted = _Doc.IsEncrypted
                       Catch ex As PdfDocumentEncryptedException
                           _Encrypted = True
                           Throw
                       End Try
                   End Sub)
    End Function

    Public ReadOnly Property IsEncrypted As Boolean
        Get
            Return _Encrypted
        End Get
    End Property

    Public Function SetPassword(Password As String) As GdPictureStatus
        ' The password takes effect here only at the next LoadFromFile, where GdPicture applies it
        ' to the document already loaded.
        _Password = Password
        Return Run(Sub() Return)
    End Function

    Public Function GetStat() As GdPictureStatus
        Return _Stat
    End Function

    Public Function GetPageCount() As Integer
        Dim Count As Integer
        Run(Sub() Count = _Doc.NumberOfPages)
        Return Count
    End Function

    Public Function SelectPage(PageNo As Integer) As GdPictureStatus
        Return Run(Sub() _Page = _Doc.GetPage(PageNo))
    End Function

    Public Function GetPageRotation() As Integer
        Dim Rotation As Integer
        Run(Sub() Rotation = _Page.Rotation.Value)
        Return Rotation
    End Function

    ''' <summary>
    ''' One word a record (records joined by CRLF), 13 fields: corners x1 y1 .. x4 y4 clockwise from top left
    ''' in points, origin top left; text, font name, font size, text mode, text size.
    ''' </summary>
    Public Function GetPageTextWithCoords(FieldSeparator As String) As String
        Dim Records As New List(Of String)
        Run(Sub()
                For Each Word In _Page.GetWords()
                    ' Loose glyph boxes come from the font's ascent and descent, so a font gives one height.
                    Dim Boxes = Word.Letters.Select(Function(L) L.GlyphRectangleLoose).ToList
                    Dim X1 = N(Boxes.Min(Function(B) B.Left)), X2 = N(Boxes.Max(Function(B) B.Right))
                    Dim Y1 = N(_Page.Height - Boxes.Max(Function(B) B.Top)), Y2 = N(_Page.Height - Boxes.Min(Function(B) B.Bottom))
                    Dim First = Word.Letters(0)
                    Records.Add(String.Join(FieldSeparator, X1, Y1, X2, Y1, X2, Y2, X1, Y2, Word.Text, Word.FontName,
                                            N(First.PointSize), CInt(First.RenderingMode), N(First.FontSize)))
                Next
            End Sub)
        Return String.Join(vbCrLf, Records)
    End Function

    Private Shared Function N(Value As Double) As String
        Return Value.ToString("0.###", CultureInfo.CurrentCulture)
    End Function

    ' Read from the XMP entries pdfaid:part and pdfaid:conformance.
    Public Function GetPDFAConformance() As PdfConformance
        Dim Result As PdfConformance = PdfConformance.PDF
        Run(Sub()
                Dim Xmp As Content.XmpMetadata = Nothing
                If _Doc.TryGetXmpMetadata(Xmp) Then
                    Dim Xml = Xmp.GetXDocument().ToString()
                    Dim Part = Regex.Match(Xml, "pdfaid:part[^\d]{1,3}(\d)")
                    Dim Level = Regex.Match(Xml, "pdfaid:conformance[^\w]{1,3}([ABUabu])")
                    If Part.Success AndAlso Level.Success Then
                        [Enum].TryParse("PDF_A_" & Part.Groups(1).Value & Level.Groups(1).Value.ToLower, Result)
                    End If
                End If
            End Sub)
        Return Result
    End Function

    Public Function GetVersion() As String
        Dim Version As String = ""
        Run(Sub() Version = _Doc.Version.ToString(CultureInfo.InvariantCulture))
        Return Version
    End Function

    Public Function NewPDF() As GdPictureStatus
        CloseDocument()
        Return Run(Sub() _Builder = New PdfDocumentBuilder)
    End Function

    Public Function ClonePage(FromPDF As GdPicturePDF, PageNo As Integer) As GdPictureStatus
        Return Run(Sub() _Builder.AddPage(FromPDF._Doc, PageNo))
    End Function

    ''' <summary>
    ''' Writes Text in one font over as many pages as it needs, wrapped at spaces within the margins.
    ''' </summary>
    Public Function CreateFromText(Conformance As PdfConformance, PageWidth As Single, PageHeight As Single,
                                   MarginLeft As Single, MarginTop As Single, MarginRight As Single, MarginBottom As Single,
                                   Alignment As TextAlignment, Text As String, FontSize As Single, FontName As String,
                                   Bold As Boolean, Italic As Boolean, EmbedFont As Boolean, UseFontBox As Boolean) As GdPictureStatus
        CloseDocument()
        Return Run(Sub()
                       ' Conformance, Alignment, Bold, Italic, EmbedFont and UseFontBox are
                       ' ignored here, and every font name is drawn in one monospace face.
                       ' GdPicture applies them to the PDF it creates.
                       If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New MonoFontResolver
                       _Out = New PdfSharp.Pdf.PdfDocument
                       Dim Font As New XFont(FontName, FontSize)
                       Dim LineHeight = Font.GetHeight()
                       Dim Lines As List(Of String) = Nothing
                       Dim Pos As Integer = 0
                       Do
                           Dim Page = _Out.AddPage()
                           Page.Width = XUnit.FromPoint(PageWidth)
                           Page.Height = XUnit.FromPoint(PageHeight)
                           Using G = XGraphics.FromPdfPage(Page)
                               If Lines Is Nothing Then Lines = Wrap(Text, CInt(Math.Floor((PageWidth - MarginLeft - MarginRight) / G.MeasureString("M", Font).Width)))
                               Dim Y As Double = MarginTop
                               Do While Pos < Lines.Count AndAlso Y + LineHeight <= PageHeight - MarginBottom
                                   G.DrawString(Lines(Pos), Font, XBrushes.Black, MarginLeft, Y, XStringFormats.TopLeft)
                                   Pos += 1
                                   Y += LineHeight
                               Loop
                           End Using
                       Loop While Pos < Lines.Count
                   End Sub)
    End Function

    Private Shared Function Wrap(Text As String, Columns As Integer) As List(Of String)
        Dim Lines As New List(Of String)
        For Each Line In Text.Replace(vbCrLf, vbLf).Replace(vbTab, "    ").Split(ChrW(10))
            Do While Line.Length > Columns
                Dim Cut = Line.LastIndexOf(" "c, Columns)
                If Cut <= 0 Then Cut = Columns
                Lines.Add(Line.Substring(0, Cut))
                Line = Line.Substring(Cut).TrimStart(" "c)
            Loop
            Lines.Add(Line)
        Next
        Return Lines
    End Function

    Public Function SaveToFile(FilePath As String, Optional Incremental As Boolean = False) As GdPictureStatus
        Return Run(Sub()
                       ' Incremental is ignored here and the whole document is always written
                       ' anew, where GdPicture appends the changes to the existing file.
                       If _Builder IsNot Nothing Then
                           File.WriteAllBytes(FilePath, _Builder.Build())
                       Else
                           _Out.Save(FilePath)
                       End If
                   End Sub)
    End Function

    ' Saves the loaded file encrypted (AES 128 bit) with the given passwords and permissions.
    Public Function SaveToFile(FilePath As String, Encryption As PdfEncryption, UserPassword As String, OwnerPassword As String,
                               CanPrint As Boolean, CanModify As Boolean, CanCopy As Boolean, CanAddNotes As Boolean,
                               CanFillFields As Boolean, CanCopyAccess As Boolean, CanAssemble As Boolean, CanPrintFull As Boolean) As GdPictureStatus
        Return Run(Sub()
                       ' The encrypted copy is made by reading the last loaded file from disk
                       ' again, not from a document built here. Encryption is ignored and the
                       ' result is always AES 128 bit. CanCopy and CanCopyAccess set one shared
                       ' permission, where GdPicture keeps them apart.
                       Using Doc = PdfReader.Open(_File, _Password, PdfDocumentOpenMode.Modify)
                           Doc.SecurityHandler.SetEncryptionToV4UsingAES(True)
                           With Doc.SecuritySettings
                               .UserPassword = UserPassword
                               .OwnerPassword = OwnerPassword
                               .PermitPrint = CanPrint
                               .PermitModifyDocument = CanModify
                               .PermitExtractContent = CanCopy OrElse CanCopyAccess
                               .PermitAnnotations = CanAddNotes
                               .PermitFormsFill = CanFillFields
                               .PermitAssembleDocument = CanAssemble
                               .PermitFullQualityPrint = CanPrintFull
                           End With
                           Doc.Save(FilePath)
                       End Using
                   End Sub)
    End Function

    Public Function CloseDocument() As GdPictureStatus
        _Doc?.Dispose()
        _Out?.Dispose()
        _Doc = Nothing
        _Out = Nothing
        _Builder = Nothing
        _Page = Nothing
        Return Run(Sub() Return)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDocument()
    End Sub

    ' Every font family is drawn with DejaVu Sans Mono (monospace, with German umlauts).
    Private Class MonoFontResolver
        Implements IFontResolver
        Public Function ResolveTypeface(FamilyName As String, IsBold As Boolean, IsItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo("DejaVuSansMono")
        End Function
        Public Function GetFont(FaceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes("/usr/share/fonts/truetype/dejavu/DejaVuSansMono.ttf")
        End Function
    End Class
End Class
