''' <summary>
''' Shared helpers for a WinForms screen. They find which data field a control, grid cell or grid
''' column is bound to, and find the single control in a collection that is bound to a given field.
''' They export the visible columns of a DataGridView into a new Excel workbook through COM interop.
''' They split a file length into read blocks, replace certain character codes with German letters
''' and symbols, split a billing number into its number and two-digit year, and return the larger of
''' two ResultLevel values. The methods share no state and can be called in any order.
''' </summary>
Friend Class Universal

    Friend Shared Function GetControlDataProperty(c As Object) As String

        ' Types not handled below return the empty string. So does any handled type that throws
        ' while being inspected, because each Catch resets the result.
        Dim ret As String = ""

        ' Set by the first branch whose type matches, so later branches are skipped. The ComboBox
        ' and CheckBox branches set it before looking at bindings, so even an empty result counts
        ' as handled.
        Dim ok As Boolean = False

        Try
            If TypeOf c Is DataGridViewCell Then
                Dim cell As DataGridViewCell = CType(c, DataGridViewCell)
                ' For a cell, the answer is the DataPropertyName of the column that owns it.
                ret = cell.DataGridView.Columns(cell.ColumnIndex).DataPropertyName
                ok = True
            End If
        Catch ex As Exception
            ret = ""
        End Try

        Try
            If TypeOf c Is DataGridViewColumn AndAlso Not ok Then
                ret = CType(c, DataGridViewColumn).DataPropertyName
                ok = True
            End If
        Catch ex As Exception
            ret = ""
        End Try

        Try
            If TypeOf c Is TextBox AndAlso Not ok Then
                Dim txt As TextBox = CType(c, TextBox)
                ' The first binding on either Text or Tag wins, in DataBindings order. With
                ' neither, the result stays empty.
                For Each current As Binding In txt.DataBindings
                    If current.PropertyName = "Text" Then
                        ret = current.BindingMemberInfo.BindingField
                        ok = True
                        Exit For
                    ElseIf current.PropertyName = "Tag" Then
                        ret = current.BindingMemberInfo.BindingField
                        ok = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ret = ""
        End Try

        Try
            If TypeOf c Is ComboBox AndAlso Not ok Then
                Dim combo As ComboBox = CType(c, ComboBox)
                ok = True
                If Not (combo.DataBindings Is Nothing) Then
                    ret = ""
                    ' Only a SelectedValue binding counts here. Without one, the ValueMember below
                    ' is used, so an unbound combo bound only through a data source still yields a
                    ' field name.
                    For Each current As Binding In combo.DataBindings
                        If current.PropertyName = "SelectedValue" Then
                            ret = current.BindingMemberInfo.BindingField
                            Exit For
                        End If
                    Next
                End If
                If ret = "" Then
                    ret = combo.ValueMember
                End If
            End If
        Catch ex As Exception
            ret = ""
        End Try

        Try
            If TypeOf c Is CheckBox AndAlso Not ok Then
                Dim check As CheckBox = CType(c, CheckBox)
                ok = True
                If Not (check.DataBindings Is Nothing) Then
                    ret = ""
                    ' Only a Checked binding counts. A checkbox with no such binding returns the
                    ' empty string.
                    For Each current As Binding In check.DataBindings
                        If current.PropertyName = "Checked" Then
                            ret = current.BindingMemberInfo.BindingField
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ret = ""
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Only the controls directly in CurrentControls are searched, and a control matches if any of
    ''' its bindings, on any property, uses DataProperty as its field. No match returns Nothing, and
    ''' more than one match raises an ApplicationException instead of choosing one.
    ''' </summary>
    Friend Shared Function GetControlByDataProperty(CurrentControls As Control.ControlCollection, DataProperty As String) As Control

        Dim ret As Control = Nothing

        Dim lstReturn As List(Of Control) = (From CurrentControl As Control In CurrentControls
                                             Where CurrentControl.DataBindings IsNot Nothing _
                                                   AndAlso (From CurrentBinding As Binding In CurrentControl.DataBindings
                                                            Where CurrentBinding.BindingMemberInfo.BindingField = DataProperty).Count > 0
                                             Select CurrentControl).Distinct.ToList

        If lstReturn IsNot Nothing AndAlso lstReturn.Count > 1 Then
            Throw New ApplicationException("Zum DataProperty '" & DataProperty & "' wurden mehrere gebundene Controls gefunden.")
        ElseIf lstReturn IsNot Nothing AndAlso lstReturn.Count = 1 Then
            ret = lstReturn.Item(0)
        End If

        Return ret

    End Function

#Region "'Grid -> Excel'"

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''                       DATAGRIDVIEW AN EXCEL SENDEN                                   ''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Friend Shared Sub DataGridViewToExcel(Grid As DataGridView, LandScape As Boolean)

        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim xlWb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim rowIdx As Integer = 1
        Dim colIdx As Integer = 1
        Dim GridData As Object(,) = Nothing

        Try
            Cursor.Current = Cursors.WaitCursor
            ' Excel is started late-bound and stays hidden until every value and format is
            ' written. That avoids visible redraws, and on failure the Catch can quit a window the
            ' user never saw.
            xlApp = CType(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
            xlWb = xlApp.Workbooks.Add
            xlWs = xlWb.Worksheets(1)

            If LandScape Then
                xlWs.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
            End If

            'FOrmatieren der Spalten
            For Each column As DataGridViewColumn In Grid.Columns
                If column.Visible = True Then
                    Dim Col_Rng As Microsoft.Office.Interop.Excel.Range = xlWs.Columns(colIdx)
                    Col_Rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Select Case column.ValueType.Name
                        Case "DateTime"
                        Case "String"
                            Col_Rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                        Case "Boolean"
                            Col_Rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                        Case "Double", "Decimal"
                            Col_Rng.NumberFormat = "###,###,##0.00"
                    End Select
                    colIdx += 1
                End If
            Next
            rowIdx = 1
            colIdx = 1
            'Spaltenüberschriften schreiben
            For Each column As DataGridViewColumn In Grid.Columns
                If column.Visible = True Then
                    Dim Cell_Rng As Microsoft.Office.Interop.Excel.Range = CType(xlWs.Cells(rowIdx, colIdx), Microsoft.Office.Interop.Excel.Range)
                    Dim strHeader As String = column.HeaderText
                    ' Excel breaks lines inside a cell on a bare LF. A CRLF from a multi-line
                    ' header would show a stray character.
                    strHeader = strHeader.Replace(vbCrLf, vbLf)
                    Cell_Rng.Value = strHeader
                    Cell_Rng.Interior.ColorIndex = 15
                    Cell_Rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Cell_Rng.Font.Bold = True
                    colIdx += 1
                End If
            Next

            'Grid -> XLS
            If Grid.RowCount > 0 Then
                ' The array is filled from index 0, one array row per grid row and one array
                ' column per visible grid column. Hidden columns leave no gap, so the data lines
                ' up with the headers.
                rowIdx = 0
                ReDim GridData(Grid.RowCount, Grid.ColumnCount)

                'Grid -> Array einlesen
                For Each row As DataGridViewRow In Grid.Rows
                    colIdx = 0
                    For Each column As DataGridViewColumn In Grid.Columns
                        If column.Visible = True Then
                            ' EditedFormattedValue is the text the user sees, including an edit
                            ' still in progress, not the underlying bound value.
                            Dim oCellValue As Object = row.Cells(column.Index).EditedFormattedValue
                            Select Case column.ValueType.Name
                                Case "DateTime"
                                    If oCellValue IsNot Nothing Then
                                        GridData(rowIdx, colIdx) = row.Cells(column.Index).EditedFormattedValue
                                    End If
                                Case "Boolean"
                                    'Text ist notwendig, da sonst leere Strings durch dreiwertige Boolean (true false, also in diesem fall null)  durch "False" erstezt werden
                                    GridData(rowIdx, colIdx) = ""
                                    If Not (oCellValue Is Nothing) Then
                                        If Convert.ToBoolean(row.Cells(column.Index).EditedFormattedValue) Then
                                            GridData(rowIdx, colIdx) = "x"
                                        End If
                                    End If
                                Case "Decimal"
                                    ' A blank number cell becomes 0, not an empty cell. That keeps
                                    ' the column numeric for the format set above.
                                    GridData(rowIdx, colIdx) = 0
                                    If oCellValue IsNot Nothing AndAlso oCellValue.ToString.Trim.Length > 0 Then
                                        GridData(rowIdx, colIdx) = Convert.ToDecimal(row.Cells(column.Index).EditedFormattedValue)
                                    End If
                                Case "Double"
                                    GridData(rowIdx, colIdx) = 0
                                    If oCellValue IsNot Nothing AndAlso oCellValue.ToString.Trim.Length > 0 Then
                                        GridData(rowIdx, colIdx) = Convert.ToDouble(row.Cells(column.Index).EditedFormattedValue)
                                    End If
                                Case Else
                                    If oCellValue IsNot Nothing Then
                                        GridData(rowIdx, colIdx) = row.Cells(column.Index).EditedFormattedValue
                                    End If
                            End Select
                            colIdx += 1
                        End If
                    Next
                    rowIdx += 1
                Next
                'Array -> XLS
                xlWs.Range("A2").Resize(Grid.RowCount, Grid.ColumnCount).Value = GridData

                'Spaltenbreite optimieren
                colIdx = 1
                ' AutoFit failures are swallowed, so a sheet without optimal widths is still
                ' shown.
                Try
                    For Each column As DataGridViewColumn In Grid.Columns
                        If column.Visible = True Then
                            Dim Col_Rng As Microsoft.Office.Interop.Excel.Range = xlWs.Columns(colIdx)
                            Col_Rng.AutoFit()
                            colIdx += 1
                        End If
                    Next
                    ' The loop leaves colIdx one past the last visible column. Stepping back makes
                    ' it the right edge used for the border range.
                    colIdx -= 1
                Catch ex As Exception
                End Try

                'Rahmen einfügen
                rowIdx = Grid.Rows.Count + 1
                ' The clamps keep the range at least one cell, even if there are no visible
                ' columns.
                If rowIdx < 1 Then rowIdx = 1
                If colIdx < 1 Then colIdx = 1
                Try
                    With xlWs.Range(xlWs.Cells(1, 1), xlWs.Cells(rowIdx, colIdx)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With xlWs.Range(xlWs.Cells(1, 1), xlWs.Cells(rowIdx, colIdx)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With xlWs.Range(xlWs.Cells(1, 1), xlWs.Cells(rowIdx, colIdx)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With xlWs.Range(xlWs.Cells(1, 1), xlWs.Cells(rowIdx, colIdx)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With xlWs.Range(xlWs.Cells(1, 1), xlWs.Cells(rowIdx, colIdx)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With xlWs.Range(xlWs.Cells(1, 1), xlWs.Cells(rowIdx, colIdx)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                Catch ex As Exception
                End Try
            End If
            ' On success the workbook is handed to the user unsaved. The references are dropped
            ' and a collection is forced so the interop wrappers can be released while Excel keeps
            ' running.
            xlApp.Visible = True
            xlWb.Activate()
            xlWs.Activate()
            Cursor.Current = Cursors.Default
            GridData = Nothing
            xlWs = Nothing
            xlWb = Nothing
            xlApp = Nothing
            GC.Collect()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' The hidden Excel is closed without saving, so it does not keep running.
            If xlWb IsNot Nothing Then xlWb.Close(False)
            If xlApp IsNot Nothing Then xlApp.Quit()
            xlWs = Nothing
            xlWb = Nothing
            xlApp = Nothing
            GC.Collect()
            ' On failure the Excel instance is quit before it was made visible, and the exception
            ' is rethrown to the caller.
            Throw (ex)
        End Try
    End Sub

#End Region

#Region "'Demo Datev'"

#Region "'DATENSTAMM'"

    ''''''''''''''''''''''''''''''''''''''''''''''''
    'Struckturdaten Datenstamm von Datev abrufen''
    ''''''''''''''''''''''''''''''''''''''''''''''''

    Public Shared Sub GetDatevFileMaximumBlockSize(FileName As String, MaxBufferSize As Integer,
        ByRef StandardBlockSize As Integer, ByRef AnzahlStandardBlocks As Integer, ByRef LastBlockSize As Integer)

        ' The out values are reset first, so a caller never sees values from an earlier call if
        ' FileLen throws.
        StandardBlockSize = 0
        AnzahlStandardBlocks = 0
        LastBlockSize = 0

        Dim FileSize As Integer
        ' FileLen returns a Long. CInt raises an OverflowException for files larger than
        ' Integer.MaxValue bytes.
        FileSize = CInt(FileLen(FileName))
        ' A file that fits gives one block of the full size. For example, 800 bytes with a maximum
        ' of 1000 gives 800, 1 and 0.
        If FileSize <= MaxBufferSize Then
            StandardBlockSize = FileSize
            AnzahlStandardBlocks = 1
            LastBlockSize = 0
        Else
            StandardBlockSize = MaxBufferSize
            ' For example, 2500 bytes with a maximum of 1000 gives blocks of 1000, a count of 2
            ' and a last block of 500. An exact multiple such as 2000 gives a last block of 0. A
            ' MaxBufferSize of 0 with a non-empty file reaches this integer division and raises
            ' DivideByZeroException.
            AnzahlStandardBlocks = FileSize \ MaxBufferSize
            LastBlockSize = FileSize - (AnzahlStandardBlocks * MaxBufferSize)
        End If

    End Sub

    ''' <summary>
    ''' The string is rebuilt one character at a time. Characters whose Asc code is not listed are
    ''' copied unchanged, so an empty input returns the empty string. A Nothing input fails on
    ''' Input.Length.
    ''' </summary>
    Public Shared Function ReplaceDatevAsciiMutation(Input As String) As String

        Dim ret As String = ""
        Dim OneChar As String = ""

        For i = 0 To Input.Length - 1 ' Anzahl Zeichen bekommt Lenght - 1 Da der Index halt immer bei 0 Anfängt.

            ' Nimmt den Buchstaben nach Index er wird aber in ASCII Code umgewandelt,
            OneChar = Input.Substring(i, 1)

            ' Es wird bei ASCII codes die bekannten Sonderzeichen geprüft.
            Select Case Asc(OneChar)
                Case 21
                    OneChar = "§"
                Case 129
                    OneChar = "ü"
                Case 132
                    OneChar = "ä"
                Case 142
                    OneChar = "Ä"
                Case 148 ' ´ö´  (NOT UpperCase) 
                    OneChar = "ö"
                Case 153 ' Ö  
                    OneChar = "Ö"
                Case 154 ' Ü
                    OneChar = "Ü"
                ' Two different codes both map to ß, so the replacement cannot be reversed
                ' unambiguously.
                Case 225
                    OneChar = "ß"
                Case 226
                    OneChar = "ß"
                Case 254
                    OneChar = "€"
            End Select
            ret &= OneChar
        Next
        Return ret
    End Function

