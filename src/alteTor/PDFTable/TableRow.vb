' Represents one extracted line as a collection of cells. The extractor creates it empty and fills
' it through TableCells. ToString joins the cells' values in list order with "; " between them,
' and Dispose empties the cell collection.
Namespace PDFTable
    Public Class TableRow
        Implements IDisposable

#Region "Fields"

        Private _TableCells As TableCells = Nothing
        Private _DisposedValue As Boolean = False

#End Region

#Region "Constructors"

        Friend Sub New()

            _TableCells = New TableCells

        End Sub

        ''' <summary>
        ''' Rejects a missing or empty cell collection, so a row built this way starts with at least
        ''' one cell.
        ''' </summary>
        Friend Sub New(ByVal Cells As TableCells)

            If Cells Is Nothing OrElse
                Cells.Count = 0 Then

                Throw New ArgumentException("Zellen wurden nicht angegeben!")

            End If

            _TableCells = Cells

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property TableCells As TableCells
            Get
                Return _TableCells
            End Get
        End Property

#End Region

#Region "Methods"

        Public Overrides Function ToString() As String

            ' Starts from the first cell's value, so the row is expected to hold at least one cell
            ' when this is called.
            Dim ReturnString As String = _TableCells.Item(0).CellValue

            For Each Cell As TableCell In _TableCells.Skip(1)

                ReturnString &= "; " & Cell.CellValue

            Next

            Return ReturnString

        End Function

        Protected Overridable Sub Dispose(disposing As Boolean)

            If Not Me._DisposedValue Then

                If disposing Then

                    Me._TableCells.Clear()

                End If

            End If

            Me._DisposedValue = True

        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose

            Dispose(True)

            GC.SuppressFinalize(Me)

        End Sub

#End Region

    End Class
End Namespace
