Imports System.Data

''' <summary>
''' Transferrs DE files to ED files
''' </summary>
Public Class ObeToKneTransferer

#Region "Attributes"

    ''' <summary>
    ''' Shortcut for log
    ''' </summary>
    Private _Log As ILog

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Creates an instance of the obe to kne transferer
    ''' </summary>
    ''' <param name="log">Log file</param>
    Friend Sub New(log As ILog)
        _Log = log
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the logger for this class
    ''' </summary>
    ''' <returns>Log</returns>
    Friend ReadOnly Property Log As ILog
        Get
            Return _Log
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Transfers OBE database to KNE database
    ''' </summary>
    ''' <param name="dsObe">Obe database</param>
    ''' <param name="dsKne">Kne database</param>
    ''' <returns>True if successful, otherwise false</returns>
    Public Function TransferObeToKne(dsObe As DataBaseOBE, dsKne As DataBaseKNE) As Boolean
        ' Each step runs only if all earlier steps succeeded, so after the first failure the
        ' remaining tables are not transferred into dsKne.
        Dim OK As Boolean = True
        OK = TransferHeaderTable(dsObe, dsKne)
        If OK Then OK = TransferAccountingRecordsTable(dsObe, dsKne)
        If OK Then OK = TransferAccountDescriptionsTable(dsObe, dsKne)
        If OK Then OK = TransferMasterdataTable(dsObe, dsKne)
        Return OK
    End Function

    ''' <summary>
    ''' Transfers DEHeader to KNE file
    ''' </summary>
    ''' <param name="dsObe">Obe data base</param>
    ''' <param name="dsKne">KNE data base</param>
    ''' <returns>True if successful, false if not</returns>
    Private Function TransferHeaderTable(ByVal dsObe As DataBaseOBE, dsKne As DataBaseKNE) As Boolean
        Dim OK As Boolean = True
        ' This removes and renames columns in dsObe itself, so a second call with the same DataSet
        ' fails because the column no longer exists.
        dsObe.DEHeader.Columns.Remove("LetzteBlockPosition")
        dsObe.DEHeader.Columns("DVFSID").ColumnName = "EVFSID"
        'Copy records to KNE file, fetching only known columns
        For Each rowOld As DataBaseOBE.DEHeaderRow In dsObe.DEHeader
            Dim rowNew As DataBaseKNE.EDHeaderRow = dsKne.EDHeader.NewEDHeaderRow
            For Each col As DataColumn In dsObe.DEHeader.Columns
                rowNew.Item(col.ColumnName) = rowOld.Item(col.ColumnName)
            Next
            rowNew.AufgezSachkontoLaenge = "4"
            rowNew.GespSachKontoLaenge = "4"
            ' Types not listed here keep their copied value.
            Select Case rowNew.DateiTyp
                Case DateiTyp.BNC : rowNew.DateiTyp = DateiTyp.EDE
                Case DateiTyp.DEB : rowNew.DateiTyp = DateiTyp.EDB
                Case DateiTyp.DEK : rowNew.DateiTyp = DateiTyp.EDK
                Case DateiTyp.DES : rowNew.DateiTyp = DateiTyp.EDS
            End Select
            dsKne.EDHeader.AddEDHeaderRow(rowNew)
        Next
        ' Commits the added rows, so they no longer show as Added in dsKne.
        dsKne.AcceptChanges()
        Return OK
    End Function

    ''' <summary>
    ''' Transfers DEBuchungsdaten to KNE file
    ''' </summary>
    ''' <param name="dsObe">Obe data base</param>
    ''' <param name="dsKne">KNE data base</param>
    ''' <returns>True if successful, false if not</returns>
    Private Function TransferAccountingRecordsTable(ByVal dsObe As DataBaseOBE, dsKne As DataBaseKNE) As Boolean
        Dim OK As Boolean = True
        dsObe.DEBuchungsdaten.Columns.Remove("Steuerschluessel")
        dsObe.DEBuchungsdaten.Columns("DEHeaderID").ColumnName = "EDHeaderID"
        dsObe.DEBuchungsdaten.Columns("WaehrungsKennung").ColumnName = "WaehrungsKZUmsatz"
        For Each rowObe As DataBaseOBE.DEBuchungsdatenRow In dsObe.DEBuchungsdaten
            Dim rowKne As DataBaseKNE.EDBuchungsdatenRow = dsKne.EDBuchungsdaten.NewEDBuchungsdatenRow
            For Each col As DataColumn In dsObe.DEBuchungsdaten.Columns
                rowKne.Item(col.ColumnName) = rowObe.Item(col.ColumnName)
            Next
            'Struktur des neuen Gegenkontos
            'Buchungsschluessel: 1-2 Stellen
            'Gegenkonto: 4-5 Stellen
            If Not rowKne.IsGegenKontoNull Then
                Dim gkt As String = rowKne.GegenKonto.Trim()
                ' Up to five characters stay as the offset account with nothing split off. For
                ' longer values the leading characters become the booking key: "1234567" gives
                ' Buchungsschluessel "12" and GegenKonto "34567".
                If gkt.Length > 5 Then
                    Dim schluesselNeu As String = gkt.Substring(0, gkt.Length - 5)
                    gkt = gkt.Substring(gkt.Length - 5, 5)
                    rowKne.Buchungsschluessel = schluesselNeu
                    rowKne.GegenKonto = gkt
                End If
            End If

            Dim wgk As String = rowKne.WaehrungsKZUmsatz
            Select Case wgk
                ' VB compares Nothing equal to "", so both cases leave the value untouched.
                Case "", Nothing ' Nichts zu tun
                Case "1", "01" : rowKne.WaehrungsKZUmsatz = "EUR"
                Case "2", "02" : rowKne.WaehrungsKZUmsatz = "DEM"
                Case Else
                    ' An unknown code is logged and fails the transfer, but the row is still added
                    ' unchanged. The loop continues, so every bad code gets logged.
                    OK = False
                    _Log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, "Währungskennung", rowKne.WaehrungsKZUmsatz))
            End Select
            dsKne.EDBuchungsdaten.AddEDBuchungsdatenRow(rowKne)
        Next
        dsKne.AcceptChanges()
        Return OK
    End Function

    ''' <summary>
    ''' Transfers DEKontenstammdaten to KNE file
    ''' </summary>
    ''' <param name="dsObe">Obe data base</param>
    ''' <param name="dsKne">KNE data base</param>
    ''' <returns>True if successful, false if not</returns>
    Private Function TransferAccountDescriptionsTable(ByVal dsObe As DataBaseOBE, dsKne As DataBaseKNE) As Boolean
        Dim OK As Boolean = True
        dsObe.DEKontenStammDaten.Columns("DEHeaderID").ColumnName = "EDHeaderID"
        dsObe.DEKontenStammDaten.CopyToDataTable(dsKne.EDKontenStammDaten, LoadOption.OverwriteChanges)
        dsKne.AcceptChanges()
        Return OK
    End Function

    ''' <summary>
    '''  Transfers DEPersonenstammdaten to KNE file
    ''' </summary>
    ''' <param name="dsObe">Obe data base</param>
    ''' <param name="dsKne">KNE data base</param>
    ''' <returns>True if successful, false if not</returns>
    Private Function TransferMasterdataTable(dsObe As DataBaseOBE, dsKne As DataBaseKNE) As Boolean
        Dim OK As Boolean = True
        ' Dropped before the column sync below, so this column is never added to the target.
        dsObe.DEPersonenstammdaten.Columns.Remove("HasVerdichtungKorrektur")
        dsObe.DEPersonenstammdaten.Columns("DEHeaderID").ColumnName = "EDHeaderID"
        ' Adds every source column the target lacks, so the target table's schema grows to cover
        ' the source.
        For Each c As DataColumn In dsObe.DEPersonenstammdaten.Columns
            If Not dsKne.EDPersonenstammdaten.Columns.Contains(c.ColumnName) Then
                dsKne.EDPersonenstammdaten.Columns.Add(c.ColumnName, c.DataType)
            End If
        Next
        dsObe.DEPersonenstammdaten.CopyToDataTable(dsKne.EDPersonenstammdaten, LoadOption.OverwriteChanges)
        dsKne.AcceptChanges()
        Return OK
    End Function



#End Region

End Class
