' Reads PDF text into pages, lines and positioned text items, and adds a helper that writes plain
' text to a new PDF. The alteTor object owns a list of PDF objects; AddPDF reads each file with
' the current line tolerance and exclusion list, then keeps it until RemovePDF or Dispose. Each
' PDFLine keeps its PDFLineItem objects sorted by Left, renumbers their Index after every insert,
' and grows its height to the tallest item. Line searches forward to ItemSearchCore together with
' the page's PageIndex and the line's Index, so those indexes must be current when a search runs.
Imports System.Drawing
Imports System.Windows.Forms
Imports GdPicture12

''' <summary>
''' One positioned text fragment on a PDFLine, with a bounding box worked out once in the
''' constructor.
''' </summary>
Public Class PDFLineItem

    ''' <summary>
    ''' Owning line; the item's vertical position comes from it, not from its own arguments.
    ''' </summary>
    Private _PDFLine As PDFLine = Nothing
    Private _Top As Decimal = Nothing
    Private _Left As Decimal = Nothing
    Private _Height As Decimal = Nothing
    Private _Width As Decimal = Nothing
    Private _Text As String = ""
    Private _FontName As String = ""
    Private _FontSize As Integer = Nothing
    Private _TextMode As Integer = Nothing
    Private _Index As Integer = Nothing
    Private _TextSize As Integer = Nothing


    ''' <summary>
    ''' Box edges: UpperBound and LowerBound are fixed after construction because Top and Height are
    ''' read-only, while RightBound follows Width through its setter.
    ''' </summary>
    Private _UpperBound As Decimal = Nothing
    Private _LowerBound As Decimal = Nothing

    Private _LeftBound As Decimal = Nothing
    Private _RightBound As Decimal = Nothing

    ''' <summary>
    ''' Top is copied from PDFLine.Top, so every item on a line shares the same upper edge. For
    ''' example, a line at Top 100 and an item with Left 50, Width 30 and Height 12 get bounds 100
    ''' to 112 vertically and 50 to 80 horizontally.
    ''' </summary>
    Protected Friend Sub New(PDFLine As PDFLine, Text As String, Left As Decimal, Width As Decimal, Height As Decimal, FontName As String, FontSize As Integer, TextMode As Integer, TextSize As Integer)
        Me._PDFLine = PDFLine
        Me._Top = PDFLine.Top
        Me._Left = Left
        Me._Height = Height
        Me._Width = Width
        Me._Text = Text
        Me._TextMode = TextMode
        Me._TextSize = TextSize
        Me._FontName = FontName
        Me._FontSize = FontSize

        Me._UpperBound = Me.Top
        Me._LowerBound = Me.Top + Height
        Me._LeftBound = Me.Left
        Me._RightBound = Me.Left + Width
    End Sub

    Public ReadOnly Property PDFLine As PDFLine
        Get
            Return Me._PDFLine
        End Get
    End Property

    Public ReadOnly Property Top As Decimal
        Get
            Return Me._Top
        End Get
    End Property

    Public ReadOnly Property Left As Decimal
        Get
            Return Me._Left
        End Get
    End Property

    Public ReadOnly Property Height As Decimal
        Get
            Return Me._Height
        End Get
    End Property

    ''' <summary>
    ''' Writing Width also moves RightBound; with Left 50, changing Width from 30 to 40 moves
    ''' RightBound from 80 to 90. LeftBound is not touched here.
    ''' </summary>
    Public Property Width As Decimal
        Get
            Return Me._Width
        End Get
        Set(value As Decimal)
            Me._Width = value
            Me._RightBound = Me._Left + Me.Width
        End Set
    End Property
    Public Property Text As String
        Get
            Return Me._Text
        End Get
        Set(value As String)
            Me._Text = value
        End Set
    End Property


    Public ReadOnly Property FontName As String
        Get
            Return Me._FontName
        End Get
    End Property

    Public ReadOnly Property FontSize As Integer
        Get
            Return Me._FontSize
        End Get
    End Property

    Public ReadOnly Property TextMode As Integer
        Get
            Return Me._TextMode
        End Get
    End Property
    Public ReadOnly Property TextSize As Integer
        Get
            Return Me._TextSize
        End Get
    End Property

    ''' <summary>
    ''' Position within the line's sorted item list; PDFLine.SetIndex overwrites it after each
    ''' insert, so a value set from outside lasts only until the next AddItem or Sort.
    ''' </summary>
    Public Property Index As Integer
        Get
            Return Me._Index
        End Get
        Set(value As Integer)
            Me._Index = value
        End Set
    End Property

    Public ReadOnly Property UpperBound As Decimal
        Get
            Return Me._UpperBound
        End Get
    End Property

    Public ReadOnly Property LowerBound As Decimal
        Get
            Return Me._LowerBound
        End Get
    End Property

    Public ReadOnly Property LeftBound As Decimal
        Get
            Return Me._LeftBound
        End Get
    End Property

    Public ReadOnly Property RightBound As Decimal
        Get
            Return Me._RightBound
        End Get
    End Property


    ''' <summary>
    ''' Returns only the text, so the item shows as its words in lists and debuggers.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me._Text
    End Function


