' Groups the sequence lines that together mark a table's start or end, plus TakeTerminationLine,
' which decides whether the matched line itself belongs to the table. For a header the lines are
' matched top-down; for a footer they are matched bottom-up, each one below or above the previous
' match.
Namespace PDFTable
    Public Class TableTerminationSequence

#Region "Fields"

        Private _SequenceLines As List(Of TableSequenceLine) = Nothing
        Private _TakeTerminationLine As Boolean = False

#End Region

#Region "Constructors"

        Public Sub New(ByVal SequenceLines As List(Of TableSequenceLine),
                       ByVal TakeTerminationLine As Boolean)

            Dim PrerequisitesMet As Boolean = False

            ' One line with at least one word is enough to pass; a Nothing or empty list throws.
            If Not SequenceLines Is Nothing AndAlso
                SequenceLines.Count > 0 Then

                For Each SequenceLine As TableSequenceLine In SequenceLines

                    If SequenceLine.SequenceLineWords.Count > 0 Then

                        PrerequisitesMet = True

                        Exit For

                    End If

                Next

            End If

            If PrerequisitesMet = False Then Throw New ArgumentException("Es wurde keine Erkennungssequenz übergeben. Es muss mindestens eine Zeile mit mindestens einem Wort übergeben werden!")

            _SequenceLines = SequenceLines
            _TakeTerminationLine = TakeTerminationLine

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property SequenceLines As List(Of TableSequenceLine)
            Get
                Return _SequenceLines
            End Get
        End Property

        Public ReadOnly Property TakeTerminationLine As Boolean
            Get
                Return _TakeTerminationLine
            End Get
        End Property

#End Region

    End Class
End Namespace
