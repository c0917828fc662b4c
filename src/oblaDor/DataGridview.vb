''' <summary>
''' A grid where Enter moves to the next writable visible cell instead of down, and clicking an
''' editable combo cell opens its list.
''' </summary>
Public Class DataGridview
    Inherits System.Windows.Forms.DataGridView

    ''' <summary> 
    ''' This event is raised when the content action is changed and does not take action on the attempt
    ''' </summary> 
    Public Event ValueChanging()
    ''' <summary> 
    ''' This event is raised when the esc-Key has been pressed by user
    ''' </summary>
    Public Event Escaped()
    ''' <summary> 
    ''' This event is raised when the enter-Key has been pressed by user and the cell value validation fails
    ''' </summary>
    Public Event EnterPressed()

    Public Event CellFKeyPressed(ByVal keyData As Keys)

    Private ixnoviaColor As Color = Color.FromArgb(127, 20, 29)
    Private ControlColor As Color = Color.FromArgb(240, 240, 240)

    Public Sub New()
        With Me
            .RowsDefaultCellStyle.SelectionBackColor = ixnoviaColor
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
            .RowHeadersDefaultCellStyle.SelectionBackColor = ixnoviaColor
            .DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            .CellBorderStyle = DataGridViewCellBorderStyle.None
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .BackgroundColor = ControlColor
            .GridColor = SystemColors.ControlDark
        End With
    End Sub
    Private MyOpenCombosOnClick As Boolean = True

    Public Property OpenCombosOnCellMouseClick As Boolean
        Get
            Return MyOpenCombosOnClick
        End Get
        Set(value As Boolean)
            MyOpenCombosOnClick = value
        End Set
    End Property

    ''' <summary>
    ''' Only the key code bits are compared, so Enter with any modifier also goes to
    ''' ProcessRightKey. This path covers Enter while a cell editor is active.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If (keyData And Keys.KeyCode) = Keys.Return Then
            Return ProcessRightKey(keyData)
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    ''' <summary> 
    ''' Raise events ValueChanging,Escaped
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        ' Raised for every key message the editor forwards, so one keystroke can raise it more
        ' than once. The key is never consumed here.
        RaiseEvent ValueChanging()

        Return MyBase.ProcessKeyPreview(m)
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' This is an exact comparison, so Escape with Shift or Ctrl does not raise Escaped.
        If keyData = Keys.Escape Then
            RaiseEvent Escaped()
        End If

        Select Case keyData
            ' Only bare F1 to F12 match, because modifier bits push keyData outside this range.
            ' Base handling still runs after the event.
            Case Keys.F1 To Keys.F12
                RaiseEvent CellFKeyPressed(keyData)
        End Select

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary> 
    ''' Raise ValueChanging, EnterPressed and MoveToNextCell
    ''' </summary>
    ''' <param name="keyData"> keyData parameter from event, triggered by a key press </param>
    ''' <returns> true when the enter is handled, false when not </returns>
    Public Function ProcessRightKey(ByVal keyData As Keys) As Boolean

        ' Enter pressed
        If (keyData And Keys.KeyCode) = Keys.Return AndAlso Me.CurrentCell IsNot Nothing Then

            Dim rowIndex As Integer = Me.Rows(Me.CurrentCell.RowIndex).Index
            Dim ColumnIndex As Integer = Me.CurrentCell.ColumnIndex

            Dim cellIndex As Integer = -1
            ' Scans right from the current column, then each later row from column 0, for a cell
            ' that is visible and not read-only. A cell is visible only when both its row and
            ' column are, so hidden rows are skipped. Example: with column 1 read-only, Enter in
            ' column 0 lands in column 2 of the same row, and Enter in the last writable column
            ' goes to the first writable cell of the next row.
            While cellIndex < 0
                For i As Integer = ColumnIndex + 1 To Me.Columns.Count - 1
                    If Me.Rows(rowIndex).Cells(i).Visible AndAlso Not Me.Rows(rowIndex).Cells(i).ReadOnly Then
                        cellIndex = i
                        Exit For
                    End If
                Next
                If cellIndex < 0 Then
                    rowIndex += 1
                    ColumnIndex = -1
                End If

                ' get rid of not visible rows at the end of grid
                If rowIndex > Me.Rows.Count - 1 Then Exit While
            End While

            ' down new row ?
            If rowIndex < Me.Rows.Count Then
                ' The new-row placeholder is part of Rows, so Enter on the last data row can move
                ' into it. When no cell is found, the base right-key handling runs.
                Try
                    ' Setting CurrentCell can throw when the cell cannot take focus. In that case
                    ' the key is still reported as handled and EnterPressed is not raised.
                    Me.CurrentCell = Me.Rows(rowIndex).Cells(cellIndex)
                    RaiseEvent EnterPressed()
                    Return True
                Catch ex As Exception ' When code attempts to move to a cell that cannot receive focus
                    Return True
                End Try
            End If
        End If

        Return MyBase.ProcessRightKey(keyData)
    End Function

    ''' <summary> 
    ''' Raise ValueChanging, EnterPressed and MoveToNextCell
    ''' </summary>
    ''' <param name="e"> e parameter from event, triggered by a key press </param>
    ''' <returns> true when the enter is handled, false when not </returns>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        ' Applies the same Enter handling when the grid itself has the key and no editor is open.
        If e.KeyCode = Keys.Return Then
            Return ProcessRightKey(e.KeyData)
        Else
            Return MyBase.ProcessDataGridViewKey(e)
        End If
    End Function

    Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
        ' The base runs first so the clicked cell is already current before editing starts.
        MyBase.OnCellMouseClick(e)


        Dim DoIt As Boolean = True
        Dim ClickedCell As DataGridViewCell = Nothing

        If OpenCombosOnCellMouseClick = False Then DoIt = False

        If DoIt Then
            Try
                ' Header clicks give an index of -1 and throw here, leaving ClickedCell as Nothing
                ' so nothing opens.
                ClickedCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
                If ClickedCell.ReadOnly Then ClickedCell = Nothing
            Catch ex As Exception

            End Try
        End If

        If DoIt AndAlso ClickedCell Is Nothing Then
            DoIt = False
        End If

        If DoIt AndAlso (Not ClickedCell.ReadOnly Or Not ClickedCell.Visible) Then
            DoIt = True
        End If

        If DoIt AndAlso Not TypeOf (ClickedCell) Is DataGridViewComboBoxCell Then
            DoIt = False
        End If


        If DoIt Then
            ' BeginEdit creates the combo editor, and F4 then drops its list. SendKeys queues the
            ' key to whichever control has focus when it is processed.
            Me.BeginEdit(False)
            SendKeys.Send("{F4}")
        End If

    End Sub

    ''' <summary>
    ''' Forces a pending edit to commit by moving to the new row and back. Returns True when nothing
    ''' is dirty or when the move left the current row. Returns False when the move was refused or
    ''' one of the listed exceptions occurred.
    ''' </summary>
    Public Function AcceptChanges() As Boolean
        Dim Result As Boolean = True

        If (IsCurrentCellDirty Or IsCurrentRowDirty) Then
            Result = False

            Dim NewCurrentCell As DataGridViewCell
            Dim OldCurrentCell As DataGridViewCell = CurrentCell
            Dim OldSelectedCell As DataGridViewSelectedCellCollection = SelectedCells
            Dim OldAllowUserToAddRows As Boolean = AllowUserToAddRows

            ' Enabled for the duration so NewRowIndex points at an existing row. The previous
            ' setting is restored afterwards.
            AllowUserToAddRows = True
            Try
                Me.SuspendLayout()

                ' Adding the new Line
                NewCurrentCell = Rows(NewRowIndex).Cells(FirstDisplayedScrollingColumnIndex)

                If NewCurrentCell IsNot Nothing Then

                    CurrentCell = NewCurrentCell

                    ' An unchanged row index means validation kept the current cell in place, so
                    ' nothing was committed.
                    If OldCurrentCell.RowIndex <> NewCurrentCell.RowIndex Then
                        Result = True
                        ' Ensure the selectin Rows before the new Line
                        For Each oldCell As DataGridViewCell In SelectedCells
                            oldCell.Selected = False
                        Next
                        ' Reset the current cell
                        CurrentCell = OldCurrentCell
                        If OldSelectedCell IsNot Nothing AndAlso OldSelectedCell.Count > 0 Then
                            For Each oldCell As DataGridViewCell In OldSelectedCell
                                oldCell.Selected = True
                            Next
                        End If
                    End If

                    If Not AllowUserToAddRows Then
                        Me.Rows.Remove(Rows(NewCurrentCell.RowIndex))
                    End If
                End If
            Catch ex As Exception
                ' don't consume unexpected exception
                Dim Expected As Boolean = False
                If TypeOf (ex) Is InvalidOperationException Then Expected = True
                If TypeOf (ex) Is Data.EvaluateException Then Expected = True
                ' ArgumentOutOfRangeException derives from ArgumentException, so a
                ' FirstDisplayedScrollingColumnIndex of -1 ends here and the result is False.
                If TypeOf (ex) Is ArgumentException Then Expected = True

                If Not Expected Then
                    Throw ex
                End If
            Finally
                AllowUserToAddRows = OldAllowUserToAddRows
                Me.ResumeLayout()
            End Try
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Clears the selection and the current cell, then scrolls back to the first row.
    ''' </summary>
    Public Sub DeselectAll()

        For Each DGridCell As DataGridViewCell In SelectedCells
            DGridCell.Selected = False
        Next

        CurrentCell = Nothing

        If RowCount > 0 Then FirstDisplayedScrollingRowIndex = 0

    End Sub

    ''' <summary>
    ''' The width needed to show every visible column: the visible column widths, the row headers
    ''' when shown, the right margin and the first VScrollBar child. The scrollbar is matched by
    ''' type only, not by its Visible state.
    ''' </summary>
    Public Function NeededWidth() As Integer
        Dim Result As Integer = 0

        For Each DGridColumn As DataGridViewColumn In Columns
            If DGridColumn.Visible Then
                Result += DGridColumn.Width
            End If
        Next

        If RowHeadersVisible Then
            Result += RowHeadersWidth
        End If
        Result += Margin.Right

        ' adding the width of possible scrollbars
        For Each ControlObject As Control In Controls
            If TypeOf (ControlObject) Is VScrollBar Then
                Result += ControlObject.Width
                Exit For
            End If
        Next

        Return Result

    End Function

    ''' <summary>
    ''' Adds the column header height even when headers are hidden, and every row including hidden
    ''' ones and the new-row placeholder. No horizontal scrollbar height is added.
    ''' </summary>
    Public Function NeededHeight() As Integer
        Dim Result As Integer = 0

        Result = ColumnHeadersHeight

        For Each DgridRow As DataGridViewRow In Rows
            Result += DgridRow.Height
        Next

        Result += Margin.Bottom

        Return Result
    End Function
End Class
