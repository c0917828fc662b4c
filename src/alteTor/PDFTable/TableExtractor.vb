' Extracts a table from a PDF page by page. GetTable first asks GetTableTerminations for each
' selected page's vertical region, which is found by matching header sequences from the top and
' footer sequences from the bottom. GetPageTableRows then turns each text line inside a region
' into a row by sorting its items into columns by their horizontal bounds. Rows from all pages are
' appended in page order into one Table. Line matching rests on IsSequenceMatching, which compares
' words in order and without regard to case.
Namespace PDFTable
    Friend Class TableExtractor

#Region "TableTerminationInfo Class"

        ''' <summary>
        ''' Carries one page and the vertical range, from TableStartBound to TableEndBound, in which
        ''' that page's table rows lie.
        ''' </summary>
        Private Class TableTerminationInfo

#Region "Fields"

            Private _Page As PDFPage
            Private _TableStartBound As Decimal
            Private _TableEndBound As Decimal

#End Region

#Region "Constructors"

            Friend Sub New(ByVal Page As PDFPage,
                        ByVal TableStartBound As Decimal,
                        ByVal TableEndBound As Decimal)

                _Page = Page
                _TableStartBound = TableStartBound
                _TableEndBound = TableEndBound

            End Sub

#End Region

#Region "Properties"

            Friend ReadOnly Property Page As PDFPage
                Get
                    Return _Page
                End Get
            End Property

            Friend ReadOnly Property TableStartBound As Decimal
                Get
                    Return _TableStartBound
                End Get
            End Property

            Friend ReadOnly Property TableEndBound As Decimal
                Get
                    Return _TableEndBound
                End Get
            End Property

#End Region

        End Class

