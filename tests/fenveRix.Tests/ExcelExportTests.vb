Imports System.IO

Public Class ExcelExportTests

    <Fact>
    Public Sub ExportWritesVisibleColumnsAsPrepared()
        ' The columns cover string, decimal, date and boolean values, so each formatting rule of
        ' the export shows up in the expected lines.
        Dim t As New DataTable
        t.Columns.Add("Name", GetType(String))
        t.Columns.Add("Intern", GetType(String))
        t.Columns.Add("Betrag", GetType(Decimal))
        t.Columns.Add("Datum", GetType(Date))
        t.Columns.Add("Aktiv", GetType(Boolean))
        t.Rows.Add("Meier", "a", 1234.5D, New Date(2024, 3, 1), True)
        ' The DBNull amount in this row tests the empty-value case. The expected sheet shows it
        ' written as 0.
        t.Rows.Add("Huber", "b", DBNull.Value, New Date(2024, 12, 31), False)
        ' The files that exist before the export are recorded, so that Except(before).Single()
        ' finds exactly the one sheet this run made. A leftover or second new file makes Single
        ' throw.
        Dim before = Directory.GetFiles(Path.GetTempPath(), "Excel_*.txt")
        Using f As New Form, g As New DataGridView With {.Dock = DockStyle.Fill}
            f.Controls.Add(g)
            g.DataSource = t
            f.Show()
            ' The column is hidden only after Show, once binding has created the grid's columns.
            ' Its absence from the expected header shows that hidden columns are skipped.
            g.Columns("Intern").Visible = False
            Ixnovia.Application.fenveRix.Universal.DataGridViewToExcel(g, True)
        End Using
        ' The stand-in saved the sheet when the export made Excel visible; the last line is the grid's new row.
        Dim sheet = Directory.GetFiles(Path.GetTempPath(), "Excel_*.txt").Except(before).Single()
        ' Tabs become pipes so the expected rows can be written as readable strings.
        Dim lines = File.ReadAllLines(sheet).Select(Function(l) l.Replace(vbTab, "|")).ToArray()
        File.Delete(sheet)
        ' The expected lines show decimals with a comma, dates as dd.MM.yyyy, True as "x", and
        ' False or empty cells as nothing.
        Assert.Equal({"Name|Betrag|Datum|Aktiv", "Meier|1234,5|01.03.2024|x", "Huber|0|31.12.2024|", "|0||"}, lines)
    End Sub

    <Fact>
    Public Sub InternalTablesShowTheFirstTableAndExportIt()
        Dim Ds As New DataSet
        Ds.Tables.Add("Beta").Columns.Add("Wert")
        Ds.Tables.Add("Alpha").Columns.Add("Name")
        Ds.Tables("Alpha").Rows.Add("Meier")
        Dim before = Directory.GetFiles(Path.GetTempPath(), "Excel_*.txt")
        Using Tables As New Ixnovia.Application.fenveRix.frmInternalTables(Ds)
            Tables.Show()
            Application.DoEvents()
            Assert.Same(Ds.Tables("Alpha"), Tables.DataGridView1.DataSource)
            Tables.ToolStripButtonExportToExcel.PerformClick()
        End Using
        Dim sheet = Directory.GetFiles(Path.GetTempPath(), "Excel_*.txt").Except(before).Single()
        Assert.Equal({"Name", "Meier", ""}, File.ReadAllLines(sheet))
        File.Delete(sheet)
    End Sub

End Class
