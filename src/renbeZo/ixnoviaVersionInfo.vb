''' <summary>
''' Version as two-digit year, month and version number; VersionString joins them unpadded, e.g. 24,
''' 3, 7 gives "24.3.7" and 5, 3, 7 gives "5.3.7".
''' </summary>
Public Class ixnoviaVersionInfo
#Region "Felder"
    Private _Year As Integer = 0
    Private _Month As Integer = 0
    Private _CurrentVersion As Integer = 0
#End Region


#Region "Konstruktor"
    ''' <summary>
    ''' Initialisiert ein Objekt der Klasse ixnoviaVersionInfo
    ''' </summary>
    ''' <param name="Year">2 stelliges Jahr der Version</param>
    ''' <param name="Month">Monat</param>
    ''' <param name="CurrentVersion">Version. Wenn mehrere Versionen miteinander auskommen, steht hier der ältesten Version.</param>
    Public Sub New(ByVal Year As Integer, ByVal Month As Integer, ByVal CurrentVersion As Integer)
        Me._Year = Year
        Me._Month = Month
        Me._CurrentVersion = CurrentVersion

        ' Valid ranges are year 0 to 99, month 1 to 12 and version 1 to 999; anything else throws.
        If _Year < 0 Or _Year > 99 Then
            Throw New ApplicationException("Es wurde ein ungültiges Jahr eingegeben.")
        End If

        If _Month <= 0 Or _Month > 12 Then
            Throw New ApplicationException("Es wurde ein ungültiger Monat eingegeben.")
        End If

        If _CurrentVersion <= 0 Or _CurrentVersion > 999 Then
            Throw New ApplicationException("Es wurde eine ungültige Version eingegeben.")
        End If

    End Sub

#End Region

#Region "Methoden"
    Public Function VersionString() As String
        Return _Year.ToString() & "." & _Month.ToString() & "." & _CurrentVersion.ToString()
    End Function
#End Region


End Class
