' Holds one extracted table. The constructor copies the column list from a TableDescription, and
' the rows are appended afterwards through the Rows list, which the extractor fills. ToArray
' flattens rows and columns into a string grid whose first row holds the column names. Dispose
' empties both lists, after which ToArray returns Nothing.
Namespace PDFTable
    Public Class Table
        Implements IDisposable

#Region "Fields"

        Private _Name As String = ""
        Private _TableDescription As TableDescription = Nothing
        Private _Rows As New List(Of TableRow)
        ''' <summary>
        ''' Holds the same TableColumnDescription objects as the description, which ToArray relies
        ''' on when it matches cells to columns with Equals.
        ''' </summary>
        Private _Columns As New List(Of TableColumn)
        Private _DisposedValue As Boolean = False

#End Region

#Region "Constructors"

        Friend Sub New(ByVal TableDescription As TableDescription)

            If TableDescription Is Nothing Then Throw New ArgumentException("TableDescription anhand derer die Tabelle erstellt wurde, muss angegeben werden!")

            _Name = TableDescription.Name

            _TableDescription = TableDescription

            ' Adds references, not copies, so each column here is the very object that cells built
            ' from this description are given.
            For Each Column As TableColumnDescription In _TableDescription.ColumnDescriptions

                _Columns.Add(Column)

            Next

        End Sub

#End Region

#Region "Properties"

        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)

                If value.Trim.Length = 0 Then Throw New ArgumentException("Name darf nicht leer sein!")

                _Name = value

            End Set
        End Property

        Public ReadOnly Property Rows As List(Of TableRow)
            Get
                Return _Rows
            End Get
        End Property

        Public ReadOnly Property Columns As List(Of TableColumn)
            Get
                Return _Columns
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns Nothing when there are no rows or no columns. Otherwise data row r goes to grid
        ''' row r + 1. Example: 3 rows and 2 columns give a 4 x 2 array.
        ''' </summary>
        Public Function ToArray() As String(,)

            Dim Array(,) As String = Nothing

            Dim PrerequisitesMet As Boolean = True

            If _Rows Is Nothing OrElse
               _Rows.Count = 0 Then

                PrerequisitesMet = False

            End If

            If _Columns Is Nothing OrElse
               _Columns.Count = 0 Then

                PrerequisitesMet = False

            End If

            If PrerequisitesMet = True Then

                ' ReDim takes upper bounds, so the first dimension 0 to _Rows.Count leaves one
                ' extra row at index 0 for the column names.
                ReDim Array(_Rows.Count, Columns.Count - 1)

                For i = 0 To Columns.Count - 1

                    Array(0, i) = _Columns.Item(i).Name.Replace(vbNewLine, vbLf)

                Next

                For RowIndex As Integer = 0 To Rows.Count - 1

                    Dim CurrentRow As TableRow = _Rows.Item(RowIndex)

                    For ColumnIndex As Integer = 0 To Columns.Count - 1

                        Dim Column As TableColumn = Columns.Item(ColumnIndex)

                        Dim Cell As TableCell = Nothing
                        Try
                            ' Item(0) on an empty list throws, and the empty Catch turns that into
                            ' Cell = Nothing, so that grid entry stays Nothing. When several cells
                            ' share the column, the first one wins. TableColumn and
                            ' TableColumnDescription do not override Equals, so matching is by
                            ' reference.
                            Cell = CurrentRow.TableCells.
                        Where(Function(CurrentCell As TableCell)
                                  Return CurrentCell.Column.Equals(Column)
                              End Function).
                        Select(Function(CurrentCell As TableCell)
                                   Return CurrentCell
                               End Function).ToList.Item(0)
                        Catch ex As Exception
                        End Try

                        If Cell IsNot Nothing AndAlso
                           Cell.Items IsNot Nothing AndAlso
                           Cell.Items.Count > 0 Then

                            Dim CellValue As String = ""

                            ' Item texts are trimmed and joined by one space: " 12 " and "kg" give
                            ' "12 kg". A cell whose items all trim to empty leaves its entry
                            ' Nothing.
                            For Each CellItem As PDFLineItem In Cell.Items
                                If CellValue <> "" Then
                                    CellValue &= " "
                                End If
                                CellValue &= CellItem.Text.Trim
                            Next

                            If CellValue <> "" Then Array(RowIndex + 1, ColumnIndex) = CellValue

                        End If

                    Next

                Next

            End If

            Return Array

        End Function

        ''' <summary>
        ''' Only clears the lists; the rows themselves are not disposed. Repeated calls change
        ''' nothing further.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)

            If Not Me._DisposedValue Then

                If disposing Then

                    _Rows.Clear()
                    _Columns.Clear()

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
