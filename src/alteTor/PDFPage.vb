''' <summary>
''' Holds the text of one PDF page. AddItem receives each word with its position, records it
''' unchanged in WordItems, and files it into a PDFLine whose Top lies within a tolerance, creating
''' a new line and re-sorting by Top when none fits. Lines therefore stay ordered top to bottom with
''' Index matching list position, which UpperBound, LowerBound and GetItemBelow rely on. GetItems,
''' GetLines and GetItemBelow filter the lines locally. The Search and GetNext methods hand the work
''' to an ItemSearchCore built over the whole PDF, naming this page through PageIndex. Dispose drops
''' the line list, after which Lines returns Nothing.
''' </summary>
Public Class PDFPage
    Implements IDisposable
    Private _PageNo As Integer = Nothing
    ''' <summary>
    ''' Kept sorted ascending by Top by AddItem, so the first line is the topmost and the last is
    ''' the lowest.
    ''' </summary>
    Private _Lines As List(Of PDFLine) = Nothing
    Private _PDFLineComparer As PDFLineComparer = Nothing
    Private _CurrentPDF As PDF = Nothing
    ''' <summary>
    ''' Built over the whole document, so every delegating search below must pass this page's
    ''' PageIndex to limit it to this page.
    ''' </summary>
    Private _ItemSearchCore As ItemSearchCore = Nothing
    Private _GDPMeasurementUnit As GdPicture12.PdfMeasurementUnit
    ''' <summary>
    ''' Only changed through SetHasText; nothing in this class derives it from Lines.
    ''' </summary>
    Private _HasText As Boolean = False
    Private _DisposedValue As Boolean
    Private _Rotation As Integer
    ''' <summary>
    ''' Every word passed to AddItem, in arrival order and with its own Top, independent of which
    ''' line it was grouped into.
    ''' </summary>
    Private _WordItems As List(Of PDFWordItem)

    Protected Friend Sub New(PageNo As Integer, CurrentPDF As PDF)
        _PageNo = PageNo
        _CurrentPDF = CurrentPDF
        _Lines = New List(Of PDFLine)
        _PDFLineComparer = New PDFLineComparer

        _ItemSearchCore = New ItemSearchCore(_CurrentPDF)

        _WordItems = New List(Of PDFWordItem)
    End Sub
    Public ReadOnly Property PDF As PDF
        Get
            Return _CurrentPDF
        End Get
    End Property
    Public ReadOnly Property PageNo As Integer
        Get
            Return _PageNo
        End Get
    End Property
    ''' <summary>
    ''' The page's index in PDF.Pages, which ItemSearchCore takes; it differs from PageNo - 1 after
    ''' a blank page, which gets no PDFPage.
    ''' </summary>
    Friend ReadOnly Property PageIndex As Integer
        Get
            ' IndexOf is a linear reference search over the document's pages and yields -1 if this
            ' page is not in that list.
            Return _CurrentPDF.Pages.IndexOf(Me)
        End Get
    End Property
    Public ReadOnly Property Lines As List(Of PDFLine)
        Get
            Return _Lines
        End Get
    End Property
    Protected Friend WriteOnly Property SetHasText As Boolean
        Set(value As Boolean)
            _HasText = value
        End Set
    End Property
    Public ReadOnly Property HasText As Boolean
        Get
            Return _HasText
        End Get
    End Property
    Public Property Rotation As Integer
        Get
            Return _Rotation
        End Get
        Set(value As Integer)
            _Rotation = value
        End Set
    End Property
    Public ReadOnly Property WordItems As List(Of PDFWordItem)
        Get
            Return _WordItems
        End Get
    End Property
    ''' <summary>
    ''' Grouping works only on Top: a word joins an existing line if that line's Top is within plus
    ''' or minus LineTopTolerance of the word's Top. Otherwise a new line is started at the word's
    ''' Top. Returns the line the word went into.
    ''' </summary>
    Protected Friend Function AddItem(Text As String, Top As Decimal, Left As Decimal, Width As Decimal, Height As Decimal, LineTopTolerance As Decimal, FontName As String, FontSize As Integer, TextMode As Integer, TextSize As Integer) As PDFLine
        Dim PDFLine As PDFLine = Nothing
        Dim WordItem As PDFWordItem = New PDFWordItem(Text, Top, Left, Width, Height)
        WordItems.Add(WordItem)
        Dim LineUpper As Decimal = Top - LineTopTolerance
        Dim LineLower As Decimal = Top + LineTopTolerance
        ' Example: Top 100 with tolerance 2 gives the band 98 to 102, and both inclusive ends
        ' count.
        Dim TempPDFLines As List(Of PDFLine) = (From CurrentPDFLine In _Lines Where CurrentPDFLine.Top >= LineUpper And CurrentPDFLine.Top <= LineLower).ToList


        If Not TempPDFLines Is Nothing And TempPDFLines.Count > 0 Then
            Dim ClosestPDFLine As PDFLine = Nothing

            ' Because _Lines is sorted by Top, keeping the last match picks the candidate with the
            ' largest Top. Lines at 99 and 101 both fit the band above, and the word joins the one
            ' at 101.
            For C As Integer = 0 To TempPDFLines.Count - 1
                ClosestPDFLine = TempPDFLines(C)
            Next

            If Not ClosestPDFLine Is Nothing Then
                PDFLine = ClosestPDFLine
            End If
        End If

        If PDFLine Is Nothing Then
            PDFLine = New PDFLine(Me, Top)
            _Lines.Add(PDFLine)
            ' Re-sorting after every new line keeps the top-to-bottom order that the band search
            ' and the bound functions depend on.
            _Lines.Sort(New PDFLineComparer)
            ' Insertion can shift later lines down by one position, so every Index is renumbered
            ' rather than just the new one.
            Me.SetIndex()
        End If

        PDFLine.AddItem(Text, Left, Width, Height, FontName, FontSize, TextMode, TextSize)
        Return PDFLine

    End Function

    ''' <summary>
    ''' Re-sorts lines by Top and then asks each line to order its own items. Line Index values are
    ''' not renumbered here.
    ''' </summary>
    Protected Friend Sub Sort()
        _Lines.Sort(New PDFLineComparer)
        For Each CurrentPDFLine As PDFLine In _Lines
            CurrentPDFLine.Sort()
        Next
    End Sub

    ''' <summary>
    ''' Concatenates each line's text with no separator between lines, top to bottom. A page without
    ''' lines gives an empty string.
    ''' </summary>
    Public Function AllLinesTextToString() As String
        Dim Result As String = ""
        If Not _Lines Is Nothing AndAlso _Lines.Count > 0 Then
            For Each CurrentLine As PDFLine In Me.Lines
                Result += CurrentLine.AllItemsTextToString()
            Next
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Flattens items line by line in the current line order. The returned list is new, but it
    ''' holds the same item objects.
    ''' </summary>
    Public Function AllItems() As List(Of PDFLineItem)
        Dim Result As List(Of PDFLineItem) = New List(Of PDFLineItem)
        If Not _Lines Is Nothing AndAlso _Lines.Count > 0 Then
            For Each CurrentLine As PDFLine In Me.Lines
                If Not CurrentLine.Items Is Nothing AndAlso CurrentLine.Items.Count > 0 Then
                    Result.AddRange(CurrentLine.Items)
                End If
            Next
        End If
        Return Result
    End Function

    Friend Sub SetIndex()
        If Not _Lines Is Nothing AndAlso _Lines.Count > 0 Then
            For C As Integer = 0 To Me.Lines.Count - 1
                Me.Lines(C).Index = C
            Next
        End If
    End Sub
    ''' <summary>
    ''' Top edge of the page's text: the smallest item UpperBound on the first line that has any
    ''' items. Returns -1 when no line has items.
    ''' </summary>
    Public Function UpperBound() As Decimal
        UpperBound = -1
        If Not _Lines Is Nothing AndAlso _Lines.Count > 0 Then
            For L As Integer = 0 To _Lines.Count - 1
                If Not _Lines(L).Items Is Nothing AndAlso _Lines(L).Items.Count > 0 Then
                    UpperBound = (From CurrentLineItem As PDFLineItem In _Lines(L).Items Select ItemUpperBound = CurrentLineItem.UpperBound).Min()
                    Exit For
                End If
            Next
        End If
        Return UpperBound

    End Function
    ''' <summary>
    ''' Mirror of UpperBound: scans from the bottom line upward and takes the largest item
    ''' LowerBound on the first line that has items. Returns -1 when empty.
    ''' </summary>
    Public Function LowerBound() As Decimal
        LowerBound = -1
        If Not _Lines Is Nothing AndAlso _Lines.Count > 0 Then
            For L As Integer = _Lines.Count - 1 To 0 Step -1
                If Not _Lines(L).Items Is Nothing AndAlso _Lines(L).Items.Count > 0 Then
                    LowerBound = (From CurrentLineItem As PDFLineItem In _Lines(L).Items Select ItemLowerBound = CurrentLineItem.LowerBound).Max()
                    Exit For
                End If
            Next
        End If
        Return LowerBound
    End Function
    ''' <summary>
    ''' Finds the item in the nearest following line whose Left lies within 0.1 of the given item's
    ''' Left, so it looks for a column-aligned item directly below. Returns Nothing for a Nothing
    ''' argument or when no line below has such an item.
    ''' </summary>
    Public Function GetItemBelow(PDFLineItem As PDFLineItem) As PDFLineItem
        Dim PDFLineItemBelow As PDFLineItem = Nothing
        If Not PDFLineItem Is Nothing Then
            ' The comparison is strict, so the item's own line and any line at exactly the same
            ' Top are never searched.
            Dim TempPDFLines As IOrderedEnumerable(Of PDFLine) = (From CurrentLine As PDFLine In _Lines
                                                                  Where CurrentLine.Top > PDFLineItem.Top Order By CurrentLine.Top)
            If Not TempPDFLines Is Nothing AndAlso TempPDFLines.Count > 0 Then
                'Max. 1 Pixel in einer A4 Skalierung von 595 x 842
                Dim LeftLimit As Decimal = PDFLineItem.Left - 0.1D
                Dim RightLimit As Decimal = PDFLineItem.Left + 0.1D
                For Each CurrentPDFLine As PDFLine In TempPDFLines
                    Dim TempPDFLineItems As IOrderedEnumerable(Of PDFLineItem) = (From CurrentLineItem As PDFLineItem In CurrentPDFLine.Items
                                                         Where CurrentLineItem.Left >= LeftLimit And CurrentLineItem.Left <= RightLimit Order By CurrentLineItem.Left)
                    If Not TempPDFLineItems Is Nothing AndAlso TempPDFLineItems.Count > 0 Then
                        ' If several items in one line fall within the window, the one with the
                        ' smallest Left wins.
                        PDFLineItemBelow = TempPDFLineItems(0)
                        Exit For
                    End If
                Next
            End If
        End If
        Return PDFLineItemBelow
    End Function
    Public Function GetItems(Text As String) As List(Of PDFLineItem)
        ' Zero bounds mean no limit on the lower and right edges. Upper and left still require
        ' coordinates of at least 0.
        Return GetItems(Text, 0, 0, 0, 0)
    End Function
    ''' <summary>
    ''' Looks for one line whose in-bounds items, read left to right, spell Text exactly, ignoring
    ''' case and spaces. It returns those items, or an empty list if nothing matches. Text must not
    ''' be Nothing because ToLower is called on it.
    ''' </summary>
    Public Function GetItems(Text As String, UpperBound As Decimal, LowerBound As Decimal, LeftBound As Decimal, RightBound As Decimal) As List(Of PDFLineItem)
        Dim Result As List(Of PDFLineItem) = New List(Of PDFLineItem)


        'Bounds
        Dim LinesInBounds As List(Of PDFLine) = Nothing
        Dim doWork As Boolean = True

        ' Zero is treated as open, so the lower and right limits are pushed beyond any realistic
        ' page coordinate.
        If LowerBound = 0 Then
            LowerBound = 999999999
        End If

        If RightBound = 0 Then
            RightBound = 999999999
        End If

        If _Lines Is Nothing OrElse _Lines.Count <= 0 Then
            doWork = False
        End If

        ' Only spaces are stripped, not other whitespace. For example, "Total Amount" becomes
        ' "totalamount".
        Text = Text.ToLower.Replace(" ", "")

        If Text.Length = 0 Then
            doWork = False
        End If

        If doWork Then
            ' A line must lie wholly inside the vertical window. Lines are taken top to bottom, so
            ' the first matching line on the page wins.
            LinesInBounds = (From CurrentPDFLine As PDFLine In _Lines
                 Where CurrentPDFLine.UpperBound >= UpperBound And CurrentPDFLine.LowerBound <= LowerBound Order By CurrentPDFLine.Top).ToList
            If LinesInBounds Is Nothing OrElse LinesInBounds.Count <= 0 Then
                doWork = False
            End If
        End If

        If doWork Then
            For Each CurrentPDFLine As PDFLine In LinesInBounds
                ' Items are ordered by LeftBound so the joined text reads left to right, whatever
                ' order the line holds them in.
                Dim ItemsInBounds = (From CurrentItem As PDFLineItem In CurrentPDFLine.Items
                     Where CurrentItem.LeftBound >= LeftBound And CurrentItem.RightBound <= RightBound Order By CurrentItem.LeftBound).ToList
                If Not ItemsInBounds Is Nothing AndAlso ItemsInBounds.Count > 0 Then
                    Dim ItemsText As String = ""
                    For Each CurrentPDFLineItem As PDFLineItem In ItemsInBounds
                        ItemsText += CurrentPDFLineItem.Text.ToLower.Replace(" ", "")
                    Next

                    ' The whole joined text must equal the search text, not merely contain it.
                    ' Items "Total" and "Amount:" give "totalamount:", which does not match
                    ' "totalamount".
                    If Text = ItemsText Then
                        Result = ItemsInBounds
                        Exit For
                    End If
                End If
            Next
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Unlike GetItems, a zero LowerBound is not widened here. Passing 0 keeps only lines whose
    ''' LowerBound is at most 0.
    ''' </summary>
    Public Function GetLines(UpperBound As Decimal, LowerBound As Decimal) As List(Of PDFLine)
        Dim Result As List(Of PDFLine) = New List(Of PDFLine)
        If Not Me.Lines Is Nothing AndAlso Me.Lines.Count > 0 Then
            Result = (From CurrentLine As PDFLine In Me.Lines
                      Where CurrentLine.UpperBound >= UpperBound And CurrentLine.LowerBound <= LowerBound).ToList
        End If
        Return Result
    End Function
    Public Function SearchFirstWordItem(FirstWord As String, SearchSmooth As Boolean, SearchDirection As SearchDirection) As PDFLineItem
        ' ItemSearchCore receives PageIndex in this and every search below.
        Return _ItemSearchCore.SearchFirstWordItem(FirstWord, SearchSmooth, Me.PageIndex, -1, SearchDirection)
    End Function
    Public Function SearchContainingItems(ContainingString As String, SearchSmooth As Boolean, SearchDirection As SearchDirection) As List(Of PDFLineItem)
        Return _ItemSearchCore.SearchContainingItems(ContainingString, SearchSmooth, Me.PageIndex, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsBelow(FirstWord As String, SearchDirection As SearchDirection) As List(Of PDFLineItem)
        ' These convenience overloads fix StartsInRange, SearchSmooth True and -1 for the
        ' line-below argument. The overloads without a direction search Forward.
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, Me.PageIndex, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsBelow(FirstWord As String) As List(Of PDFLineItem)
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, Me.PageIndex, -1, SearchDirection.Forward)
    End Function
    Public Function GetNextPDFLineItemsBelow(FirstWord As String, SearchOptions As GetNextPDFLineItemsBelowSearchOption, SearchSmooth As Boolean, SearchLineBelowFirstWord As Integer, SearchDirection As SearchDirection) As List(Of PDFLineItem)
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(FirstWord, SearchOptions, SearchSmooth, Me.PageIndex, SearchLineBelowFirstWord, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsBelow(Of T)(FirstWord As String, SearchDirection As SearchDirection) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(Of T)(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, Me.PageIndex, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsBelow(Of T)(FirstWord As String) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(Of T)(FirstWord, GetNextPDFLineItemsBelowSearchOption.StartsInRange, True, Me.PageIndex, -1, SearchDirection.Forward)
    End Function
    Public Function GetNextPDFLineItemsBelow(Of T)(FirstWord As String, SearchOptions As GetNextPDFLineItemsBelowSearchOption, SearchSmooth As Boolean, SearchLineBelowFirstWord As Integer, SearchDirection As SearchDirection) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsBelow(Of T)(FirstWord, SearchOptions, SearchSmooth, Me.PageIndex, SearchLineBelowFirstWord, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsRight(FirstWord As String, SearchDirection As SearchDirection) As List(Of PDFLineItem)
        ' The shorter GetNextPDFLineItemsRight overloads use 0.1 for both tolerances and
        ' SearchSmooth True.
        Return _ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, 0.1D, 0.1D, True, Me.PageIndex, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsRight(FirstWord As String) As List(Of PDFLineItem)
        Return _ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, 0.1D, 0.1D, True, Me.PageIndex, -1, SearchDirection.Forward)
    End Function
    Public Function GetNextPDFLineItemsRight(FirstWord As String, LowerTolerance As Decimal, UpperTolerance As Decimal, SearchSmooth As Boolean, SearchDirection As SearchDirection) As List(Of PDFLineItem)
        Return _ItemSearchCore.GetNextPDFLineItemsRight(FirstWord, LowerTolerance, UpperTolerance, SearchSmooth, Me.PageIndex, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsRight(Of T)(FirstWord As String, SearchDirection As SearchDirection) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, 0.1D, 0.1D, True, Me.PageIndex, -1, SearchDirection)
    End Function
    Public Function GetNextPDFLineItemsRight(Of T)(FirstWord As String) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, 0.1D, 0.1D, True, Me.PageIndex, -1, SearchDirection.Forward)
    End Function
    Public Function GetNextPDFLineItemsRight(Of T)(FirstWord As String, LowerTolerance As Decimal, UpperTolerance As Decimal, SearchSmooth As Boolean, SearchDirection As SearchDirection) As List(Of T)
        Return _ItemSearchCore.GetNextPDFLineItemsRight(Of T)(FirstWord, LowerTolerance, UpperTolerance, SearchSmooth, Me.PageIndex, -1, SearchDirection)
    End Function
    ''' <summary>
    ''' Orders lines by ascending Top. Lines with an identical Top compare as equal, and since
    ''' List.Sort is not stable, their relative order may change between sorts.
    ''' </summary>
    Private Class PDFLineComparer
        Implements IComparer(Of PDFLine)

        Friend Overloads Function Compare(x As PDFLine, y As PDFLine) As Integer Implements IComparer(Of PDFLine).Compare
            Compare = 0
            If x.Top > y.Top Then
                Compare = 1
            End If
            If x.Top < y.Top Then
                Compare = -1
            End If
        End Function
    End Class

    ''' <summary>
    ''' Clears and releases the line list once, guarded by _DisposedValue. Afterwards Lines returns
    ''' Nothing and AddItem would fail on it, while the functions that check _Lines for Nothing
    ''' return their empty results. WordItems is left untouched.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not _DisposedValue Then
            If Not _Lines Is Nothing Then
                If _Lines.Count > 0 Then
                    _Lines.Clear()
                End If
                _Lines = Nothing
            End If
        End If

        _DisposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class

''' <summary>
''' Raw geometry of a single word as AddItem received it, kept separately from the PDFLine grouping
''' so that the original Top of each word stays available.
''' </summary>
Public Class PDFWordItem
    Private _Text As String
    Private _Top As Decimal
    Private _Left As Decimal
    Private _Width As Decimal
    Private _Height As Decimal

    Friend Sub New(text As String, top As Decimal, left As Decimal, width As Decimal, height As Decimal)
        _Text = text
        _Top = top
        _Left = left
        _Width = width
        _Height = height
    End Sub

    Public ReadOnly Property Text As String
        Get
            Return _Text
        End Get
    End Property
    Public ReadOnly Property Top As Decimal
        Get
            Return _Top
        End Get
    End Property
    Public ReadOnly Property Left As Decimal
        Get
            Return _Left
        End Get
    End Property
    Public ReadOnly Property Width As Decimal
        Get
            Return _Width
        End Get
    End Property
    Public ReadOnly Property Height As Decimal
        Get
            Return _Height
        End Get
    End Property
End Class
