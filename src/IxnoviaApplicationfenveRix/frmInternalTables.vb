' Shows any table of a given DataSet in a grid, picked by name from a toolbar combo box, and can
' export the grid to Excel. The constructor fills the combo box with sorted table names; the
' _Shown flag keeps selection changes from loading the grid until the form is displayed, when the
' Shown handler loads the selected table.
Imports Ixnovia.Application.fenveRix.Universal

Friend Class frmInternalTables
    Private _DataSet As DataSet = Nothing
    Private _Shown As Boolean = False

    Friend Sub New(DataSet As DataSet)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _DataSet = DataSet

        ' Any SelectedIndexChanged raised by binding this list is ignored while _Shown is still
        ' False.
        Dim sortlist As ArrayList = New ArrayList

        For Each dTable As DataTable In DataSet.Tables
            sortlist.Add(dTable.TableName)
        Next

        sortlist.Sort()

        ToolStripComboBoxTables.ComboBox.DataSource = sortlist

        ' Window setzen
        WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmInternalTables_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        _Shown = True
        ' Shows the table that the list selected in the constructor.
        ToolStripComboBoxTables_SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub ToolStripComboBoxTables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxTables.SelectedIndexChanged
        If _Shown Then
            Dim dTable As DataTable = _DataSet.Tables(ToolStripComboBoxTables.ComboBox.SelectedItem.ToString)

            DataGridView1.DataSource = dTable
            DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Auto-sizing is skipped for large tables: 999 rows are resized, 1000 are not, since
            ' resizing measures every cell.
            If dTable.Rows.Count < 1000 Then
                DataGridView1.AutoResizeColumns()
                DataGridView1.AutoResizeRows()
            End If

        End If

    End Sub

    Private Sub ToolStripButtonExportToExcel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportToExcel.Click
        If Not DataGridView1.DataSource Is Nothing Then
            Try
                DataGridViewToExcel(DataGridView1, True)
            Catch ex As Exception
                MsgBox("Das Exportieren der Anzeige nach Excel hat nicht funktioniert." & vbCrLf &
                       ex.Message & vbCrLf &
                       ex.StackTrace)
            End Try
        End If
    End Sub
End Class
