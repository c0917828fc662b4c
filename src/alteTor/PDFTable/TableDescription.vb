' Configures the search for one table: a non-blank name, at least one column, and optional header
' and footer termination sequences that mark where the table starts and ends on each page. The two
' Allowed flags let a page whose header or footer sequences all fail still count, with the page
' edge as that bound. Both flags start False and are changed through their setters. The lists
' passed in are kept by reference, so later changes to them show up here.
Namespace PDFTable
    Public Class TableDescription

#Region "Fields"

        Private _Name As String = ""
        Private _Columndescriptions As List(Of TableColumnDescription) = Nothing
        ''' <summary>
        ''' Nothing or an empty list means no header search: on every page with text, the table
        ''' starts at the page's upper bound.
        ''' </summary>
        Private _HeaderTerminationSequences As List(Of TableTerminationSequence) = Nothing
        Private _FooterTerminationSequences As List(Of TableTerminationSequence) = Nothing
        Private _PageUpperBoundAsTableStartAllowed As Boolean = False
        Private _PageLowerBoundAsTableEndAllowed As Boolean = False
        Private _DisposedValue As Boolean = False

#End Region

#Region "Constructors"

        Public Sub New(ByVal Name As String,
                       ByVal HeaderTerminationSequences As List(Of TableTerminationSequence),
                       ByVal FooterTerminationSequences As List(Of TableTerminationSequence),
                       ByVal ColumnDescriptions As List(Of TableColumnDescription))


            If Name.Trim.Length = 0 Then Throw New ArgumentException("Name der Tabellenbeschreibung wurde nicht angegeben!")
            If ColumnDescriptions Is Nothing OrElse
               ColumnDescriptions.Count = 0 Then Throw New ArgumentException("Es wurde keine Spaltenbeschreibung angegeben.")

            _Name = Name
            _Columndescriptions = ColumnDescriptions
            _HeaderTerminationSequences = HeaderTerminationSequences
            _FooterTerminationSequences = FooterTerminationSequences
            _PageUpperBoundAsTableStartAllowed = PageUpperBoundAsTableStartAllowed
            _PageLowerBoundAsTableEndAllowed = PageLowerBoundAsTableEndAllowed

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property ColumnDescriptions As List(Of TableColumnDescription)
            Get
                Return _Columndescriptions
            End Get
        End Property

        Public ReadOnly Property HeaderTerminationSequences As List(Of TableTerminationSequence)
            Get
                Return _HeaderTerminationSequences
            End Get
        End Property

        Public ReadOnly Property FooterTerminationSequences As List(Of TableTerminationSequence)
            Get
                Return _FooterTerminationSequences
            End Get
        End Property

        ''' <summary>
        ''' Matters only when header sequences are given. With True, a page where none of them
        ''' matches is still used from its top edge instead of being skipped.
        ''' </summary>
        Public Property PageUpperBoundAsTableStartAllowed As Boolean
            Get
                Return _PageUpperBoundAsTableStartAllowed
            End Get
            Set(ByVal value As Boolean)
                _PageUpperBoundAsTableStartAllowed = value
            End Set
        End Property

        Public Property PageLowerBoundAsTableEndAllowed As Boolean
            Get
                Return _PageLowerBoundAsTableEndAllowed
            End Get
            Set(ByVal value As Boolean)
                _PageLowerBoundAsTableEndAllowed = value
            End Set
        End Property

#End Region

    End Class
End Namespace
