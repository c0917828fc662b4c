' Holds a row's table cells and adds a lookup that finds a cell by its column name, ignoring case.
Namespace PDFTable
Public Class TableCells
    Inherits List(Of TableCell)
    Friend Sub New()
    End Sub

    Public Overloads Function Item(ByVal ColumnName As String) As TableCell
        Dim ReturnCell As TableCell = Nothing
        Dim ReturnCells As List(Of TableCell) = (From CurrentCell As TableCell In Me Where CurrentCell.Column.Name.ToLower = ColumnName.ToLower).ToList
        ' Nothing is returned unless exactly one cell matches, so two columns named "Total" and
        ' "TOTAL" give Nothing.
        If ReturnCells IsNot Nothing AndAlso ReturnCells.Count = 1 Then ReturnCell = ReturnCells.Item(0)
        Return ReturnCell
    End Function

    Public Overloads Function Item(ByVal Index As Integer) As TableCell
        Return MyBase.Item(Index)
    End Function
End Class
End Namespace
