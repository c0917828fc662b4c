' Describes a named column by its horizontal extent, LeftBound to RightBound, which the extractor
' compares with the left and right bounds of text items to decide what belongs in the column.
Namespace PDFTable
    Public Class TableColumn

#Region "Fields"

        Private _Name As String = ""
        Private _LeftBound As Decimal = 0
        Private _RightBound As Decimal = 0

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Friend, so code outside the assembly makes columns through TableColumnDescription.
        ''' RightBound must exceed LeftBound strictly: bounds of 100 and 100 throw.
        ''' </summary>
        Friend Sub New(ByVal Name As String,
                     ByVal LeftBound As Decimal,
                     ByVal RightBound As Decimal)

            If Name.Trim.Length = 0 Then Throw New ArgumentException("Der Name der Spalte muss angegeben werden!")
            If RightBound <= LeftBound Then Throw New ArgumentException("Der rechte Rand muss größer als der linke Rand sein!")

            _Name = Name
            _LeftBound = LeftBound
            _RightBound = RightBound

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property LeftBound As Decimal
            Get
                Return _LeftBound
            End Get
        End Property

        Public ReadOnly Property RightBound As Decimal
            Get
                Return _RightBound
            End Get
        End Property

#End Region

    End Class
End Namespace
