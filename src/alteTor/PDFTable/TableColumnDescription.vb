' Adds to a column the rule GetPageTableRows uses to pick a line's items. WithinColumn keeps items
' lying wholly between the bounds. StartsInColumn keeps items whose left edge lies between them,
' even if they run past the right bound.
Namespace PDFTable
    Public Class TableColumnDescription
        Inherits TableColumn

#Region "Enums"

        Public Enum ColumnValueRequirements
            WithinColumn
            StartsInColumn
        End Enum

#End Region

#Region "Fields"

        Private _ColumnValueRequirement As ColumnValueRequirements

#End Region

#Region "Constructors"

        Public Sub New(ByVal Name As String,
                       ByVal LeftBound As Decimal,
                       ByVal RightBound As Decimal,
                       ByVal ColumnValueRequirement As ColumnValueRequirements)

            MyBase.New(Name, LeftBound, RightBound)

            _ColumnValueRequirement = ColumnValueRequirement

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property ColumnValueRequirement As ColumnValueRequirements
            Get
                Return _ColumnValueRequirement
            End Get
        End Property

#End Region

    End Class
End Namespace
