Namespace PDFTable
    ''' <summary>
    ''' Text items of one line that fall into one column.
    ''' </summary>
    Public Class TableCell

#Region "Fields"

        ''' <summary>
        ''' Row and Column link the cell to its place in the table; _CellValue starts empty and gets
        ''' each item's trimmed text appended once, in the constructor.
        ''' </summary>
        Private _Row As TableRow = Nothing
        Private _Column As TableColumn = Nothing
        Private _Items As List(Of PDFLineItem) = Nothing
        Private _CellValue As String = ""

#End Region

#Region "Constructors"

        ''' <summary>
        ''' All three arguments are checked before any field is set, so a failed check throws
        ''' ArgumentException and no cell is created.
        ''' </summary>
        Public Sub New(ByVal Row As TableRow,
                            ByVal Column As TableColumn,
                            ByVal Items As List(Of PDFLineItem))

            If Row Is Nothing Then Throw New ArgumentException("Zeile der Zelle wurde nicht angegeben!")
            If Column Is Nothing Then Throw New ArgumentException("Spalte der Zelle wurde nicht angegeben!")
            If Items Is Nothing OrElse Items.Count = 0 Then Throw New ArgumentException("Items der Zelle wurden nicht übergeben!")

            ' The caller's list is kept as the same reference, not copied.
            _Row = Row
            _Column = Column
            _Items = Items

            For Each Item As PDFLineItem In Items
                ' Texts are trimmed and joined without a separator: "12" and "500" give "12500".
                _CellValue &= Item.Text.Trim
            Next

        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns that stored list itself, so adding or removing items through it changes
        ''' ToString's output but not CellValue, which was fixed at construction.
        ''' </summary>
        Public ReadOnly Property Items As List(Of PDFLineItem)
            Get
                Return _Items
            End Get
        End Property

        Public ReadOnly Property CellValue As String
            Get
                Return _CellValue
            End Get
        End Property

        Public ReadOnly Property Row As TableRow
            Get
                Return _Row
            End Get
        End Property

        Public ReadOnly Property Column As TableColumn
            Get
                Return _Column
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Joins the untrimmed texts with single spaces: "12" and "500" give "12 500". Items is
        ''' never empty, as the constructor enforces.
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim ReturnString As String = Items.Item(0).Text

            ' Skip(1) leaves out the first item, already taken before the loop, so no leading
            ' space appears; a single-item cell returns that item's text unchanged.
            For Each Item As PDFLineItem In Items.Skip(1)

                ReturnString &= " " & Item.Text

            Next

            Return ReturnString

        End Function

#End Region

    End Class
End Namespace