End Class


''' <summary>
''' Entry object that owns the loaded PDFs and lazily created GdPicture helpers, and releases them
''' on Dispose.
''' </summary>
Public Class alteTor
    Implements IDisposable
    ''' <summary>
    ''' Filled only by AddPDF; Dispose disposes every entry and then sets the field to Nothing.
    ''' </summary>
    Private _PDFs As New List(Of PDF)
    Private _PDFViewer As GdViewer = Nothing
    Private _PDFConverter As PDFConverter = Nothing
    Private _PDFPictureImaging As GdPictureImaging = Nothing
    Private _PDFAddOns As PDFAddOns = Nothing
    Private _DisposedValue As Boolean

    ''' <summary>
    ''' Passed to PDF.Read on each AddPDF call, so a later change affects only PDFs read afterwards.
    ''' </summary>
    Private _LineTopTolerance As Decimal
    Private _ExcludedTextItems As List(Of String)


    Public Sub New()
        ' License keys are registered before any GdPicture object is created by this class.
        Dim oLicenseManager As New GdPicture12.LicenseManager()
        oLicenseManager.RegisterKEY("YOUR-GDPICTURE-LICENSE-KEY") 'GdPicture.NET
        oLicenseManager.RegisterKEY("YOUR-GDPICTUREPDF-LICENSE-KEY") 'GdPicturePDF

        ' Default tolerance used by AddPDF when the caller does not change it.
        Me.LineTopTolerance = 5

    End Sub

    Public ReadOnly Property PDFs As List(Of PDF)
        Get
            Return Me._PDFs
        End Get
    End Property


    Public Property LineTopTolerance As Decimal
        Get
            Return Me._LineTopTolerance
        End Get
        Set(value As Decimal)
            Me._LineTopTolerance = value
        End Set
    End Property

    ''' <summary>
    ''' May still be Nothing when AddPDF runs; the list reference is handed straight to PDF.Read.
    ''' </summary>
    Public Property ExcludedTextItems As List(Of String)
        Get
            Return _ExcludedTextItems
        End Get
        Set(value As List(Of String))
            _ExcludedTextItems = value
        End Set
    End Property

    ''' <summary>
    ''' Created on first access, then the same viewer is returned each time; it fills its parent,
    ''' zooms on the mouse wheel and shows pages in continuous mode.
    ''' </summary>
    Public ReadOnly Property PDFViewer As GdViewer
        Get
            If Me._PDFViewer Is Nothing Then
                Me._PDFViewer = New GdViewer
                Me._PDFViewer.BorderStyle = BorderStyle.FixedSingle
                Me._PDFViewer.Dock = DockStyle.Fill
                Me._PDFViewer.MouseWheelMode = ViewerMouseWheelMode.MouseWheelModeZoom
                Me._PDFViewer.ContinuousViewMode = True
                Me._PDFViewer.BackColor = Color.FromArgb(&H7F, &H14, &H1D)
            End If
            Return Me._PDFViewer
        End Get
    End Property

    ''' <summary>
    ''' Created once on first access and shared; Dispose releases it.
    ''' </summary>
    Public ReadOnly Property PDFConverter As PDFConverter
        Get
            If Me._PDFConverter Is Nothing Then
                Me._PDFConverter = New PDFConverter
            End If
            Return Me._PDFConverter
        End Get
    End Property

    ''' <summary>
    ''' Created once on first access and shared.
    ''' </summary>
    Public ReadOnly Property PDFAddOns As PDFAddOns
        Get
            If Me._PDFAddOns Is Nothing Then
                Me._PDFAddOns = New PDFAddOns
            End If
            Return Me._PDFAddOns
        End Get
    End Property

    ''' <summary>
    ''' Created once on first access and shared; Dispose releases it.
    ''' </summary>
    Public ReadOnly Property PDFPictureImaging As GdPictureImaging
        Get
            If Me._PDFPictureImaging Is Nothing Then
                Me._PDFPictureImaging = New GdPictureImaging
            End If
            Return Me._PDFPictureImaging
        End Get
    End Property


    Public Enum GetNextPDFLineItemsBelowSearchOption
        FullOverlay
        StartsInRange
        EndsInRange
    End Enum

    ''' <summary>
    ''' Passed through unchanged to ItemSearchCore by the PDFLine search methods; Forward is the
    ''' default in the overloads that omit it.
    ''' </summary>
    Public Enum SearchDirection
        Forward
        BackWard
    End Enum


    '----------------------------------------------------------------------------------
    Public Sub CreatePDFFromString(Text As String, PDFFile As String)
        ' Portrait page and no font box.
        CreatePDFFromString(Text, PDFFile, False, False)
    End Sub

    ''' <summary>
    ''' Sizes are in PDF points: 595 by 842 is A4 portrait, and landscape swaps the two values. The
    ''' text is set in 12-point Courier New as PDF/A-1b, and the GdPicturePDF object is disposed on
    ''' every path, including before each exception.
    ''' </summary>
    Public Sub CreatePDFFromString(Text As String, PDFFile As String, useLandscapeFormat As Boolean, useFontBox As Boolean)
        ' Page A4 length.
        Dim pageWidth As Single = 595
        Dim pageHeight As Single = 842

        ' Page A4 landscape.
        If useLandscapeFormat Then
            pageWidth = 842
            pageHeight = 595
        End If


        Dim pdf As New GdPicturePDF
        Dim status As GdPictureStatus
        ' Each margin value is passed as it stands; only a status of OK lets the save step run.
        status = pdf.CreateFromText(PdfConformance.PDF_A_1b, pageWidth, pageHeight, 20, 20, 20, 40, TextAlignment.TextAlignmentNear, Text, 12, "Courier New", False, False, True, useFontBox)
        If (status = GdPictureStatus.OK) Then
            ' A save failure is reported with its own message, so the exception text shows which
            ' of the two steps failed.
            status = pdf.SaveToFile(PDFFile, False)
            If (status <> GdPictureStatus.OK) Then
                pdf.Dispose()
                Throw New CreatePDFFailedException("The GDPicture-SaveToFile() method has failed with the status: " & status.ToString())
            End If
        Else
            pdf.Dispose()
            Throw New CreatePDFFailedException("The GDPicture-CreateFromText() method has failed with the status: " & status.ToString())
        End If
        pdf.Dispose()

    End Sub
    '----------------------------------------------------------------------------------
    Public Function AddPDF(PDFFileName As String, Password As String) As PDF
        Dim p As New PDF
        p.Read(PDFFileName, Me.LineTopTolerance, Me.ExcludedTextItems, Password)
        Me._PDFs.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Returns True only when the PDF was in the list and was removed. It returns False for an
    ''' empty list or an item that is not present, and any exception from Remove is swallowed as
    ''' False. The removed PDF is not disposed here, so the caller keeps ownership of it.
    ''' </summary>
    Public Function RemovePDF(PDF As PDF) As Boolean
        Dim result As Boolean = False

        If PDF Is Nothing Then
            Throw New ArgumentException("Für den Parameter PDF wurde kein Wert übergeben!")
        End If

        If Me._PDFs IsNot Nothing AndAlso Me._PDFs.Count > 0 Then
            Try
                result = Me._PDFs.Remove(PDF)
            Catch ex As Exception
            End Try

        End If

        Return result
    End Function

    ''' <summary>
    ''' Runs its body only on the first call, so later calls do nothing. Each PDF is disposed before
    ''' the list is cleared and dropped. The viewer, converter and imaging objects are released only
    ''' if their properties ever created them.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me._DisposedValue Then
            If Me._PDFs IsNot Nothing AndAlso Me._PDFs.Count > 0 Then
                For Each xPDF As PDF In Me._PDFs
                    xPDF.Dispose()
                Next
            End If
            Me._PDFs.Clear()
            Me._PDFs = Nothing
            ' The GdPicture objects the properties created are released too.
            Me._PDFViewer?.Dispose()
            Me._PDFConverter?.Dispose()
            Me._PDFPictureImaging?.Dispose()
        End If
        Me._DisposedValue = True
    End Sub

    ''' <summary>
    ''' Suppressing finalization tells the runtime that all cleanup is already done.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class

