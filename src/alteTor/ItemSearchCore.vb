''' <summary>
''' Wraps one PDF to find an anchor item and the items to its right or below it. Pages are addressed
''' by zero-based index, and -1 means all pages or lines.
''' </summary>
Friend Class ItemSearchCore
    ''' <summary>The current PDF object to perform the search on. </summary>
    ''' <remarks>This variable is set in the constructor, and differently the current PDF object to perfom the search on. </remarks>
    Private _CurrentPDF As PDF = Nothing

    ''' <summary>Creates a new Instance of the PDFItemSearch object. </summary>
    ''' <param name="PDF">The current PDF object for this search </param>
    ''' <remarks>
    ''' </remarks>

    Friend Sub New(ByVal PDF As PDF)
        _CurrentPDF = PDF
    End Sub

    ''' <summary>Gets all items in a line beginning with a certain word and to its right </summary>
    ''' <param name="FirstWord">First word in the line </param>
    ''' <param name="LowerTolerance">Double value in the amount of PDF points indicating the tolerance above and below the line starting with the first word.
    ''' This value will affect the vertical search area of the line</param>
    ''' <param name="UpperTolerance">Double value indicating the amount of PDF points indicationg the tolerance from the right bound of the first match and to the right</param>
    ''' <returns>A List with the items that corresponds to the criteria</returns>
    ''' <remarks>This method requires at least one valid PDFDocument object </remarks>


    Friend Function GetNextPDFLineItemsRight(Of T)(ByVal FirstWord As String, ByVal LowerTolerance As Decimal, ByVal UpperTolerance As Decimal, ByVal SearchSmooth As Boolean, ByVal SearchInPage As Integer, ByVal SearchInLine As Integer, ByVal SearchDirection As SearchDirection) As List(Of T)
        ' Text that does not convert to T is dropped. This overload returns an empty list where
        ' the untyped overload returns Nothing.
        Dim Items As List(Of PDFLineItem) = Me.GetNextPDFLineItemsRight(FirstWord, LowerTolerance, UpperTolerance, SearchSmooth, SearchInPage, SearchInLine, SearchDirection)
        Return Me.GetTypedItems(Of T)(Items)
    End Function

    ''' <summary>
    ''' Throws when the PDF has no pages, FirstWord is blank or contains a space, or the anchor is
    ''' not found. Returns Nothing, not an empty list, when no item qualifies.
    ''' </summary>
    Friend Function GetNextPDFLineItemsRight(ByVal FirstWord As String, ByVal LowerTolerance As Decimal, ByVal UpperTolerance As Decimal, ByVal SearchSmooth As Boolean, ByVal SearchInPage As Integer, ByVal SearchInLine As Integer, ByVal SearchDirection As SearchDirection) As List(Of PDFLineItem)
        Dim TargetLineItems As List(Of PDFLineItem) = Nothing

        'Validate the input
        If _CurrentPDF.Pages Is Nothing OrElse _CurrentPDF.Pages.Count = 0 Then Throw New PDFException("Das Dokument ist leer!")
        If FirstWord.Trim.Length = 0 Then Throw New ArgumentException("FirstWord wurde nicht angegeben!")
        If FirstWord.Trim.Contains(" ") Then Throw New ArgumentException("FirstWord darf keine Leerzeichen enthalten!")

        'Try to find the base item.
        Dim FirstWordItem As PDFLineItem = Me.SearchFirstWordItem(FirstWord, SearchSmooth, SearchInPage, SearchInLine, SearchDirection)

        'Detrmine if the first word can be found in the given page(s)
        If FirstWordItem Is Nothing Then Throw New PDFWordNotFoundException(FirstWord & " konnte nicht gefunden werden")

        'Set some working variables
        Dim HostPDFPage As PDFPage = FirstWordItem.PDFLine.PDFPage

        'Holds the source-items in a list to be filtered
        Dim PageItems As New List(Of PDFLineItem)

        'Minimum required value for the lower bound of the target item
        Dim TargetItemLowerBoundMinVal As Decimal

        'The acual maximum allowed value for the lower bound of the target item
        Dim TargetItemLowerBoundMaxVal As Decimal
        Dim TargetLineItemsFiltered As List(Of PDFLineItem)

        'Choose the search source list
        Select Case SearchInLine
            ' The same SearchInLine index that located the anchor also picks the candidate line on
            ' the anchor's page. -1 takes the whole page.
            Case -1
                PageItems = HostPDFPage.AllItems
            Case Is > -1
                PageItems = HostPDFPage.Lines().Item(SearchInLine).Items
            Case Else
                Throw New ArgumentException("SearchInLine darf muss >= -1 sein und darf nicht größer sein, als die Anzahl der Zeilen auf der Seite.")
        End Select

        'Set up the variables 
        Dim TargetItemRightBoundCriteria As Decimal = FirstWordItem.RightBound
        ' The band is measured on LowerBound only, and signs of both tolerances are ignored.
        ' Example: LowerBound 700, LowerTolerance 2 and UpperTolerance 3 give 698 to 703.
        TargetItemLowerBoundMinVal = FirstWordItem.LowerBound
        TargetItemLowerBoundMaxVal = FirstWordItem.LowerBound

        'Set up the tolerances.
        TargetItemLowerBoundMinVal -= Math.Abs(LowerTolerance)
        TargetItemLowerBoundMaxVal += Math.Abs(UpperTolerance)
        'Filter the result
        TargetLineItemsFiltered = (From CurrentPDFItem As PDFLineItem In PageItems _
        Where CurrentPDFItem.RightBound > TargetItemRightBoundCriteria AndAlso CurrentPDFItem.LowerBound >= TargetItemLowerBoundMinVal _
        AndAlso Not CurrentPDFItem.LowerBound > TargetItemLowerBoundMaxVal).ToList

        ' RightBound must be strictly greater than the anchor's, so the anchor itself never
        ' appears. An item starting left of the anchor but ending past it does appear.
        If TargetLineItemsFiltered IsNot Nothing AndAlso TargetLineItemsFiltered.Count > 0 Then TargetLineItems = TargetLineItemsFiltered

        'Return the final resultset
        Return TargetLineItems
    End Function

    Friend Function GetNextPDFLineItemsBelow(Of T)(ByVal FirstWord As String, ByVal SearchOptions As GetNextPDFLineItemsBelowSearchOption, ByVal SearchSmooth As Boolean, ByVal SearchInPage As Integer, ByVal SearchLineBelowFirstWord As Integer, ByVal SearchDirection As SearchDirection) As List(Of T)
        Dim Items As List(Of PDFLineItem) = Me.GetNextPDFLineItemsBelow(FirstWord, SearchOptions, SearchSmooth, SearchInPage, SearchLineBelowFirstWord, SearchDirection)
        Return Me.GetTypedItems(Of T)(Items)
    End Function

    Friend Function GetNextPDFLineItemsBelow(ByVal FirstWord As String, ByVal SearchOptions As GetNextPDFLineItemsBelowSearchOption, ByVal SearchSmooth As Boolean, ByVal SearchInPage As Integer, ByVal SearchLineBelowFirstWord As Integer, ByVal SearchDirection As SearchDirection) As List(Of PDFLineItem)
        Dim ReturnLineItems As List(Of PDFLineItem) = Nothing
        ' Lets an item whose left edge lies up to 0.01 points left of the anchor's still count as
        ' aligned with it.
        Dim Tolerance As Decimal = 0.01

        'Validate input
        If _CurrentPDF.Pages Is Nothing OrElse _CurrentPDF.Pages.Count = 0 Then Throw New PDFException("Das Dokument ist leer!")
        If FirstWord.Trim.Length = 0 Then Throw New ArgumentException("FirstWord wurde nicht angegeben!")
        ' 0 is rejected. Any negative value keeps all lines below the anchor, and n greater than 0
        ' keeps only the n-th line below.
        If SearchLineBelowFirstWord > -1 And SearchLineBelowFirstWord < 1 Then Throw New ArgumentException("SearchLineBelowFirstWord darf nicht kleiner als 1 sein.")

        'Retrieve the one item the first word item 
        Dim FirstWordItem As PDFLineItem = Me.SearchFirstWordItem(FirstWord, SearchSmooth, SearchInPage, -1, SearchDirection)


        'Detrmine if the first word can be found in the given page(s)
        If FirstWordItem Is Nothing Then Throw New PDFWordNotFoundException(FirstWord & " konnte nicht gefunden werden")


        'Retrieve a list of the items in the page where the first items is found 
        Dim PageWords As List(Of PDFLineItem) = FirstWordItem.PDFLine.PDFPage.AllItems

        'Set up the filter criterias
        Dim minVal As Decimal = FirstWordItem.LeftBound - Tolerance
        Dim TargetItems As List(Of PDFLineItem) = Nothing

        ' All options take only lines with a higher index than the anchor's and sort by ascending
        ' UpperBound. Here the item must lie wholly inside the anchor's horizontal span. Any other
        ' option value leaves TargetItems Nothing, so Nothing is returned.
        If SearchOptions = GetNextPDFLineItemsBelowSearchOption.FullOverlay Then
            TargetItems = (From CurrentPDFItem As PDFLineItem In PageWords _
            Where (CurrentPDFItem.PDFLine.Index > FirstWordItem.PDFLine.Index AndAlso Not CurrentPDFItem.LeftBound < minVal) And CurrentPDFItem.RightBound <= FirstWordItem.RightBound _
            Order By CurrentPDFItem.UpperBound).ToList
        End If

        ' Only the left edge must fall within the anchor's span, so the item may extend further
        ' right.
        If SearchOptions = GetNextPDFLineItemsBelowSearchOption.StartsInRange Then
            TargetItems = (From CurrentPDFItem As PDFLineItem In PageWords _
            Where (CurrentPDFItem.PDFLine.Index > FirstWordItem.PDFLine.Index AndAlso Not CurrentPDFItem.LeftBound < minVal) And CurrentPDFItem.LeftBound <= FirstWordItem.RightBound _
            Order By CurrentPDFItem.UpperBound).ToList
        End If

        ' Only the right edge must fall within the span, so the item may start left of the anchor.
        If SearchOptions = GetNextPDFLineItemsBelowSearchOption.EndsInRange Then
            TargetItems = (From CurrentPDFItem As PDFLineItem In PageWords _
            Where (CurrentPDFItem.PDFLine.Index > FirstWordItem.PDFLine.Index AndAlso Not CurrentPDFItem.RightBound < minVal) And CurrentPDFItem.RightBound <= FirstWordItem.RightBound _
            Order By CurrentPDFItem.UpperBound).ToList
        End If


        If SearchLineBelowFirstWord > -1 AndAlso TargetItems IsNot Nothing AndAlso TargetItems.Count > 0 Then
            Dim TargetLineNumber As Integer = FirstWordItem.PDFLine.Index + SearchLineBelowFirstWord
            TargetItems = TargetItems.Where(Function(CurrentPDFItem) CurrentPDFItem.PDFLine.Index = TargetLineNumber).ToList
        End If

        If TargetItems IsNot Nothing AndAlso TargetItems.Count > 0 Then ReturnLineItems = TargetItems

        Return ReturnLineItems

    End Function

    ''' <summary>
    ''' Returns the first matching item in page order, or Nothing. Backward visits pages from last
    ''' to first and takes the last match on a page.
    ''' </summary>
    Friend Function SearchFirstWordItem(ByVal FirstWord As String, ByVal SearchSmooth As Boolean, ByVal SearchInPage As Integer, ByVal SearchInLine As Integer, ByVal SearchDirection As SearchDirection) As PDFLineItem
        Dim ReturnItem As PDFLineItem = Nothing
        Dim SearchFromPage As Integer = 0
        Dim SearchUntilPage As Integer = 0
        Dim SearchLineItems As List(Of PDFLineItem)


        'Initial Search direction 
        Dim SearchDirectionStep As Integer = 1


        'Detrmine the search item  direction
        Select Case SearchDirection
            Case SearchDirection.Forward
                SearchDirectionStep = 1
            Case SearchDirection.BackWard
                SearchDirectionStep = -1
        End Select

        'Detrmine the page serach direction
        If SearchInPage = -1 Then
            ' SearchInPage below -1 sets neither bound and leaves both at 0, so only page 0 is
            ' searched.
            Select Case SearchDirection
                Case SearchDirection.Forward
                    SearchFromPage = 0
                    SearchUntilPage = _CurrentPDF.Pages.Count - 1
                Case SearchDirection.BackWard
                    SearchFromPage = _CurrentPDF.Pages.Count - 1
                    SearchUntilPage = 0
            End Select
        End If

        'If ONLY a specific page should be searched!
        If SearchInPage >= 0 Then
            ' A fixed page is visited exactly once in either direction, because start and end are
            ' equal.
            SearchFromPage = SearchInPage
            SearchUntilPage = SearchFromPage
        End If

        'Start search from page searchpage until page  total page count 
        For SearchPage As Integer = SearchFromPage To SearchUntilPage Step SearchDirectionStep

            'Get a current page
            Dim CurrentPDFPage As PDFPage = _CurrentPDF.Pages.Item(SearchPage)
            SearchLineItems = Nothing

            'Choose the search source list (based on parameters)
            Select Case SearchInLine
                ' SearchInLine below -1 leaves SearchLineItems Nothing, so every page is skipped
                ' and Nothing is returned.
                Case -1
                    SearchLineItems = CurrentPDFPage.AllItems
                Case Is > -1
                    SearchLineItems = CurrentPDFPage.Lines().Item(SearchInLine).Items
            End Select

            If SearchLineItems IsNot Nothing AndAlso SearchLineItems.Count > 0 Then

                Dim TargetItems As List(Of PDFLineItem) = Nothing

                ' Smooth mode trims and lowercases both sides. Otherwise the text must equal
                ' FirstWord with =, untrimmed. Both modes compare the whole item text, not a part.
                If SearchSmooth Then
                    TargetItems = (From CurrentPDFItem As PDFLineItem In SearchLineItems _
                    Where CurrentPDFItem.Text.Trim.ToLower = FirstWord.Trim.ToLower).ToList
                Else
                    TargetItems = (From CurrentPDFItem As PDFLineItem In SearchLineItems _
                        Where CurrentPDFItem.Text = FirstWord).ToList
                End If

                If TargetItems IsNot Nothing AndAlso TargetItems.Count > 0 Then
                    ReturnItem = TargetItems.First()
                    If SearchDirection = SearchDirection.BackWard Then
                        ReturnItem = TargetItems.Last()
                    End If
                End If
                'If the base item if found exit this loop.
                If ReturnItem IsNot Nothing Then Exit For
            End If
        Next
        Return ReturnItem
    End Function

    ''' <summary>
    ''' Failed conversions are swallowed and the item skipped. The list keeps input order but may be
    ''' shorter, and it is never Nothing.
    ''' </summary>
    Private Function GetTypedItems(Of T)(ByVal PDFLineItems As List(Of PDFLineItem)) As List(Of T)
        Dim ReturnItems As New List(Of T)

        If PDFLineItems IsNot Nothing AndAlso PDFLineItems.Count > 0 Then
            Dim currentVal As Object = Nothing
            For Each CurrentLineItem As PDFLineItem In PDFLineItems
                Try
                    currentVal = CurrentLineItem.Text
                    Try
                        ReturnItems.Add(CType(currentVal, T))
                    Catch ex As Exception
                    End Try
                Catch ex As Exception

                End Try
            Next
        End If
        Return ReturnItems
    End Function

    ''' <summary>
    ''' Collects every item containing the string on all visited pages, in visit order, and returns
    ''' an empty list rather than Nothing. An empty string, or a blank one in smooth mode, matches
    ''' every item.
    ''' </summary>
    Friend Function SearchContainingItems(ByVal ContainingString As String, ByVal SearchSmooth As Boolean, ByVal SearchInPage As Integer, ByVal SearchInLine As Integer, ByVal DocumentSearchDirection As SearchDirection) As List(Of PDFLineItem)
        Dim ReturnList As New List(Of PDFLineItem)
        Dim SearchFromPage As Integer = 0
        Dim SearchUntilPage As Integer = 0
        Dim SearchLineItems As List(Of PDFLineItem)


        'Initial Search direction 
        Dim SearchDirectionStep As Integer = 1

        'Detrmine the search item  direction
        Select Case DocumentSearchDirection
            Case SearchDirection.Forward
                SearchDirectionStep = 1
            Case SearchDirection.BackWard
                SearchDirectionStep = -1
        End Select


        ' The page range follows the same rules as in SearchFirstWordItem, including page 0 only
        ' for values below -1.
        If SearchInPage = -1 Then
            Select Case DocumentSearchDirection
                Case SearchDirection.Forward
                    SearchFromPage = 0
                    SearchUntilPage = _CurrentPDF.Pages.Count - 1
                Case SearchDirection.BackWard
                    SearchFromPage = _CurrentPDF.Pages.Count - 1
                    SearchUntilPage = 0
            End Select
        End If


        'If ONLY a specific page should be searched!
        If SearchInPage >= 0 Then
            SearchFromPage = SearchInPage
            SearchUntilPage = SearchFromPage
        End If


        'Start search from page searchpage until page  total page count 
        For SearchPage As Integer = SearchFromPage To SearchUntilPage Step SearchDirectionStep

            'Get a current page
            Dim CurrentPDFPage As PDFPage = _CurrentPDF.Pages.Item(SearchPage)
            SearchLineItems = Nothing

            'Choose the search source list (based on parameters)
            Select Case SearchInLine
                Case -1
                    SearchLineItems = CurrentPDFPage.AllItems
                Case Is > -1
                    SearchLineItems = CurrentPDFPage.Lines().Item(SearchInLine).Items
            End Select

            If SearchLineItems IsNot Nothing AndAlso SearchLineItems.Count > 0 Then

                Dim TargetItems As List(Of PDFLineItem) = Nothing

                If SearchSmooth Then
                    TargetItems = (From CurrentPDFItem As PDFLineItem In SearchLineItems _
                    Where CurrentPDFItem.Text.Trim.ToLower.Contains(ContainingString.Trim.ToLower)).ToList
                Else
                    TargetItems = (From CurrentPDFItem As PDFLineItem In SearchLineItems _
                        Where CurrentPDFItem.Text.Contains(ContainingString)).ToList
                End If

                If TargetItems IsNot Nothing AndAlso TargetItems.Count > 0 Then
                    ReturnList.AddRange(TargetItems)
                End If

            End If
        Next
        Return ReturnList
    End Function
End Class