#End Region

        ''' <summary>
        ''' Returns Nothing when no page yields a region or no region yields a row, so callers must
        ''' check for Nothing rather than for an empty table. Page indexes are inclusive, and a
        ''' negative one means all pages.
        ''' </summary>
        Friend Function GetTable(ByVal PDF As PDF,
                                 ByVal TableDescription As TableDescription,
                                 ByVal PageIndexFrom As Integer,
                                 ByVal PageIndexTo As Integer) As Table

            Dim Table As Table = Nothing

            Dim PageRows As New List(Of TableRow)

            Dim TableTerminations As List(Of TableTerminationInfo) = GetTableTerminations(PDF, TableDescription, PageIndexFrom, PageIndexTo)

            If TableTerminations IsNot Nothing AndAlso TableTerminations.Count > 0 Then

                For Each TerminationInfo As TableTerminationInfo In TableTerminations

                    Dim CurrentPageRows As List(Of TableRow) = GetPageTableRows(TerminationInfo, TableDescription.ColumnDescriptions)

                    If CurrentPageRows IsNot Nothing AndAlso CurrentPageRows.Count > 0 Then
                        PageRows.AddRange(CurrentPageRows)
                    End If

                Next

                ' The Table is created only once rows exist. Its columns are the same description
                ' objects the cells were given.
                If PageRows.Count > 0 Then

                    Table = New Table(TableDescription)

                    Table.Rows.AddRange(PageRows)

                End If

            End If

            Return Table

        End Function

        ''' <summary>
        ''' Both indexes must be non-negative to select a range: From 2 and To 4 take pages 2, 3 and
        ''' 4, while -1 in either takes every page. Pages without a region are left out, and an
        ''' empty result comes back as Nothing.
        ''' </summary>
        Private Function GetTableTerminations(ByVal PDF As PDF,
                                              ByVal TableDescription As TableDescription,
                                              ByVal PageIndexFrom As Integer,
                                              ByVal PageIndexTo As Integer) As List(Of TableTerminationInfo)

            Dim TableTerminations As List(Of TableTerminationInfo) = Nothing

            Dim PDFPages As New List(Of PDFPage)

            If PageIndexFrom > -1 AndAlso PageIndexTo > -1 Then

                For i = PageIndexFrom To PageIndexTo

                    PDFPages.Add(PDF.Pages(i))

                Next

            Else

                PDFPages = PDF.Pages

            End If

            If PDF IsNot Nothing AndAlso
               PDF.Pages.Count > 0 Then

                Dim FoundTableTerminations As New List(Of TableTerminationInfo)

                For Each Page As PDFPage In PDFPages

                    Dim TerminationInfo As TableTerminationInfo = GetTableTerminations(Page, TableDescription)

                    If TerminationInfo IsNot Nothing AndAlso
                       TerminationInfo.Page IsNot Nothing Then

                        FoundTableTerminations.Add(TerminationInfo)
                    End If

                Next

                If FoundTableTerminations.Count > 0 Then
                    TableTerminations = FoundTableTerminations
                End If

            End If

            Return TableTerminations

        End Function

        ''' <summary>
        ''' Finds one page's table region. The page is rejected (Nothing) when it has no text, or
        ''' when header sequences exist and none matches unless PageUpperBoundAsTableStartAllowed is
        ''' set; footers are handled the same way. Without header or footer sequences, the page's
        ''' own upper or lower bound is the limit.
        ''' </summary>
        Private Function GetTableTerminations(ByVal Page As PDFPage,
                                              ByVal TableDescription As TableDescription) As TableTerminationInfo

            Dim TerminationInfo As TableTerminationInfo = Nothing

            Dim VerifySearch As Boolean = True

            If Page.HasText = False Then VerifySearch = False
            If VerifySearch AndAlso
               TableDescription Is Nothing Then VerifySearch = False

            ' These defaults are kept when no header or footer line is found, for instance when
            ' the sequence lists are empty or an Allowed flag lets a failed search through.
            Dim TableStartBound As Decimal = Page.UpperBound()
            Dim StartLine As PDFLine = Nothing
            Dim StartTerminationSequence As TableTerminationSequence = Nothing

            Dim TableEndBound As Decimal = Page.LowerBound()
            Dim EndLine As PDFLine = Nothing
            Dim EndTerminationSequence As TableTerminationSequence = Nothing

            If VerifySearch AndAlso
               TableDescription.HeaderTerminationSequences IsNot Nothing AndAlso
               TableDescription.HeaderTerminationSequences.Count > 0 Then

                VerifySearch = False

                ' Sequences are tried in list order and the first one that matches wins; the later
                ' ones are not tried.
                For Each TerminationSequence As TableTerminationSequence In TableDescription.HeaderTerminationSequences

                    StartLine = GetStartSequenceLine(Page, Nothing, 0, TerminationSequence)
                    StartTerminationSequence = TerminationSequence

                    If StartLine IsNot Nothing Then
                        VerifySearch = True
                        Exit For
                    End If

                Next

                If TableDescription.PageUpperBoundAsTableStartAllowed = True Then VerifySearch = True

            End If

            If VerifySearch AndAlso
               TableDescription.FooterTerminationSequences IsNot Nothing AndAlso
               TableDescription.FooterTerminationSequences.Count > 0 Then

                VerifySearch = False

                For Each TerminationSequence As TableTerminationSequence In TableDescription.FooterTerminationSequences

                    EndLine = GetEndSequenceLine(Page, Nothing, 0, TerminationSequence)
                    EndTerminationSequence = TerminationSequence

                    If EndLine IsNot Nothing Then
                        VerifySearch = True
                        Exit For
                    End If

                Next

                If TableDescription.PageLowerBoundAsTableEndAllowed = True Then VerifySearch = True

            End If

            If VerifySearch = True Then

                If StartLine IsNot Nothing Then
                    ' With TakeTerminationLine, the region starts at the header line's upper
                    ' bound, so the header line itself passes the UpperBound >= TableStartBound
                    ' test in GetPageTableRows and becomes a row. Otherwise the region starts at
                    ' the line's lower bound.
                    If StartTerminationSequence.TakeTerminationLine = True Then
                        TableStartBound = StartLine.UpperBound
                    Else
                        TableStartBound = StartLine.LowerBound
                    End If
                End If

                If EndLine IsNot Nothing Then
                    ' Mirrors the header case: True ends the region at the footer line's lower
                    ' bound so that line is kept, and False ends it at the line's upper bound.
                    If EndTerminationSequence.TakeTerminationLine = True Then
                        TableEndBound = EndLine.LowerBound
                    Else
                        TableEndBound = EndLine.UpperBound
                    End If
                End If

                TerminationInfo = New TableTerminationInfo(Page, TableStartBound, TableEndBound)

            End If

            Return TerminationInfo

        End Function

        Private Function GetStartSequenceLine(ByVal Page As PDFPage,
                                              ByVal PDFLineStart As PDFLine,
                                              ByVal SequenceLine As Integer,
                                              ByVal TerminationSequence As TableTerminationSequence) As PDFLine

            Dim PDFLine As PDFLine = Nothing

            Dim SequenceLineCount As Integer = TerminationSequence.SequenceLines.Count - 1

            Dim LineStart As Integer = 0

            ' A line's Index is used directly as a position in Page.Lines, so each line's Index
            ' must equal its place in that list.
            If PDFLineStart IsNot Nothing Then LineStart = PDFLineStart.Index

            For i = LineStart To Page.Lines.Count - 1

                Dim CurrentPDFLine As PDFLine = Page.Lines.Item(i)

                If IsSequenceMatching(CurrentPDFLine,
                                      TerminationSequence.SequenceLines.Item(SequenceLine).SequenceLineWords,
                                      TerminationSequence.SequenceLines.Item(SequenceLine).SequenceSearchMode) = True Then

                    If SequenceLine < SequenceLineCount Then

                        ' A match on the page's last line with sequence lines still outstanding
                        ' cannot continue, so the loop simply goes on and ends.
                        If CurrentPDFLine.Index + 1 <= Page.Lines.Count - 1 Then

                            SequenceLine += 1

                            PDFLine = GetStartSequenceLine(Page,
                                                           Page.Lines.Item(CurrentPDFLine.Index + 1),
                                                           SequenceLine,
                                                           TerminationSequence)

                            Exit For

                        End If

                    Else

                        PDFLine = CurrentPDFLine

                        Exit For

                    End If

                End If

            Next

            Return PDFLine

        End Function

        Private Function GetEndSequenceLine(ByVal Page As PDFPage,
                                            ByVal PDFLineStart As PDFLine,
                                            ByVal SequenceLine As Integer,
                                            ByVal TerminationSequence As TableTerminationSequence) As PDFLine

            Dim PDFLine As PDFLine = Nothing

            Dim SequenceLineCount As Integer = TerminationSequence.SequenceLines.Count - 1

            Dim LineStart As Integer = Page.Lines.Count - 1

            If PDFLineStart IsNot Nothing Then LineStart = PDFLineStart.Index

            For i = LineStart To 0 Step -1

                Dim CurrentPDFLine As PDFLine = Page.Lines.Item(i)

                If IsSequenceMatching(CurrentPDFLine,
                                      TerminationSequence.SequenceLines.Item(SequenceLine).SequenceLineWords,
                                      TerminationSequence.SequenceLines.Item(SequenceLine).SequenceSearchMode) = True Then

                    If SequenceLine < SequenceLineCount Then

                        If CurrentPDFLine.Index - 1 >= 0 Then

                            SequenceLine += 1

                            PDFLine = GetEndSequenceLine(Page,
                                                         Page.Lines.Item(CurrentPDFLine.Index - 1),
                                                         SequenceLine,
                                                         TerminationSequence)

                            Exit For

                        End If

                    Else

                        PDFLine = CurrentPDFLine

                        Exit For

                    End If

                End If

            Next

            Return PDFLine

        End Function

        ''' <summary>
        ''' Each sequence word must equal some item's text after Trim and ToUpper, and the matched
        ''' items must come in the same order as the words. Part lets other items lie between or
        ''' around them. Complete also requires as many items as words, so the line must consist of
        ''' exactly those words. Example: words Pos, Menge against items Pos, Art, Menge match in
        ''' Part (items 0 and 2) but not in Complete (3 items, 2 words).
        ''' </summary>
        Private Function IsSequenceMatching(ByVal PDFLine As PDFLine,
                                            ByVal SequenceWords As List(Of String),
                                            ByVal SearchMode As TableSequenceLine.TableTerminationSequenceSearchMode) As Boolean

            Dim IsMatching As Boolean = False

            Dim PrerequisitesMet As Boolean = True

            ' An empty line or an empty word list never matches.
            If PDFLine.Items Is Nothing OrElse
               PDFLine.Items.Count = 0 Then

                PrerequisitesMet = False

            End If

            If SequenceWords Is Nothing OrElse
               SequenceWords.Count = 0 Then

                PrerequisitesMet = False

            End If

            If PrerequisitesMet = True AndAlso
               SearchMode = TableSequenceLine.TableTerminationSequenceSearchMode.Complete AndAlso
               SequenceWords.Count <> PDFLine.Items.Count Then

                PrerequisitesMet = False

            End If

            If PrerequisitesMet = True Then

                Dim PreviousItemIndex As Integer = -1
                Dim StartItemIndex As Integer = 0

                For SequenceWordIndex As Integer = 0 To SequenceWords.Count - 1

                    Dim CurrentItemIndex As Integer = -1

                    ' Searching from StartItemIndex, one past the last matched item, keeps the
                    ' word order and stops one item from matching two words.
                    For ItemIndex As Integer = StartItemIndex To PDFLine.Items.Count - 1

                        If SequenceWords.Item(SequenceWordIndex).Trim.ToUpper = PDFLine.Items.Item(ItemIndex).Text.Trim.ToUpper Then

                            CurrentItemIndex = ItemIndex

                            Exit For

                        End If

                    Next

                    If CurrentItemIndex = -1 Then

                        PrerequisitesMet = False

                        Exit For

                    Else

                        If CurrentItemIndex > PreviousItemIndex Then

                            PreviousItemIndex = CurrentItemIndex
                            StartItemIndex = CurrentItemIndex + 1

                        Else

                            PrerequisitesMet = False

                            Exit For

                        End If

                    End If

                Next

                If PrerequisitesMet = True Then

                    IsMatching = True

                End If

            End If

            Return IsMatching

        End Function

        ''' <summary>
        ''' Builds one row per page line whose UpperBound is at least TableStartBound and whose
        ''' LowerBound is at most TableEndBound, ordered by UpperBound. Lines are never merged, so
        ''' text wrapped over two lines gives two rows. Returns Nothing if nothing qualifies.
        ''' </summary>
        Private Function GetPageTableRows(ByVal TableTerminationInfo As TableTerminationInfo,
                                          ByVal ColumnDescriptions As List(Of TableColumnDescription)) As List(Of TableRow)

            Dim TableRows As List(Of TableRow) = Nothing

            Dim PrerequisitesMet As Boolean = True
            Dim TempTableRows As New List(Of TableRow)

            Dim PDFLines As List(Of PDFLine) = Nothing

            If TableTerminationInfo Is Nothing OrElse
               TableTerminationInfo.Page Is Nothing Then

                PrerequisitesMet = False

            End If

            If PrerequisitesMet = True Then

                If ColumnDescriptions Is Nothing OrElse
                   ColumnDescriptions.Count = 0 Then

                    PrerequisitesMet = False

                End If

            End If

            If PrerequisitesMet = True Then

                PDFLines = TableTerminationInfo.Page.Lines.
                    Where(Function(CurrentPDFLine As PDFLine)
                              Return CurrentPDFLine.UpperBound >= TableTerminationInfo.TableStartBound AndAlso
                            CurrentPDFLine.LowerBound <= TableTerminationInfo.TableEndBound
                          End Function).
                    OrderBy(Function(CurrentPDFLine As PDFLine)
                                Return CurrentPDFLine.UpperBound
                            End Function).ToList

                If PDFLines Is Nothing OrElse
                   PDFLines.Count = 0 Then

                    PrerequisitesMet = False

                End If

            End If

            If PrerequisitesMet = True Then

                For Each PDFLine As PDFLine In PDFLines

                    Dim TableRow As New TableRow

                    ' Columns are handled independently, so with overlapping bounds the same item
                    ' can land in several cells of one row.
                    For Each ColumnDescription As TableColumnDescription In ColumnDescriptions

                        Dim CurrentColumnDescription As TableColumnDescription = ColumnDescription

                        Dim CurrentLineItems As List(Of PDFLineItem) = Nothing

                        ' For a column from 100 to 200, an item spanning 150 to 250 is left out
                        ' here but taken by StartsInColumn, while one spanning 95 to 150 is taken
                        ' by neither.
                        If ColumnDescription.ColumnValueRequirement = TableColumnDescription.ColumnValueRequirements.WithinColumn Then

                            CurrentLineItems = PDFLine.Items.
                            Where(Function(CurrentLineItem As PDFLineItem)
                                      Return CurrentLineItem.LeftBound >= CurrentColumnDescription.LeftBound And
                                    CurrentLineItem.RightBound <= CurrentColumnDescription.RightBound
                                  End Function).
                            OrderBy(Function(CurrentLineItem As PDFLineItem)
                                        Return CurrentLineItem.LeftBound
                                    End Function).ToList

                        End If

                        If ColumnDescription.ColumnValueRequirement = TableColumnDescription.ColumnValueRequirements.StartsInColumn Then

                            CurrentLineItems = PDFLine.Items.
                            Where(Function(CurrentLineItem As PDFLineItem)
                                      Return CurrentLineItem.LeftBound >= CurrentColumnDescription.LeftBound And
                                    CurrentLineItem.LeftBound <= CurrentColumnDescription.RightBound
                                  End Function).
                            OrderBy(Function(CurrentLineItem As PDFLineItem)
                                        Return CurrentLineItem.LeftBound
                                    End Function).ToList

                        End If

                        If CurrentLineItems IsNot Nothing AndAlso CurrentLineItems.Count > 0 Then

                            ' Cells are created only for columns that received items. The cell is
                            ' given the description object itself, the same reference the Table's
                            ' Columns list holds.
                            Dim TableCell As New TableCell(TableRow, CurrentColumnDescription, CurrentLineItems)

                            TableRow.TableCells.Add(TableCell)

                        End If

                    Next

                    ' A line with no item in any column yields no row, so text inside the region
                    ' but outside all columns is dropped.
                    If TableRow.TableCells IsNot Nothing AndAlso
                       TableRow.TableCells.Count > 0 Then

                        TempTableRows.Add(TableRow)

                    End If

                Next

                If TempTableRows.Count > 0 Then TableRows = TempTableRows

            End If

            Return TableRows

        End Function

    End Class
End Namespace