''' <summary>
''' Text items on a PDF page that share one top coordinate, kept sorted from left to right.
''' </summary>
Public Class PDFLine
    ''' <summary>
    ''' Orders by Left ascending and returns 0 for equal Left. List.Sort is not stable, so two items
    ''' with the same Left can end up in either order.
    ''' </summary>
    Private Class PDFLineItemComparer_LeftToRight
        Implements IComparer(Of PDFLineItem)
        Friend Function Compare(ByVal x As PDFLineItem, ByVal y As PDFLineItem) As Integer Implements IComparer(Of PDFLineItem).Compare
            Dim i As Integer = 0
            If x.Left > y.Left Then
                i = 1
            End If
            If x.Left < y.Left Then
                i = -1
            End If
            Return i
        End Function

        Public Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' Mirror of the left-to-right comparer: larger Left sorts first.
    ''' </summary>
    Private Class PDFLineItemComparer_RightToLeft
        Implements IComparer(Of PDFLineItem)
        Friend Function Compare(ByVal x As PDFLineItem, ByVal y As PDFLineItem) As Integer Implements IComparer(Of PDFLineItem).Compare
            Dim i As Integer = 0
            If x.Left < y.Left Then
                i = 1
            End If
            If x.Left > y.Left Then
                i = -1
            End If
            Return i
        End Function

        Public Sub New()
        End Sub
    End Class

    Private _PDFPage As PDFPage = Nothing
    Private _Top As Decimal = Nothing
    Private _Height As Decimal = Nothing
    Private _Items As List(Of PDFLineItem) = Nothing
    Private _Index As Integer = Nothing

    ''' <summary>
    ''' One search helper for each line, built from the page's PDF and reused for every search on
    ''' this line.
    ''' </summary>
    Private _ItemSearchCore As ItemSearchCore = Nothing

    ''' <summary>
    ''' UpperBound equals Top. LowerBound stays 0 until an item with a positive height arrives.
    ''' </summary>
    Private _UpperBound As Decimal = Nothing
    Private _LowerBound As Decimal = Nothing

    ''' <summary>
    ''' PDFPage must already have its PDF set, because the search helper is created from it here.
    ''' </summary>
    Protected Friend Sub New(PDFPage As PDFPage, Top As Decimal)
        Me._PDFPage = PDFPage
        Me._Top = Top
        Me._UpperBound = Top
        Me._Items = New List(Of PDFLineItem)
        Me._ItemSearchCore = New ItemSearchCore(Me._PDFPage.PDF)
    End Sub

    Public ReadOnly Property PDFPage As PDFPage
        Get
            Return Me._PDFPage
        End Get
    End Property

    Public ReadOnly Property Top As Decimal
        Get
            Return Me._Top
        End Get
    End Property

    Public ReadOnly Property Items As List(Of PDFLineItem)
        Get
            Return Me._Items
        End Get
    End Property
    Public Property Index As Integer
        Get
            Return Me._Index
        End Get
        Set(value As Integer)
            Me._Index = value
        End Set
    End Property

    Public ReadOnly Property UpperBound As Decimal
        Get
            Return Me._UpperBound
        End Get
    End Property

    Public ReadOnly Property LowerBound As Decimal
        Get
            Return Me._LowerBound
        End Get
    End Property

    ''' <summary>
    ''' Every insert re-sorts the whole list and renumbers Index, so Items is always in
    ''' left-to-right order after AddItem. Height keeps only the tallest item: at Top 100, heights
    ''' 8, 12 and 10 give LowerBound 108, then 112, and it stays 112.
    ''' </summary>
    Protected Friend Sub AddItem(Text As String, Left As Decimal, Width As Decimal, Height As Decimal, FontName As String, FontSize As Integer, TextMode As Integer, TextSize As Integer)
        Dim item As PDFLineItem = New PDFLineItem(Me, Text, Left, Width, Height, FontName, FontSize, TextMode, TextSize)
        Me._Items.Add(item)
        Me.Sort()

        If Height > Me._Height Then
            Me._Height = Height
            Me._LowerBound = Me._UpperBound + Height
        End If

    End Sub

    ''' <summary>
    ''' Public so callers who change item positions can restore left-to-right order and renumber.
    ''' </summary>
    Public Sub Sort()
        Me._Items.Sort(New PDFLineItemComparer_LeftToRight)
        Me.SetIndex()
    End Sub


    ''' <summary>
    ''' Joins item texts with single spaces, for example "12" and "34" give "12 34". An empty line
    ''' gives "".
    ''' </summary>
    Public Overloads Function ToString() As String
        Dim s As String = ""
        If Me._Items IsNot Nothing Then
            If Me._Items.Count > 0 Then
                s = Me.Items(0).Text
                For i As Integer = 1 To Me.Items.Count - 1
                    s = s & " " & Me.Items(i).Text
                Next
            End If
        End If
        Return s

    End Function

    ''' <summary>
    ''' Same as ToString but with no separator, so "12" and "34" give "1234".
    ''' </summary>
    Public Function AllItemsTextToString() As String
        Dim s As String = ""
        If Me._Items IsNot Nothing Then
            If Me._Items.Count > 0 Then
                For Each itm As PDFLineItem In Me.Items
                    s = s & itm.Text
                Next
            End If
        End If
        Return s

    End Function

    ''' <summary>
    ''' Makes each item's Index equal its list position; search results depend on this matching the
    ''' current order.
    ''' </summary>
    Friend Sub SetIndex()
        If Me._Items IsNot Nothing Then
            If Me._Items.Count > 0 Then
                For i As Integer = 0 To Me.Items.Count - 1
                    Me.Items(i).Index = i
                Next
            End If
        End If
    End Sub

    Public Function SearchFirstWordItem(FirstWord As String, SearchSmooth As Boolean, SearchDirection As alteTor.SearchDirection) As PDFLineItem
        ' Every search gets the page's PageIndex together with this line's Index, which ties the search to
        ' this page and line.
        Return Me._ItemSearchCore.SearchFirstWordItem(FirstWord, SearchSmooth, Me.PDFPage.PageIndex, Me.Index, SearchDirection)
    End Function

    ''' <summary>
    ''' Same page and line binding as SearchFirstWordItem, but it returns a list of matching items.
    ''' </summary>
    Public Function SearchContainingItems(ContainingString As String, SearchSmooth As Boolean, SearchDirection As alteTor.SearchDirection) As List(Of PDFLineItem)
        Return Me._ItemSearchCore.SearchContainingItems(ContainingString, SearchSmooth, Me.PDFPage.PageIndex, Me.Index, SearchDirection)
    End Function

    ''' <summary>
    ''' Uses default tolerances of 0.1 for both bounds, with SearchSmooth on.
    ''' </summary>
    Public Function GetNextPDFLineItemsRight(FirstWord As String, SearchDirection As alteTor.SearchDirection) As List(Of PDFLineItem)
        Return Me._ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, 0.1D, 0.1D, True, Me.PDFPage.PageIndex, Me.Index, SearchDirection)
    End Function

    ''' <summary>
    ''' Same defaults, and the search always runs Forward.
    ''' </summary>
    Public Function GetNextPDFLineItemsRight(FirstWord As String) As List(Of PDFLineItem)
        Return Me._ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, 0.1D, 0.1D, True, Me.PDFPage.PageIndex, Me.Index, alteTor.SearchDirection.Forward)
    End Function

    Public Function GetNextPDFLineItemsRight(FirstWord As String, LowerTolerance As Decimal, UpperTolerance As Decimal, SearchSmooth As Boolean, SearchDirection As alteTor.SearchDirection) As List(Of PDFLineItem)
        Return Me._ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, LowerTolerance, UpperTolerance, SearchSmooth, Me.PDFPage.PageIndex, Me.Index, SearchDirection)
    End Function

    ''' <summary>
    ''' Generic form that returns List(Of T) from the search helper, with the same defaults as the
    ''' non-generic overload.
    ''' </summary>
    Public Function GetNextPDFLineItemsRight(Of T)(FirstWord As String, SearchDirection As alteTor.SearchDirection) As List(Of T)
        Return Me._ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, 0.1D, 0.1D, True, Me.PDFPage.PageIndex, Me.Index, SearchDirection)
    End Function

    Public Function GetNextPDFLineItemsRight(Of T)(FirstWord As String) As List(Of T)
        Return Me._ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, 0.1D, 0.1D, True, Me.PDFPage.PageIndex, Me.Index, alteTor.SearchDirection.Forward)
    End Function

    ''' <summary>
    ''' Generic form with caller-supplied tolerances, SearchSmooth and direction.
    ''' </summary>
    Public Function GetNextPDFLineItemsRight(Of T)(FirstWord As String, LowerTolerance As Decimal, UpperTolerance As Decimal, SearchSmooth As Boolean, SearchDirection As alteTor.SearchDirection) As List(Of T)
        Return Me._ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, LowerTolerance, UpperTolerance, SearchSmooth, Me.PDFPage.PageIndex, Me.Index, SearchDirection)
    End Function

End Class
