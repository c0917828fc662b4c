' Holds one line of a termination sequence: the words to look for on a PDF line, and whether they
' must make up the whole line (Complete, the default) or may appear in the same order among other
' items (Part), as IsSequenceMatching applies them.
Namespace PDFTable
    Public Class TableSequenceLine

#Region "Enums"

        Public Enum TableTerminationSequenceSearchMode
            Complete
            Part
        End Enum

#End Region

#Region "Fields"

        Private _TableTerminationSequenceSearchMode As TableTerminationSequenceSearchMode = TableTerminationSequenceSearchMode.Complete
        Private _SequenceLineWords As List(Of String) = Nothing

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Requires at least one word, but the words themselves are not checked. The list is kept
        ''' by reference, so later edits by the caller change what is searched for.
        ''' </summary>
        Public Sub New(ByVal SequenceLineWords As List(Of String),
                               ByVal SequenceSearchMode As TableTerminationSequenceSearchMode)

            Dim PrerequisitesMet As Boolean = False

            If Not SequenceLineWords Is Nothing AndAlso
                        SequenceLineWords.Count > 0 Then

                PrerequisitesMet = True

            End If

            If PrerequisitesMet = False Then Throw New ArgumentException("Es wurde keine Erkennungssequenzzeile übergeben. Es muss eine Liste mit mindestens einem Wort übergeben werden!")

            _SequenceLineWords = SequenceLineWords
            _TableTerminationSequenceSearchMode = SequenceSearchMode

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property SequenceLineWords As List(Of String)
            Get
                Return _SequenceLineWords
            End Get
        End Property

        Public ReadOnly Property SequenceSearchMode() As TableTerminationSequenceSearchMode
            Get
                Return _TableTerminationSequenceSearchMode
            End Get
        End Property

#End Region

    End Class
End Namespace