#End Region

#Region "'Abrechnungsnummer'"

    ''' <summary>
    ''' The split counts from the end after trimming. For example, " 30623 " gives a Nummer of
    ''' "306", and a two-character input gives an empty Nummer. Fewer than two characters makes
    ''' Substring raise ArgumentOutOfRangeException.
    ''' </summary>
    Friend Shared Sub GetAbrechnungsNr(Abrechnungsnummer As String, ByRef Nummer As String, ByRef Jahr As String)
        'Abrechnungsnummer in Einczelteile umwanmdeln
        'die letzten beiden Ziffern immer das Jahr: 30623 -> 23
        Abrechnungsnummer = Abrechnungsnummer.Trim
        Jahr = Abrechnungsnummer.Substring(Abrechnungsnummer.Length - 2)
        Nummer = Abrechnungsnummer.Substring(0, Abrechnungsnummer.Length - 2)
    End Sub


#End Region

#End Region

    ''' <summary>
    ''' When the values are equal, val2 is returned. The result is assigned to the function name
    ''' rather than returned explicitly.
    ''' </summary>
    Public Shared Function Max(val1 As ResultLevel, val2 As ResultLevel) As ResultLevel
        If val1 > val2 Then
            Max = val1
        Else
            Max = val2
        End If
    End Function
End Class
