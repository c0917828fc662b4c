' Turns a parsed KNE data set into one semicolon-separated DATEV-style CSV file. The file type in
' the first header row selects one of four exports: booking batch, account labels, debtor/creditor
' master data or payment conditions. Each export writes a header line and a caption line into an
' in-memory StringWriter, appends one line per source row through the shared
' AppendText/AppendNumber helpers, and then passes the buffer to CheckAndMapFileContents, which
' can rewrite it through the account mapper. The buffer is written as Windows-1252 to a
' timestamped file only while every stage stays at Warning or better, and each export then raises
' an OK or an error counter. Master-data and payment-condition rows are driven by
' DatevMasterdataFieldMapping lists, while booking rows take extra values from the nested
' AdditionalInfos collection.
Imports System.Text
Imports Ixnovia.Application.fenveRix.Universal

''' <summary>
''' Dieses Objekt exportiert Daten im DATEV-kompatiblen CSV-Format.
''' </summary>
''' <remarks>
''' Nach dem Erzeugen wird die Funktion <see cref="ExportToCsv"/> mit dem Kontierungsdatenmodell aufgerufen.
''' </remarks>
Friend Class DatevCsvWriter
	''' <summary>
	''' Hier werden die Feldnamen der Zusatzinformationen als Komma-separierte Liste definiert, welche beim Export
	''' nach Datev weitergegeben werden.
	''' </summary>
	Private Const ALLOWED_ADDITIONALINFO_FIELDS As String = "D_ANLAG,D_KontoauszugText,D_KontoauszugDaten,D_Kasse"


#Region "Structs und Klassen"

	''' <summary>
	''' Struktur zur Aufnahme eines Zusatzinformation-Feldes
	''' </summary>
	Structure AdditionalInfo
		''' <summary>
		''' Type and contents are stored trimmed by AdditionalInfos.Initialize. Default structure
		''' equality compares both fields, so List.Remove treats two infos with the same type and
		''' contents as the same entry.
		''' </summary>
		Public InfoType As String
		Public InfoContents As String

		Public Sub New(type As String, contents As String)
			InfoType = type
			InfoContents = contents
		End Sub
	End Structure

	''' <summary>
	''' Diese Klasse kapselt die Zugriffe auf die Zusatz-Informationen für einen Buchungsdatensatz.
	''' In der KNE-Datei gibt es bis zu 8 dieser Zusatzfelder in einem Buchungssatz, welche hier 
	''' zu einer Collection zusammengefasst werden. Zum Qualifizieren gibt es ein Mapping-Verfahren
	''' und eine leicht bedienbare Suchfunktion.
	''' </summary>
	Private Class AdditionalInfos
		''' <summary>
		''' Outer writer instance; the nested class reaches the writer's private log through it when
		''' ExtractExtraFields reports an invalid D_Skontotyp.
		''' </summary>
		Private _parent As DatevCsvWriter

		''' <summary>
		''' Ein Dictionary, welches alle als Extrawerte markierten Zusatzinformationen bündelt.
		''' </summary>
		''' <remarks>
		''' Keys in diesem Dictionary sind die Feldnamen, welche für gefakte Felder benötigt werden.
		''' Die Values sind die diesen Feldern zugeordneten Inhalte. Beim Verlesen der Zusatzinfos
		''' nach Fieldtype = D_ wird die Zusatzinfo geprüft, ob sie als Extrawert identifiziert wird.
		''' Ist dies der Fall, so wird sie in dieses Dictionary übernommen und aus der Liste der 
		''' Zusatzinformationen entfernt.
		''' </remarks>
		Private _ExtraValues As IDictionary(Of String, String)

		''' <summary>
		''' Die Zusatzinformationen des Buchungssatzes.
		''' </summary>
		Private _Infos As List(Of AdditionalInfo)

		''' <summary>
		''' Reads the info columns at once. The extra-value dictionary exists only after
		''' ExtractExtraFields, so callers must run that first before using GetExtraValueForField or
		''' ExtraValuesCount.
		''' </summary>
		Public Sub New(parent As DatevCsvWriter, accountingRow As DataBaseKNE.EDBuchungsdatenRow)
			_parent = parent
			Call Initialize(accountingRow)
		End Sub

		''' <summary>
		''' Das Befüllen des Objektes erfolgt in dieser Initialisierungsprozedur.
		''' </summary>
		''' <param name="accountingRow">Die Buchung, deren Zusatzinfos hier aufgenommen werden sollen.</param>
		Public Sub Initialize(accountingRow As DataBaseKNE.EDBuchungsdatenRow)
			' Each call starts a fresh list, so re-initialising discards earlier infos, including
			' any a caller added. The eight slots are read in order and empty slots close up:
			' infos in slots 1 and 3 end up at list positions 0 and 1.
			_Infos = New List(Of AdditionalInfo)
			For i As Integer = 1 To 8
				' Column names are built from the slot number, e.g. slot 3 reads ZusatzInfoArt3
				' and, when that holds a type, ZusatzInfoInhalt3.
				Dim fieldValue As Object = accountingRow.Item($"ZusatzInfoArt{i}")
				If Not IsDBNull(fieldValue) Then
					Dim type As String = CStr(fieldValue)
					' A slot counts as present only when its type is neither DBNull nor an empty
					' string.
					If Not String.IsNullOrEmpty(type) Then
						Dim contents As String = CStr(accountingRow.Item($"ZusatzInfoInhalt{i}"))
						Dim info As New AdditionalInfo(type.Trim, contents.Trim)
						_Infos.Add(info)
					End If
				End If
			Next
		End Sub

		''' <summary>
		''' Gibt eine Liste aller Zusatzinformationen zurück.
		''' </summary>
		Public ReadOnly Property Infos As List(Of AdditionalInfo)
			Get
				' Returns the internal list itself, not a copy. Additions by a caller therefore
				' change what InfosCount and the output loop see; the row writer relies on this
				' when it appends the record number.
				Return _Infos
			End Get
		End Property

		Public ReadOnly Property InfosCount() As Integer
			Get
				Return _Infos.Count
			End Get
		End Property

		''' <summary>
		''' Gibt zurück, ob eine Zusatzinformation mit dem Infotyp existiert oder nicht.
		''' </summary>
		''' <param name="type">Der zu suchende Infotyp.</param>
		Default Public ReadOnly Property HasType(type As String) As Boolean
			Get
				' Default property: infos(type) is True when any entry's stored, already trimmed
				' type equals the argument exactly.
				Return _Infos.Any(Function(x) x.InfoType = type)
			End Get
		End Property

		''' <summary>
		''' Findet die erste Zusatzinformation, welche auf den angegebenen Infotyp passt und gibt deren Inhalt zurück.
		''' </summary>
		''' <param name="type">Typ des gesuchten Feldes.</param>
		''' <returns>Inhalt des ersten gefunden Feldes dieses Typs.</returns>
		Public ReadOnly Property GetContentsForType(type As String) As String
			Get
				' HasType is checked first so that First never runs on an empty sequence. An
				' absent type returns Nothing, and of several matching infos only the first one's
				' contents is returned.
				If Me.HasType(type) Then
					' Suche erfolgreich, gebe Inhalt zurück
					Return _Infos.Where(Function(x) x.InfoType = type).First.InfoContents
				End If
				Return Nothing
			End Get
		End Property

		''' <summary>
		''' Dereferences the dictionary directly, so this is usable only after ExtractExtraFields
		''' has created it.
		''' </summary>
		Public ReadOnly Property ExtraValuesCount As Integer
			Get
				Return _ExtraValues.Count
			End Get
		End Property

		Public ReadOnly Property GetExtraValueForField(key As String) As String
			Get
				' A key that was not extracted returns Nothing. The row writer passes that
				' straight into AppendNumber, which turns Nothing into an empty cell.
				If _ExtraValues Is Nothing Then Throw New Exception("Implementierungsfehler: Feld _ExtraValues wurde nicht instanziiert.")
				If _ExtraValues.ContainsKey(key) Then
					Return _ExtraValues(key)
				Else
					Return Nothing
				End If
			End Get
		End Property

		''' <summary>
		''' Zusatzinformationen mit dem Fieldtype D_ sind in der KNE für die Mapping- und 
		''' Konvertierungssteuerung gedacht, werden in CSV bzw. Datev aber nicht unterstützt.
		''' Daher erfolgt hier die manuelle Konvertierung.
		''' </summary>
		Public Function ExtractExtraFields() As Boolean
			' Starts True and becomes False only for an invalid D_Skontotyp; the other conversions
			' never report failure through the return value.
			Dim result As Boolean = True

			' Created on the first call and then kept. A second call finds the extracted infos
			' already removed from the list and adds nothing.
			If _ExtraValues Is Nothing Then _ExtraValues = New Dictionary(Of String, String)

			' Iterates over a copy because the cases remove the current info from _Infos. Removing
			' from the list being enumerated would make the enumerator throw.
			For Each info As AdditionalInfo In _Infos.ToList
				Select Case info.InfoType
					Case "D_L+L-Art"
						' Only the first underscore splits, so "12_3%" gives Sachverhalt "12"
						' and Funktionsergänzung "3%"; without an underscore the
						' Funktionsergänzung is empty.
						Dim sachverhalt As String = info.InfoContents.Split(New String() {"_"}, 2, StringSplitOptions.None)(0)
						Dim funktionsergaenzung As String = String.Concat(info.InfoContents.Split(New String() {"_"}, 2, StringSplitOptions.None).Skip(1))
						' Percent signs become zeros, so the part after the underscore in 12_3% is
						' written as 30.
						funktionsergaenzung = funktionsergaenzung.Replace("%", "0")
						' Dictionary.Add throws on a repeated key, so each extracted type can
						' occur at most once per record.
						_ExtraValues.Add("D_L+L-Sachverhalt", sachverhalt)
						_ExtraValues.Add("D_L+L-Funktionsergaenzung", funktionsergaenzung)
						' Extracted infos leave the list, so they are neither checked against the
						' allowed D_ types nor written into the Zusatzinformation columns. They
						' come back only through GetExtraValueForField.
						Me._Infos.Remove(info)

					Case "D_Skontotyp"
						' D_Skontotyp ist ein aufbereiteter Wert, der später nicht in den Zusatzinformationen
						' sondern als eigenes Datenfeld benötigt wird. Hier werden daher Zusatzinformation und Extrawert
						' getrennt.
						Dim value As String = info.InfoContents.TrimStart("0"c)
						' Leading zeros are dropped first, so 02 becomes 2. A content made only of
						' zeros becomes an empty string and then fails the check below.
						_ExtraValues.Add("D_Skontotyp", value)
						Me._Infos.Remove(info)
						' Importsteuerung für Skontotyp nutzt nur "1" oder "2"
						If Not {"1", "2"}.Contains(value) Then
							' The record line is still built. Only the returned False marks the
							' failure, and CreateAccountingRecordRow turns it into an Error
							' result.
							result = False
							_parent._log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, "Zusatzinfo D_Skontotyp", value))
						End If

					Case "D_Opos"
						' Zahlweise in Opos entfernen
						Dim value As String = info.InfoContents
						' Only a content that starts with Zahlweise plus a space is cleaned. Every
						' occurrence of that prefix and every double quote is removed, so
						' Zahlweise "A7" yields A7. Other contents pass unchanged.
						If value.StartsWith("Zahlweise ") Then
							value = value.Replace("Zahlweise ", "").Replace("""", "")
						End If
						_ExtraValues.Add("D_Opos", value)
						Me._Infos.Remove(info)

				End Select
			Next

			Return result
		End Function
	End Class

#End Region

#Region "Eigenschaften"
	''' <summary>
	''' Session for the account mapper and the mandate settings. When it is Nothing,
	''' CheckAndMapFileContents leaves buffers untouched.
	''' </summary>
	Dim _session As Session = Nothing
	''' <summary>
	''' Receives every info, warning and failure message; the nested AdditionalInfos writes to it
	''' through its parent reference.
	''' </summary>
	Dim _log As ILog = Nothing

	''' <summary>
	''' Per-call outcome counters. Each export branch raises exactly one OK or one error counter,
	''' and ExportToCsv turns any non-zero error count into an Error result.
	''' </summary>
	Dim _CountAccountingRecordsOK As Integer
	Dim _CountAccountingRecordsError As Integer
	Dim _CountAccountDescriptionsOK As Integer
	Dim _CountAccountDescriptionsError As Integer
	Dim _CountMasterdataOK As Integer
	Dim _CountMasterdataError As Integer

	''' <summary>
	''' Full path from the latest CreateTargetFilename call. It is assigned before the file is
	''' opened.
	''' </summary>
	Dim _TargetFilename As String

	''' <summary>
	''' Controls how AppendMasterdataRow treats a value. Text is quoted and the other types are
	''' written bare. NumericDecimal is reformatted as a whole number with group separators, and
	''' Numeric2Digits is read as hundredths and written with two decimals.
	''' </summary>
	Friend Enum FieldType
		Numeric = 1
		Text = 2
		NumericDecimal = 3
		Numeric2Digits = 4 ' Immer 2 Stellen nach dem Komma.
	End Enum

	''' <summary>
	''' Dieses Objekt kapselt die Field-Mapping-Informationen aus Ixnovia in ein Objekt
	''' zur besseren Handhabung.
	''' </summary>
	Friend Class DatevMasterdataFieldMapping
		''' <summary>
		''' Field position in the DATEV record, compared with fieldsToIgnore, the 111/128 rule and
		''' the special-case switch. The output column order comes from the list order, not from
		''' this number.
		''' </summary>
		Private _DatevFieldNumber As Integer
		Private _DatevFieldName As String
		Private _DatevFieldType As FieldType
		''' <summary>
		''' Source selector: -1 leaves the field empty and 0 routes to CreateSpecialValueForField.
		''' Any other value is the name of the source column, optionally followed by the columns
		''' named by the second and third IDs.
		''' </summary>
		Private _DatevMailingFieldID As Integer
		Private _DatevMailingFieldID2 As Integer
		Private _DatevMailingFieldID3 As Integer
		''' <summary>
		''' -1 disables the length check. Otherwise a longer value is logged as a failure but still
		''' written in full.
		''' </summary>
		Private _DatevMaxFieldLength As Integer

		Public Sub New(datevFieldNumber As Integer, datevFieldName As String, datevFieldType As FieldType,
		 Optional datevMailingFieldID As Integer = -1, Optional datevMailingFieldID2 As Integer = -1,
		 Optional datevMailingFieldID3 As Integer = -1, Optional datevMaxFieldLength As Integer = -1)
			_DatevFieldNumber = datevFieldNumber
			_DatevFieldName = datevFieldName
			_DatevFieldType = datevFieldType
			_DatevMailingFieldID = datevMailingFieldID
			_DatevMailingFieldID2 = datevMailingFieldID2
			_DatevMailingFieldID3 = datevMailingFieldID3
			_DatevMaxFieldLength = datevMaxFieldLength
		End Sub

		Public ReadOnly Property DatevFieldNumber As Integer
			Get
				Return _DatevFieldNumber
			End Get
		End Property

		Public ReadOnly Property DatevFieldName As String
			Get
				Return _DatevFieldName
			End Get
		End Property

		Public ReadOnly Property DatevFieldType As FieldType
			Get
				Return _DatevFieldType
			End Get
		End Property

		Public ReadOnly Property DatevMailingFieldID As Integer
			Get
				Return _DatevMailingFieldID
			End Get
		End Property

		Public ReadOnly Property DatevMailingFieldID2 As Integer
			Get
				Return _DatevMailingFieldID2
			End Get
		End Property

		Public ReadOnly Property DatevMailingFieldID3 As Integer
			Get
				Return _DatevMailingFieldID3
			End Get
		End Property

		Public ReadOnly Property DatevMaxFieldLength As Integer
			Get
				Return _DatevMaxFieldLength
			End Get
		End Property
	End Class

#End Region

#Region "Öffentliche Elemente"

	''' <param name="parent">Die Session.</param>
	''' <param name="log">Das Protokoll.</param>
	Friend Sub New(parent As Session, log As ILog)
		' Session and log are kept for the object's lifetime. One writer can run several exports
		' because ExportToCsv resets the counters on every call.
		Me._session = parent
		Me._log = log
	End Sub

	Public ReadOnly Property CountAccountingRecordsOK As Integer
		Get
			Return _CountAccountingRecordsOK
		End Get
	End Property

	Public ReadOnly Property CountAccountingRecordsError As Integer
		Get
			Return _CountAccountingRecordsError
		End Get
	End Property

	Public ReadOnly Property CountAccountDescriptionsOK As Integer
		Get
			Return _CountAccountDescriptionsOK
		End Get
	End Property

	Public ReadOnly Property CountAccountDescriptionsError As Integer
		Get
			Return _CountAccountDescriptionsError
		End Get
	End Property

	Public ReadOnly Property CountMasterdataOK As Integer
		Get
			Return _CountMasterdataOK
		End Get
	End Property

	Public ReadOnly Property CountMasterdataError As Integer
		Get
			Return _CountMasterdataError
		End Get
	End Property

	Public ReadOnly Property TargetFilename As String
		Get
			Return _TargetFilename
		End Get
	End Property

	''' <summary>
	''' Schreibt die Daten des Kontierungsdatenmodells je nach Dateityp in die passende CSV-Datei.
	''' </summary>
	''' <param name="kneDataset">Das Kontierungsdatenmodell, auf dessen Basis geschrieben werden soll.</param>
	''' <param name="sourceFilename">Der Dateiname der Rohdatei - ohne Pfadangabe!</param>
	''' <param name="targetFolder">Das Verzeichniss, in welches die einzelnen CSVs abgelegt werden sollen.</param>
	''' <param name="fiscalYearStart">Beginn des Geschäftsjahres, aus welchem die Dateien stammen.</param>
	Public Function ExportToCsv(kneDataset As DataBaseKNE, sourceFilename As String,
	 targetFolder As String, fiscalYearStart As Date) As ResultLevel

		' The counters describe only the current call; without this reset a reused writer would
		' carry earlier errors into the check at the end.
		_CountAccountingRecordsOK = 0
		_CountAccountingRecordsError = 0
		_CountAccountDescriptionsOK = 0
		_CountAccountDescriptionsError = 0
		_CountMasterdataOK = 0
		_CountMasterdataError = 0

		Dim edHeader As DataBaseKNE.EDHeaderDataTable = kneDataset.EDHeader
		Dim result As ResultLevel = ResultLevel.OK

		' Only the first header row decides the branch; an empty header table makes Rows(0) throw.
		Select Case CType(edHeader.Rows(0), DataBaseKNE.EDHeaderRow).DateiTyp
			Case DateiTyp.EDK ' Kontenbeschriftungen
				Dim edAccountDescription As DataBaseKNE.EDKontenStammDatenDataTable = kneDataset.EDKontenStammDaten
				result = ExportAccountDescriptionsToCsv(edHeader, edAccountDescription, sourceFilename, targetFolder, fiscalYearStart)
			Case DateiTyp.EDB ' Personenstammdaten (Debitoren / Kreditoren)
				Dim edMasterdata As DataBaseKNE.EDPersonenstammdatenDataTable = kneDataset.EDPersonenstammdaten
				result = ExportMasterDataToCsv(edHeader, edMasterdata, sourceFilename, targetFolder, fiscalYearStart)
			Case DateiTyp.EDS ' Zahlungsbedingungen
				' Payment conditions are read from the same person master data table as debtors
				' and creditors, but with a different field mapping.
				Dim edPaycond As DataBaseKNE.EDPersonenstammdatenDataTable = kneDataset.EDPersonenstammdaten
				result = ExportPaymentConditionsToCsv(edHeader, edPaycond, sourceFilename, targetFolder, fiscalYearStart)
			Case DateiTyp.EDE ' Buchungsdaten
				Dim edAccountingRecords As DataBaseKNE.EDBuchungsdatenDataTable = kneDataset.EDBuchungsdaten
				result = ExportAccountingRecordsToCsv(edHeader, edAccountingRecords, sourceFilename, targetFolder, fiscalYearStart)
			' An unknown type produces no file and raises no counter, so the Error result here
			' comes only from this assignment.
			Case Else
				result = ResultLevel.Error
				_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errInvalidFileType, sourceFilename))
		End Select

		' Any counted failure forces Error, whatever the branch itself returned.
		If CountAccountingRecordsError + CountAccountDescriptionsError + CountMasterdataError > 0 Then
			result = ResultLevel.Error
		End If

		Return result
	End Function


#End Region

#Region "Hilfsfunktionen für Erzeuger von CSV-Dateien"

	''' <summary>
	''' Erzeugt aus dem Quellnamen der KNE und dem Datev-Typ (EXTF_"targetFile"_"datevType"_"Datum".csv) den Namen der Zieldatei und
	''' hinterlegt ihn in der Eigenschaft <see cref="TargetFilename"/>.
	''' </summary>
	Private Function CreateTargetFilename(sourceFilename As String, targetFolder As String, datevType As String) As String
		' Builds a name like EXTF_ED00001_GP_Stamm_yyyyMMdd-HH_mm_ss.csv from the current clock;
		' the time part has one-second resolution. The file is created in targetFolder.
		_TargetFilename = IO.Path.Combine(targetFolder, String.Format("EXTF_{0}_{1}_{2:yyyyMMdd-HH_mm_ss}.csv", sourceFilename, datevType, Now))
		Return _TargetFilename
	End Function

	''' <summary>
	''' Dieser Header enthält alle Spalten, die benötigt werden und wird als erste
	''' Zeile jeder CSV-Datei ausgegeben.
	''' </summary>
	Private Function CreateHeaderFull(textWriter As IO.TextWriter, headerRow As DataBaseKNE.EDHeaderRow, sourceFilename As String,
	   fiscalYearStart As Date, dataCategory As String, formatName As String, formatVersion As String) As ResultLevel

		' Both header builders emit the same 31 fields. This full variant also fills the date
		' range, a description made of source name and AbrechnungsNr, the Namenskuerzel and three
		' fixed flags, and it validates both dates against the fiscal year.
		Dim result As ResultLevel = ResultLevel.OK

		Dim sb As New StringBuilder
		AppendText(sb, "EXTF", False)
		AppendNumber(sb, "510", False) ' Datev-Formatkennzeichen
		AppendNumber(sb, dataCategory, False) ' Datenkategorie (21 = Buchungsstapel)
		AppendText(sb, formatName, False) ' Formatname (Buchungsstapel)
		AppendNumber(sb, formatVersion, False)
		AppendNumber(sb, Format(Now, "yyyyMMddHHmmssfff"), False)
		AppendNumber(sb, "", False)
		AppendText(sb, "DK", False)
		AppendText(sb, "IXNOVIA", False)
		AppendText(sb, "", False)
		' Leading zeros are removed, so a BeraterNr of 00123 is written as 123; the same applies
		' to MandantenNr.
		AppendNumber(sb, headerRow.BeraterNr.TrimStart("0"c), False)
		AppendNumber(sb, headerRow.MandantenNr.TrimStart("0"c), False)
		AppendNumber(sb, Format(fiscalYearStart, "yyyyMMdd"), False)
		AppendNumber(sb, headerRow.AufgezSachkontoLaenge, False)
		' A date outside the fiscal year marks the header as Error but is still written. The
		' caller then stops before any record is added.
		If Not CheckDateValid(headerRow.DatumVon, fiscalYearStart, "DatumVon") Then result = ResultLevel.Error
		AppendNumber(sb, FormatDateDdmmyyAsYyyymmdd(headerRow.DatumVon), False)
		If Not CheckDateValid(headerRow.DatumBis, fiscalYearStart, "DatumBis") Then result = ResultLevel.Error
		AppendNumber(sb, FormatDateDdmmyyAsYyyymmdd(headerRow.DatumBis), False)
		' Source file name and AbrechnungsNr are joined by a space into one quoted text field.
		AppendText(sb, sourceFilename & " " & headerRow.AbrechnungsNr, False)
		AppendText(sb, headerRow.Namenskuerzel, False)
		AppendNumber(sb, "1", False)
		AppendNumber(sb, "0", False)
		AppendNumber(sb, "0", False)
		AppendText(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendNumber(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendNumber(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendText(sb, "", False)
		' Every Append helper ends its cell with a semicolon, so the last semicolon is cut off
		' before the line is written.
		sb.Length -= 1
		textWriter.WriteLine(sb)
		Return result
	End Function

	''' <summary>
	''' Diese Funktion reduziert die notwendigen Headerspalten auf ein Minimum,
	''' welches für die Steuerungsdateien gebraucht wird.
	''' </summary>
	Private Function CreateHeaderShort(textWriter As IO.TextWriter, headerRow As DataBaseKNE.EDHeaderRow, sourceFilename As String,
	   fiscalYearStart As Date, dataCategory As String, formatName As String, formatVersion As String) As ResultLevel

		' Short header for the master-data style files. It has the same field count and leading
		' fields as CreateHeaderFull, but the date range, description and flags stay empty and no
		' date is validated, so it always returns OK.
		Dim result As ResultLevel = ResultLevel.OK

		Dim sb As New StringBuilder
		AppendText(sb, "EXTF", False)
		AppendNumber(sb, "510", False) ' Datev-Formatkennzeichen
		AppendNumber(sb, dataCategory, False) ' Datenkategorie
		AppendText(sb, formatName, False) ' Formatname
		AppendNumber(sb, formatVersion, False) ' Formatversion
		AppendNumber(sb, Format(Now, "yyyyMMddHHmmssfff"), False)
		AppendNumber(sb, "", False)
		AppendText(sb, "DK", False)
		AppendText(sb, "IXNOVIA", False)
		AppendText(sb, "", False)
		AppendNumber(sb, headerRow.BeraterNr.TrimStart("0"c), False)
		AppendNumber(sb, headerRow.MandantenNr.TrimStart("0"c), False)
		AppendNumber(sb, Format(fiscalYearStart, "yyyyMMdd"), False)
		AppendNumber(sb, headerRow.AufgezSachkontoLaenge, False)
		AppendNumber(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendText(sb, "", False)
		AppendNumber(sb, "", False)
		AppendNumber(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendNumber(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendNumber(sb, "", False)
		AppendNumber(sb, "", False)
		AppendText(sb, "", False)
		AppendText(sb, "", False)
		sb.Length -= 1
		textWriter.WriteLine(sb)
		Return result
	End Function
#End Region

#Region "Hilfsfunktionen für Zellformatierung"

	''' <summary>
	''' Schreibt den übergebenen Text in den StringBuilder. Ein Semikolon (;) wird anschließend angesetzt.
	''' </summary>
	Private Sub AppendText(sb As StringBuilder, text As String, Optional isNull As Boolean = False)
		' Bei Nothing oder einem Nothing-Value leere Zelle ausgeben.
		If isNull = True Or text Is Nothing Then
			' A Nothing or flagged-null text writes an empty quoted cell, two quote characters and
			' a semicolon. Empty text cells therefore differ from empty number cells, which have
			' no quotes.
			AppendText(sb, "", False)
			Exit Sub
		End If
		' Anführungszeichen " mit "" ersetzen
		text = text.Replace("""", """""")
		' Quotes are doubled and the whole value is wrapped, so a"b is written as "a""b";. A
		' semicolon inside the text stays inside the quotes.
		sb.Append(""""c).Append(text).Append(""""c).Append(";")
	End Sub

	''' <summary>
	''' Schreibt die angegebene Nummer in den Stringbuilder. Ein Semikolon (;) wird anschließend angesetzt.
	''' </summary>
	Private Sub AppendNumber(sb As StringBuilder, number As String, Optional isNull As Boolean = False)
		' Bei Nothing oder einem Nothing-Value leere Zelle ausgeben.
		If isNull = True Or number Is Nothing Then
			' An empty number cell is just the semicolon.
			AppendNumber(sb, "", False)
			Exit Sub
		End If
		' Numbers are written exactly as given, without quotes or checks, so callers must pass
		' them already formatted.
		sb.Append(number).Append(";")
	End Sub

	Private Sub AppendNumber(sb As StringBuilder, number As Decimal, formatString As String, Optional isNull As Boolean = False)
		' Only the isNull flag produces an empty cell. Otherwise the value goes through the
		' culture-aware VB Format, e.g. 1234.5 with 0.00 gives 1234.50 with the current decimal
		' separator.
		If isNull Then
			AppendNumber(sb, "", False)
			Exit Sub
		End If
		' Nummer nach angegebenem Formatstring formatieren und schreiben.
		sb.Append(Format(number, formatString)).Append(";")
	End Sub

	''' <summary>
	''' Konvertiert einen Datumsstring im Format 'TTMMJJ' in einen Datumsstring im Format 'JJJJMMTT'.
	''' </summary>
	Private Function FormatDateDdmmyyAsYyyymmdd(input As String) As String
		' Rearranges the six characters by position: day, month and two-digit year become 20,
		' year, month, day. The century is always 20 and nothing is validated; input shorter than
		' six characters makes Substring throw.
		Return String.Format("{0}{1}{2}", "20" & input.Substring(4, 2), input.Substring(2, 2), input.Substring(0, 2))
	End Function


	''' <summary>
	''' Prüft Datumsangaben auf Plausibilität. Eine Datumsangabe gilt als plausibel, wenn sie
	''' sich im angebenen Geschäftsjahreszeitraum befindet.
	''' </summary>
	''' <param name="compareDateDDMMYY">Datum, das geprüft werden soll.</param>
	''' <param name="fiscalYearStart">Beginn-Datum des Geschäftsjahres.</param>
	''' <param name="fieldName">Die Bezeichnung des Feldes, das geprüft wird. Dient nur zur Ausgabe einer Fehlermeldung.</param>
	Private Function CheckDateValid(compareDateDDMMYY As String, fiscalYearStart As Date, fieldName As String) As Boolean
		' Returns False and logs exactly one failure in two cases: the string is not a ddMMyy
		' date, or the date lies outside the year that starts at fiscalYearStart.
		Dim result As Boolean = True
		Dim compareDate As Date
		Try
			' ParseExact accepts only a real date written as two digits each for day, month and
			' year. The two-digit year is expanded by the current culture's calendar rules.
			compareDate = Date.ParseExact(compareDateDDMMYY, "ddMMyy", Globalization.CultureInfo.CurrentCulture)
		Catch ex As Exception
			result = False
			Me._log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errDateNotValid, fieldName, compareDateDDMMYY))
		End Try
		If result Then
			' The last day is one year after the start minus one day, and both bounds are
			' inclusive.
			Dim fiscalYearEnd As Date = fiscalYearStart.AddYears(1).AddDays(-1)
			If compareDate < fiscalYearStart OrElse compareDate > fiscalYearEnd Then
				result = False
				Me._log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errDateNotWithinFiscalYear, fieldName, fiscalYearStart, fiscalYearEnd, compareDate))
			End If
		End If
		Return result
	End Function

#End Region

#Region "Hilfsfunktionen für Erzeuger von CSV-Dateien allgemein"

	''' <summary>
	''' Diese Funktion stellt eine orthogonale Schnittstelle zum Verlesen von einzelnen in einer Datenzeile enthaltenen Daten zur Verfügung.
	''' </summary>
	''' <param name="row">Die Zeile, aus der gelesen werden soll.</param>
	''' <param name="columnName">Spaltenname des Feldes.</param>
	''' <returns>
	''' An der Stelle, an der das Feld leer ist, wird ein leerer String 
	''' (<see cref="String.Empty"/>) zurückgegeben.
	''' </returns>
	Private Function GetColumnValue(row As Data.DataRow, columnName As String) As String
		' Missing columns and DBNull both give an empty string, so callers can compare with an
		' empty string without knowing which columns the table has. Present values are trimmed.
		Dim value As String = ""
		If row.Table.Columns.Contains(columnName) AndAlso Not IsDBNull(row.Item(columnName)) Then
			value = CStr(row.Item(columnName)).Trim
		End If
		Return value
	End Function

	''' <summary>
	''' Hands the finished buffer to the account mapper: the first two lines are split off as
	''' headers and the remaining lines become the data list.
	''' </summary>
	Private Function CheckAndMapFileContents(stringWriter As IO.StringWriter) As ResultLevel
		Dim result As ResultLevel = ResultLevel.OK
		' Without a session nothing is mapped and the result stays OK.
		If _session IsNot Nothing Then

			' Content in Objekte verlesen
			Dim sb As StringBuilder = stringWriter.GetStringBuilder
			' GetStringBuilder returns the writer's own buffer, so the text can be read here. The
			' same builder is cleared and refilled below, which leaves the writer holding the
			' mapped content.
			Dim reader As New IO.StringReader(sb.ToString)
			Dim headerLine1 As String = reader.ReadLine
			Dim headerLine2 As String = reader.ReadLine
			Dim lines As New List(Of String)
			Dim line As String
			Do
				line = reader.ReadLine
				If line Is Nothing Then Exit Do
				lines.Add(line)
			Loop

			' Account-Mapping durchführen.
			Dim accountMapper As New AccountMapper(_session)
			' A False from the mapper makes this Error and leaves the buffer as it was; the
			' callers then skip writing the file.
			If Not accountMapper.CheckAndMapFileContents(headerLine1, headerLine2, lines) Then result = ResultLevel.Error
			' The buffer is rebuilt from the header strings and the list after mapping, so
			' whatever the mapper leaves in the list is what gets written. Each line ends with the
			' platform newline.
			If result <= ResultLevel.Warning Then
				' Inhalt später in File schreiben.
				sb.Clear()
				sb.AppendLine(headerLine1)
				sb.AppendLine(headerLine2)
				For Each line In lines
					sb.AppendLine(line)
				Next
			End If
		End If

		Return result
	End Function

#End Region

#Region "Bereich Buchungsstapel (ExportToCsv_Branch_AccountingRecords)"

	''' <summary>
	''' Schreibt die Buchungsdaten-Tabelle aus der KNE-Datei im Format Buchungsstapel in den Zielordner.
	''' </summary>
	Private Function ExportAccountingRecordsToCsv(edHeader As DataBaseKNE.EDHeaderDataTable, edBookings As DataBaseKNE.EDBuchungsdatenDataTable,
		sourceFilename As String, targetFolder As String, fiscalYearStart As Date) As ResultLevel

		' Stages: headers, one line per booking row, summary comparison, account mapping, amount
		' control, file. Each stage runs only while the result is at most Warning.
		Dim result As ResultLevel = ResultLevel.OK

		Dim fileWriter As New System.IO.StringWriter
		' The Debit sum collects the signed Umsatz of all booking rows, and the Credit sum the
		' MandantenEndSumme of summary rows. Both are plain signed totals, not a debit/credit
		' split.
		Dim amountSumFromLastSummaryRecordDebit As Decimal = 0
		Dim amountSumFromLastSummaryRecordCredit As Decimal = 0
		Dim countAmountSumFromLastSummaryRecord As Integer = 0
		Dim accountingRecordsAmountSumDebit As Decimal = 0
		Dim accountingRecordsAmountSumCredit As Decimal = 0

		Dim headerRow As DataBaseKNE.EDHeaderRow = CType(edHeader.Rows(0), DataBaseKNE.EDHeaderRow)
		' Header errors, such as dates outside the fiscal year, stop the export before any record
		' is written.
		result = CreateAccountingRecordHeader1(fileWriter, headerRow, sourceFilename, fiscalYearStart)
		If result <= ResultLevel.Warning Then
			result = Max(result, CreateAccountingRecordHeader2(fileWriter))
		End If

		Dim rowNumber As Integer = 0
		If result <= ResultLevel.Warning Then
			For Each accountingRow As DataBaseKNE.EDBuchungsdatenRow In edBookings.Rows
				Select Case accountingRow.SatzTyp
					' Only Buchungssatz rows are numbered, from 1 in source order. The number goes
					' into the record as an extra Buchungssatznummer info.
					Case Declarations.EDDEBuchungsDatenSatzTypen.Buchungssatz : rowNumber += 1
						result = Max(result, CreateAccountingRecordRow(fileWriter, accountingRow, rowNumber))
						' Zwischensummen für gebuchte Datensätze bilden.
						amountSumFromLastSummaryRecordDebit += accountingRow.Umsatz
					Case Declarations.EDDEBuchungsDatenSatzTypen.MandantenSumme ' Mandanten-Endsumme
						' Each summary row adds its MandantenEndSumme, so several summary rows are
						' added up into one comparison total.
						amountSumFromLastSummaryRecordCredit += Convert.ToDecimal(accountingRow.MandantenEndSumme)
						countAmountSumFromLastSummaryRecord += 1
					' PNSeitenWechsel rows are skipped entirely: they are neither written nor
					' summed.
					Case Declarations.EDDEBuchungsDatenSatzTypen.PNSeitenWechsel ' Summensatz ignorieren
					' Any other record type is an error, but the loop continues so that every
					' unknown type is logged.
					Case Else
						result = ResultLevel.Error
						_log.AddLogEntry(LogTypes.Failure, "Unbekannter Satztyp: " & accountingRow.SatzTyp.ToString)
				End Select
			Next
		End If

		' Summencheck
		If result <= ResultLevel.Warning AndAlso amountSumFromLastSummaryRecordDebit <> amountSumFromLastSummaryRecordCredit Then
			' A mismatch here only warns: if booking rows sum to 100 and the summary rows to 90,
			' the file can still be produced.
			result = ResultLevel.Warning
			_log.AddLogEntry(LogTypes.Warning, String.Format(My.Resources.warningMandateSumWrong, amountSumFromLastSummaryRecordCredit, amountSumFromLastSummaryRecordDebit))
		End If

		' Mapping-Etappe 1: Daten für die Konto-Finder/Mapper-Funktion zusammenstellen

		Dim doAccountMapping As Boolean = _session.MandateSettings.MandateSettingsRow.DoAccountMapping
		Dim amountSumBeforeMapping As Decimal = 0
		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			' The pre-mapping total is taken from the CSV text rather than the rows, so it
			' reflects the two-decimal formatting written to the output.
			amountSumBeforeMapping = GetAmountSum(fileWriter)
			result = Max(result, CheckAndMapFileContents(fileWriter))
		End If

		' Betragskontrolle:
		' Quellsumme
		If result <= ResultLevel.Warning Then
			Dim amountSum As Decimal = GetAmountSum(fileWriter)
			accountingRecordsAmountSumDebit = amountSum
			accountingRecordsAmountSumCredit = amountSumBeforeMapping - amountSum
			If amountSumFromLastSummaryRecordDebit = accountingRecordsAmountSumDebit + accountingRecordsAmountSumCredit Then
				If doAccountMapping Then
					_log.AddLogEntry(LogTypes.Info, String.Format(My.Resources.infoAmountsImportExport2, sourceFilename, amountSumFromLastSummaryRecordDebit, accountingRecordsAmountSumDebit, accountingRecordsAmountSumCredit))
				Else
					_log.AddLogEntry(LogTypes.Info, String.Format(My.Resources.infoAmountsImportExport1, sourceFilename, amountSumFromLastSummaryRecordDebit, accountingRecordsAmountSumDebit))
				End If
			Else
				' A mismatch here blocks the file. With mapping enabled, the message also reports
				' the removed amount.
				result = ResultLevel.Error
				If doAccountMapping Then
					_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errAmountsImportExportWrong1, sourceFilename, amountSumFromLastSummaryRecordDebit, accountingRecordsAmountSumDebit, accountingRecordsAmountSumCredit))
				Else
					_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errAmountsImportExportWrong2, sourceFilename, amountSumFromLastSummaryRecordDebit, accountingRecordsAmountSumDebit))
				End If
			End If
		End If

		' Schreiben in CSV-Datei

		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			' The output file is encoded as Windows-1252 (code page 1252).
			Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
			' The second argument True opens the file in append mode, so an existing file with the
			' same name is extended rather than replaced.
			Dim strWriter As New IO.StreamWriter(CreateTargetFilename(sourceFilename, targetFolder, "Buchungsstapel"), True, enc)
			' Write(Object) writes the StringWriter's ToString, which is the whole buffered
			' content including both header lines.
			strWriter.Write(fileWriter)
			strWriter.Flush()
			strWriter.Close()
			fileWriter.Close()
			' One written file counts as one OK unit, whatever the number of booking rows.
			_CountAccountingRecordsOK += 1
		Else
			_CountAccountingRecordsError += 1
		End If
		Return result
	End Function

	''' <summary>
	''' Dieser Kopf-Header wird als erste Zeile je CSV ausgegeben.
	''' </summary>
	Private Function CreateAccountingRecordHeader1(textWriter As IO.TextWriter, headerRow As DataBaseKNE.EDHeaderRow, sourceFilename As String, fiscalYearStart As Date) As ResultLevel
		' Full header with the category, format name and version values passed to
		' CreateHeaderFull.
		Return CreateHeaderFull(textWriter, headerRow, sourceFilename, fiscalYearStart, "21", "Buchungsstapel", "7")
	End Function

	''' <summary>
	''' Dieser Spaltenheader wird als zweite Zeile vor die eigentlichen Datenreihen gesetzt.
	''' Jeder Datensatz wird gemäß dieser Reihenfolge geschrieben.
	''' </summary>
	Private Function CreateAccountingRecordHeader2(textWriter As IO.TextWriter) As ResultLevel
		' Captions must stay in the same order as the cells CreateAccountingRecordRow appends, so
		' adding or moving a column needs the same change there. GetAmountSum relies on Umsatz and
		' the S/H flag being the first two columns.
		Dim sb As New StringBuilder
		sb.Append("Umsatz (ohne Soll/Haben-Kz);Soll/Haben-Kennzeichen;WKZ Umsatz;Kurs;Basis-Umsatz;WKZ Basis-Umsatz;")
		sb.Append("Konto;Gegenkonto (ohne BU-Schlüssel);BU-Schlüssel;Belegdatum;Belegfeld 1;Belegfeld 2;Skonto;")
		sb.Append("Buchungstext;Postensperre;Diverse Adressnummer;Geschäftspartnerbank;Sachverhalt;Zinssperre;")
		sb.Append("Beleglink;Beleginfo - Art 1;Beleginfo - Inhalt 1;Beleginfo - Art 2;Beleginfo - Inhalt 2;")
		sb.Append("Beleginfo - Art 3;Beleginfo - Inhalt 3;Beleginfo - Art 4;Beleginfo - Inhalt 4;Beleginfo - Art 5;")
		sb.Append("Beleginfo - Inhalt 5;Beleginfo - Art 6;Beleginfo - Inhalt 6;Beleginfo - Art 7;Beleginfo - Inhalt 7;")
		sb.Append("Beleginfo - Art 8;Beleginfo - Inhalt 8;KOST1 - Kostenstelle;KOST2 - Kostenstelle;Kost-Menge;")
		sb.Append("EU-Land u. UStID;EU-Steuersatz;Abw. Versteuerungsart;Sachverhalt L+L;Funktionsergänzung L+L;")
		sb.Append("BU 49 Hauptfunktionstyp;BU 49 Hauptfunktionsnummer;BU 49 Funktionsergänzung;")
		sb.Append("Zusatzinformation - Art 1;Zusatzinformation- Inhalt 1;Zusatzinformation - Art 2;Zusatzinformation- Inhalt 2;")
		sb.Append("Zusatzinformation - Art 3;Zusatzinformation- Inhalt 3;Zusatzinformation - Art 4;Zusatzinformation- Inhalt 4;")
		sb.Append("Zusatzinformation - Art 5;Zusatzinformation- Inhalt 5;Zusatzinformation - Art 6;Zusatzinformation- Inhalt 6;")
		sb.Append("Zusatzinformation - Art 7;Zusatzinformation- Inhalt 7;Zusatzinformation - Art 8;Zusatzinformation- Inhalt 8;")
		sb.Append("Zusatzinformation - Art 9;Zusatzinformation- Inhalt 9;Zusatzinformation - Art 10;Zusatzinformation- Inhalt 10;")
		sb.Append("Zusatzinformation - Art 11;Zusatzinformation- Inhalt 11;Zusatzinformation - Art 12;Zusatzinformation- Inhalt 12;")
		sb.Append("Zusatzinformation - Art 13;Zusatzinformation- Inhalt 13;Zusatzinformation - Art 14;Zusatzinformation- Inhalt 14;")
		sb.Append("Zusatzinformation - Art 15;Zusatzinformation- Inhalt 15;Zusatzinformation - Art 16;Zusatzinformation- Inhalt 16;")
		sb.Append("Zusatzinformation - Art 17;Zusatzinformation- Inhalt 17;Zusatzinformation - Art 18;Zusatzinformation- Inhalt 18;")
		sb.Append("Zusatzinformation - Art 19;Zusatzinformation- Inhalt 19;Zusatzinformation - Art 20;Zusatzinformation- Inhalt 20;")
		sb.Append("Stück;Gewicht;Zahlweise;Forderungsart;Veranlagungsjahr;Zugeordnete Fälligkeit;Skontotyp;Auftragsnummer;")
		sb.Append("Buchungstyp;Ust-Schlüssel (Anzahlungen);EU-Land (Anzahlungen);Sachverhalt L+L (Anzahlungen);")
		sb.Append("EU-Steuersatz (Anzahlungen);Erlöskonto (Anzahlungen);Herkunft-Kz;Leerfeld;KOST-Datum;")
		sb.Append("Mandatsreferenz;Skontosperre;Gesellschaftername;Beteiligtennummer;Identifikationsnummer;")
		sb.Append("Zeichnernummer;Postensperre bis;Bezeichnung SoBil-Sachverhalt;Kennzeichen SoBil-Buchung;")
		sb.Append("Festschreibung;Leistungsdatum;Datum Zuord. Steuerperiode")

		textWriter.WriteLine(sb)
		Return ResultLevel.OK
	End Function

	''' <summary>
	''' Schreibt einen Buchungssatz in der Spaltenreihenfolge des Spaltenheaders. Alle Spaltenüberschriften sind als Kommentar für die
	''' Zuordnung gesetzt.
	''' </summary>
	''' <param name="textWriter">Der Schreib-Handle.</param>
	''' <param name="accountingRow">Die Datenzeile.</param>
	Private Function CreateAccountingRecordRow(textWriter As IO.TextWriter, accountingRow As DataBaseKNE.EDBuchungsdatenRow, rowNumber As Integer) As ResultLevel
		' The result starts OK and becomes Error for an invalid D_Skontotyp, a conflicting
		' Belegfeld 2 or a D_ info type outside the allowed list. The line is written in every
		' case.
		Dim result As ResultLevel = ResultLevel.OK

		' Alle Zusatzinformationen laden und ggfs. als Extrawert markieren.
		Dim sb As New StringBuilder
		' Reads the eight info slots and moves the D_ values that have dedicated columns into the
		' extra values.
		Dim accountingInfos As New AdditionalInfos(Me, accountingRow)
		If Not accountingInfos.ExtractExtraFields() Then result = ResultLevel.Error
		' At most eight infos come from the source, so the count is always below 20 and the record
		' number is always added as the last info. The limit matches the 20 info column pairs.
		If accountingInfos.Infos.Count < 20 Then
			accountingInfos.Infos.Add(New AdditionalInfo("Buchungssatznummer", rowNumber.ToString))
		End If

		' Umsatz (ohne Soll/Haben)
		Dim SollHaben As String = "S"
		' Zero and positive amounts are S and negative amounts are H. The amount itself is written
		' unsigned, so -12.5 becomes 12.50 with H.
		If accountingRow.Umsatz < 0 Then SollHaben = "H"
		AppendNumber(sb, Math.Abs(accountingRow.Umsatz), "0.00", False)
		AppendText(sb, SollHaben, False)
		AppendText(sb, accountingRow.WaehrungsKZUmsatz, False)
		' The null flags come from the typed row; a flagged field becomes an empty cell instead of
		' a formatted number.
		AppendNumber(sb, accountingRow.Waehrungskurs, "0.000000", accountingRow.IsWaehrungskursNull)
		AppendNumber(sb, Math.Abs(accountingRow.BasisWaeherungsbetrag), "0.00", accountingRow.IsBasisWaeherungsbetragNull)
		AppendText(sb, accountingRow.WaehrungsKZBasiswaehrung, False)
		AppendNumber(sb, accountingRow.Konto, False)
		AppendNumber(sb, accountingRow.GegenKonto, False)
		AppendText(sb, accountingRow.Buchungsschluessel, False)
		AppendNumber(sb, accountingRow.Datum, False)
		AppendText(sb, accountingRow.Belegfeld1, False)

		' Extrawert für Belegfeld 2 über Zusatzinfo D_Opos holen.
		Dim belegfeld2 As String = accountingRow.Belegfeld2
		' D_Opos was moved into the extra values by ExtractExtraFields and supplies Belegfeld 2
		' when the row has none.
		Dim opos As String = accountingInfos.GetExtraValueForField("D_Opos")
		' If there is no Opos, or it equals Belegfeld 2, the row value is kept. If Belegfeld 2 is
		' empty, it takes the Opos value. Two different non-empty values are logged as an error
		' and the row value is kept.
		If Not String.IsNullOrEmpty(opos) AndAlso opos <> belegfeld2 Then
			If String.IsNullOrEmpty(belegfeld2) Then
				belegfeld2 = opos
			Else
				result = ResultLevel.Error
				_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errCannotEnterAdditionalInfoToVoucher2, belegfeld2, opos))
			End If
		End If
		AppendText(sb, belegfeld2, False)

		AppendNumber(sb, accountingRow.Skonto, "0.00", accountingRow.IsSkontoNull)
		AppendText(sb, accountingRow.Buchungstext, False)
		AppendNumber(sb, "", False) ' Postensperre
		AppendText(sb, "", False) ' Diverse Adressnummer
		AppendNumber(sb, "", False) ' Geschäftspartnerbank
		AppendNumber(sb, "", False) ' Sachverhalt
		AppendNumber(sb, "", False) ' Zinssperre
		AppendText(sb, "", False) ' Beleglink
		AppendText(sb, "", False) ' Beleginfo - Art 1
		AppendText(sb, "", False) ' Beleginfo - Inhalt 1
		AppendText(sb, "", False) ' Beleginfo - Art 2
		AppendText(sb, "", False) ' Beleginfo - Inhalt 2
		AppendText(sb, "", False) ' Beleginfo - Art 3
		AppendText(sb, "", False) ' Beleginfo - Inhalt 3
		AppendText(sb, "", False) ' Beleginfo - Art 4
		AppendText(sb, "", False) ' Beleginfo - Inhalt 4
		AppendText(sb, "", False) ' Beleginfo - Art 5
		AppendText(sb, "", False) ' Beleginfo - Inhalt 5
		AppendText(sb, "", False) ' Beleginfo - Art 6
		AppendText(sb, "", False) ' Beleginfo - Inhalt 6
		AppendText(sb, "", False) ' Beleginfo - Art 7
		AppendText(sb, "", False) ' Beleginfo - Inhalt 7
		AppendText(sb, "", False) ' Beleginfo - Art 8
		AppendText(sb, "", False) ' Beleginfo - Inhalt 8
		AppendText(sb, accountingRow.Kost1, False) ' Kost1-Kostenstelle
		AppendText(sb, accountingRow.Kost2, False) ' Kost2-Kostenstelle
		AppendNumber(sb, accountingRow.KostMenge, "0.00", accountingRow.IsKostMengeNull) ' Kost-Menge
		AppendText(sb, accountingRow.EUID, False) ' EU-Land u. Ust-Id 
		AppendNumber(sb, accountingRow.EUSteuerSatz, "0.00", accountingRow.IsEUSteuerSatzNull) ' EU-Steuersatz
		AppendText(sb, "", False) ' Abw. Versteuerungsart
		' L+L values that were not extracted come back as Nothing and become empty number cells.
		AppendNumber(sb, accountingInfos.GetExtraValueForField("D_L+L-Sachverhalt"), False) ' Sachverhalt L+L
		AppendNumber(sb, accountingInfos.GetExtraValueForField("D_L+L-Funktionsergaenzung"), False) ' Funktionsergänzung L+L
		AppendNumber(sb, "", False) ' BU 49 Hauptfunktionstyp
		AppendNumber(sb, "", False) ' BU 49 Hauptfunktionsnummer
		AppendNumber(sb, "", False) ' BU 49 Funktionsergänzung

		' allowed enthält alle Infotypen mit Präfix D_, die an DATEV weitergegeben werden dürfen.
		Dim allowed() As String = ALLOWED_ADDITIONALINFO_FIELDS.Split(","c)
		' The remaining infos are written as type/contents pairs in list order, ending with the
		' record number info.
		For Each Info As AdditionalInfo In accountingInfos.Infos
			' Only types that begin with D_ are checked. An allowed type is logged as info and any
			' other D_ type makes the record an error, but the pair is written either way. Types
			' without the prefix, such as Buchungssatznummer, pass unchecked.
			If Info.InfoType.StartsWith("D_") Then
				' Infotypen prüfen, welche aus Ixnovia kommen und nicht nach csv oder Datev weitergegeben
				' werden dürfen (TypePrefix = D_).
				If allowed.Contains(Info.InfoType) Then
					' Erlaubte Infotypen werden nur als Hinweis protokolliert.
					_log.AddLogEntry(LogTypes.Info, String.Format(My.Resources.infoAllowedAdditionalInfo, Info.InfoType, Info.InfoContents))
				Else
					result = ResultLevel.Error
					_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errUnknownAdditionalInfo, Info.InfoType, Info.InfoContents))
				End If
			End If
			AppendText(sb, Info.InfoType, False)
			AppendText(sb, Info.InfoContents, False)
		Next
		' Pads up to 20 pairs. InfosCount already includes the appended record number, so with
		' three remaining source infos the loop writes pairs 5 to 20.
		For i As Integer = accountingInfos.InfosCount + 1 To 20
			AppendText(sb, "", False) ' Zusatzinformation - Art i
			AppendText(sb, "", False) ' Zusatzinformation - Inhalt i
		Next
		AppendNumber(sb, "", False) ' Stück
		AppendNumber(sb, "", False) ' Gewicht
		AppendNumber(sb, "", False) ' Zahlweise
		AppendText(sb, "", False) ' Forderungsart
		AppendNumber(sb, "", False) ' Veranlagungsjahr
		AppendNumber(sb, "", False) ' Zugeordnete Fälligkeit
		' D_Skontotyp comes from the extra values with leading zeros stripped. An invalid value is
		' still written here after it has been logged.
		AppendNumber(sb, accountingInfos.GetExtraValueForField("D_Skontotyp"), False) ' Skontotyp
		AppendText(sb, "", False) ' Auftragsnummer
		AppendText(sb, "", False) ' Buchungstyp
		AppendNumber(sb, "", False) ' Ust-Schlüssel (Anzahlungen)
		AppendText(sb, "", False) ' EU-Land (Anzahlungen)
		AppendNumber(sb, "", False) ' Sachverhalt L+L (Anzahlungen)
		AppendNumber(sb, "", False) ' EU-Steuersatz (Anzahlungen)
		AppendNumber(sb, "", False) ' Erlöskonto (Anzahlungen)
		AppendText(sb, "", False) ' Herkunft-Kz
		AppendText(sb, "", False) ' Leerfeld
		AppendNumber(sb, "", False) ' KOST-Datum
		AppendText(sb, "", False) ' Mandatsreferenz
		AppendNumber(sb, "", False) ' Skontosperre
		AppendText(sb, "", False) ' Gesellschaftername
		AppendNumber(sb, "", False) ' Beteiligtennummer
		AppendText(sb, "", False) ' Identifikationsnummer
		AppendText(sb, "", False) ' Zeichnernummer
		AppendNumber(sb, "", False) ' Postensperre bis
		AppendText(sb, "", False) ' Bezeichnung SoBil-Sachverhalt
		AppendNumber(sb, "", False) ' Kennzeichen SoBil-Buchung
		AppendNumber(sb, "", False) ' Festschreibung
		AppendText(sb, "", False) ' Leistungsdatum
		AppendText(sb, "", False) ' Datum Zuord. Steuerperiode

		sb.Length -= 1
		textWriter.WriteLine(sb)
		Return result
	End Function

	''' <summary>
	''' Sums the signed amounts of all data lines in a buffer: it parses the first cell and negates
	''' it when the second cell is the quoted H flag. The first two lines are treated as headers and
	''' skipped.
	''' </summary>
	Private Function GetAmountSum(accountingRecords As IO.StringWriter) As Decimal

		Dim accountingRecordsAmountSum As Decimal = 0

		Dim sb As StringBuilder = accountingRecords.GetStringBuilder
		Dim tr As New IO.StringReader(sb.ToString)

		' Header ausgelassen
		tr.ReadLine()
		tr.ReadLine()

		Dim line As String
		Do
			line = tr.ReadLine
			If line Is Nothing Then Exit Do
			' Convert.ToDecimal uses the current culture, the same one Format used when the amount
			' was written, so 12.50 round-trips. A first cell that does not parse makes this
			' throw.
			Dim amount As Decimal = Convert.ToDecimal(line.Split(";"c)(0))
			' The flag cell is compared including its quotes because AppendText wrapped it.
			If line.Split(";"c)(1) = """H""" Then
				amount = -amount
			End If
			accountingRecordsAmountSum += amount
		Loop

		Return accountingRecordsAmountSum
	End Function

#End Region

#Region "Bereich Sammlungen (Export To Csv Branch Account Descriptions)"

	''' <summary>
	''' Schreibt die Kontenbeschriftungen in den Zielordner.
	''' </summary>
	Private Function ExportAccountDescriptionsToCsv(edHeader As DataBaseKNE.EDHeaderDataTable,
	 edAccountDescriptions As DataBaseKNE.EDKontenStammDatenDataTable,
	 sourceFilename As String, targetFolder As String, fiscalYearStart As Date) As ResultLevel

		' Same staged flow as the booking export but without sum checks: short header, caption
		' line, one line per account, mapping, then the SKBeschrift file.
		Dim result As ResultLevel = ResultLevel.OK

		Dim fileWriter As New System.IO.StringWriter
		Dim headerRow As DataBaseKNE.EDHeaderRow = CType(edHeader.Rows(0), DataBaseKNE.EDHeaderRow)

		result = CreateAccountDescriptionHeader1(fileWriter, headerRow, sourceFilename, fiscalYearStart)
		If result <= ResultLevel.Warning Then
			result = Max(result, CreateAccountDescriptionHeader2(fileWriter))
		End If

		If result <= ResultLevel.Warning Then
			For Each accountDescriptionRow As DataBaseKNE.EDKontenStammDatenRow In edAccountDescriptions.Rows
				result = Max(result, CreateAccountDescriptionRow(fileWriter, accountDescriptionRow))
			Next
		End If

		' Mapping durchführen.
		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			result = Max(result, CheckAndMapFileContents(fileWriter))
		End If

		' Schreiben in CSV-Datei
		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
			Dim strWriter As New System.IO.StreamWriter(CreateTargetFilename(sourceFilename, targetFolder, "SKBeschrift"), True, enc)
			strWriter.Write(fileWriter)
			strWriter.Flush()
			strWriter.Close()
			fileWriter.Close()
			_CountAccountDescriptionsOK += 1
		Else
			_CountAccountDescriptionsError += 1
		End If
		Return result
	End Function

	Private Function CreateAccountDescriptionHeader1(textWriter As IO.TextWriter, headerRow As DataBaseKNE.EDHeaderRow, sourceFilename As String, fiscalYearStart As Date) As ResultLevel
		Return CreateHeaderShort(textWriter, headerRow, sourceFilename, fiscalYearStart, "20", "Kontenbeschriftungen", "2")
	End Function

	Private Function CreateAccountDescriptionHeader2(textWriter As IO.TextWriter) As ResultLevel
		Dim sb As New StringBuilder
		' Three captions, matching the three cells CreateAccountDescriptionRow writes.
		sb.Append("Konto;Kontobeschriftung;SprachID")
		textWriter.WriteLine(sb)
		Return ResultLevel.OK
	End Function

	Private Function CreateAccountDescriptionRow(textWriter As IO.TextWriter, accountDescriptionRow As DataBaseKNE.EDKontenStammDatenRow) As ResultLevel

		Dim sb As New StringBuilder
		' The account number is written unquoted and the label quoted; every line carries the
		' fixed language code de-DE.
		AppendNumber(sb, accountDescriptionRow.KontoNr, False)
		AppendText(sb, accountDescriptionRow.KontoBezeichnung, False)
		AppendText(sb, "de-DE", False)
		sb.Length -= 1
		textWriter.WriteLine(sb)
		Return ResultLevel.OK
	End Function

#End Region

#Region "Bereich Sammlungen (Export To Csv Branch Master Data)"

	''' <summary>
	''' Schreibt die Personenstammdaten (Debitoren/Kreditoren) in den Zielordner.
	''' </summary>
	Private Function ExportMasterDataToCsv(edHeader As DataBaseKNE.EDHeaderDataTable, edMasterData As DataBaseKNE.EDPersonenstammdatenDataTable,
		sourceFilename As String, targetFolder As String, fiscalYearStart As Date) As ResultLevel

		Dim result As ResultLevel = ResultLevel.OK

		Dim fileWriter As New IO.StringWriter
		' One mapping list per export, shared by the caption line and every record so that the
		' columns stay aligned.
		Dim masterdataFieldMappings As List(Of DatevMasterdataFieldMapping) = CreateFieldMappingsForMasterData()
		Dim headerRow As DataBaseKNE.EDHeaderRow = CType(edHeader.Rows(0), DataBaseKNE.EDHeaderRow)

		result = CreateMasterDataHeader1(fileWriter, headerRow, sourceFilename, fiscalYearStart)
		If result <= ResultLevel.Warning Then
			result = Max(result, CreateMasterdataHeader2(fileWriter, masterdataFieldMappings))
		End If

		If result <= ResultLevel.Warning Then
			' Only adds an info log entry when correction columns exist; the return value is not
			' used.
			CreateLogEntryForCompressionCorrection(edMasterData)
		End If

		If result <= ResultLevel.Warning Then
			For Each masterDataRow As DataBaseKNE.EDPersonenstammdatenRow In edMasterData.Rows
				' A failing record still leaves its line in the buffer, but the raised result
				' stops mapping and writing.
				result = Max(result, CreateMasterdataRow(fileWriter, masterDataRow, masterdataFieldMappings))
			Next
		End If

		' Mapping durchführen.
		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			result = Max(result, CheckAndMapFileContents(fileWriter))
		End If

		' Schreiben in CSV-Datei
		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
			Dim strWriter As New IO.StreamWriter(CreateTargetFilename(sourceFilename, targetFolder, "GP_Stamm"), True, enc)
			strWriter.Write(fileWriter)
			strWriter.Flush()
			strWriter.Close()
			fileWriter.Close()
			_CountMasterdataOK += 1
		Else
			_CountMasterdataError += 1
		End If
		Return result
	End Function

	Private Function CreateMasterDataHeader1(textWriter As IO.TextWriter, headerRow As DataBaseKNE.EDHeaderRow, sourceFilename As String, fiscalYearStart As Date) As ResultLevel
		Return CreateHeaderShort(textWriter, headerRow, sourceFilename, fiscalYearStart, "16", "Debitoren/Kreditoren", "4")
	End Function

	''' <summary>
	''' Captions are the mapping names in list order, unquoted and separated by semicolons. Record
	''' lines follow the same order.
	''' </summary>
	Protected Friend Function CreateMasterdataHeader2(textWriter As IO.TextWriter, fieldMappings As List(Of DatevMasterdataFieldMapping)) As ResultLevel
		Dim sb As New StringBuilder
		For Each mapping As DatevMasterdataFieldMapping In fieldMappings
			sb.Append(mapping.DatevFieldName).Append(";")
		Next
		sb.Length -= 1
		textWriter.WriteLine(sb)
		Return ResultLevel.OK
	End Function

	Private Function CreateLogEntryForCompressionCorrection(edRows As DataBaseKNE.EDPersonenstammdatenDataTable) As Boolean
		' The pattern with a leading * matches any column name that ends in VerdichtungKorrektur.
		Dim result = edRows.Columns.Cast(Of Data.DataColumn).Where(Function(c) c.ColumnName Like "*VerdichtungKorrektur").Any()
		If result Then _log.AddLogEntry(LogTypes.Info, My.Resources.infoCompressionCorrectionColumns)
		Return result
	End Function

	Private Function CreateMasterdataRow(textWriter As IO.TextWriter, masterdataRow As DataBaseKNE.EDPersonenstammdatenRow, fieldMappings As List(Of DatevMasterdataFieldMapping)) As ResultLevel

		Dim sb As New StringBuilder
		Dim fieldsToIgnore() As Integer = Nothing
		' GetAddressType returns 1 or 2. With 1, fields 2 and 6 stay empty, so columns 103 and 203
		' go separately into fields 4 and 5. With 2, fields 4, 5 and 6 stay empty, so their
		' concatenation goes into field 2.
		Select Case GetAddressType(masterdataRow)
			Case "0" ' Keine Angaben
				fieldsToIgnore = New Integer() {2, 4, 5}
			Case "1" ' Natürliche Person
				fieldsToIgnore = New Integer() {2, 6}
			Case "2" ' Unternehmen
				fieldsToIgnore = New Integer() {4, 5, 6}
		End Select
		Dim result As ResultLevel = AppendMasterdataRow(masterdataRow, fieldMappings, fieldsToIgnore, sb)
		sb.Length -= 1
		textWriter.WriteLine(sb)

		Return result
	End Function

	''' <summary>
	''' Erzeugt eine Zeile CSV, welche Spalten aus den Mapping-Informationen für Importdateien in 
	''' DATEV-Feldreihenfolge enthält.
	''' </summary>
	''' <param name="masterdataRow">Die Stammdatenzeile aus einer Importdatei, die verarbeitet werden soll.</param>
	''' <param name="fieldsToIgnore">Ein Integer-Feld mit denjenigen Datev-Feldindexen, welche NICHT befüllt werden sollen.</param>
	''' <param name="sb">Der Stringbuilder, in den die einzelnen Felder aneinandergereiht werden sollen.</param>
	Private Function AppendMasterdataRow(masterdataRow As DataBaseKNE.EDPersonenstammdatenRow,
	 fieldMappings As List(Of DatevMasterdataFieldMapping), fieldsToIgnore() As Integer, sb As StringBuilder) As ResultLevel

		' Builds one cell per mapping in list order. The returned level is the most severe result
		' of the special-value, length and number checks for this record.
		Dim result As ResultLevel = ResultLevel.OK

		For Each mapping As DatevMasterdataFieldMapping In fieldMappings

			' Mapping einpflegen

			Dim newValue As String = ""
			' Ignored fields get an empty value but still go through the steps below, so a cell is
			' written for them and the column count stays fixed.
			If Not fieldsToIgnore.Contains(mapping.DatevFieldNumber) Then
				Select Case mapping.DatevMailingFieldID
					Case -1 ' gar kein Mapping vorhanden
						newValue = ""
					' Special cases can also raise the result only to Warning, e.g. for a
					' questionable USt-IdNr, which does not block the file.
					Case 0 ' spezifisches Mapping bei diesem Datensatz prüfen!
						result = Max(result, CreateSpecialValueForField(masterdataRow, mapping, newValue))
					Case Else
						' Mapping IDs are column names of the person table. Two or three columns
						' are concatenated without a separator, e.g. 103 and 203 for the name
						' fields.
						newValue = GetColumnValue(masterdataRow, mapping.DatevMailingFieldID.ToString)
						If mapping.DatevMailingFieldID2 <> -1 Then
							newValue &= GetColumnValue(masterdataRow, mapping.DatevMailingFieldID2.ToString)
							If mapping.DatevMailingFieldID3 <> -1 Then
								newValue &= GetColumnValue(masterdataRow, mapping.DatevMailingFieldID3.ToString)
							End If
						End If
						' Länge von newValue prüfen.
						If mapping.DatevMaxFieldLength <> -1 AndAlso newValue.Length > mapping.DatevMaxFieldLength Then
							' The value is logged as too long and the record becomes an error, but
							' the value is written unshortened.
							result = ResultLevel.Error
							_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.warningFieldValueShortened, mapping.DatevFieldName, mapping.DatevMaxFieldLength, newValue))
						End If
				End Select
			End If

			' Felder 111 und 128 um eine Stelle ergänzen
			Select Case mapping.DatevFieldNumber
				' A 0 is appended to non-empty values before the hundredths conversion below, so a
				' source value 25 becomes 250 and is written as 2.50.
				Case 111, 128
					If newValue <> "" Then newValue &= "0"
			End Select

			' Decimal-Werte ggfs. formatieren
			Select Case mapping.DatevFieldType
				' Whole-number output with group separators from the current culture, e.g. 12345
				' as 12,345 or 12.345. A non-numeric value is logged, the record becomes an error,
				' and the raw value is written.
				Case FieldType.NumericDecimal
					If newValue <> "" Then
						Dim decimalValue As Decimal
						If Decimal.TryParse(newValue, decimalValue) Then
							newValue = Format(decimalValue, "#,##0")
						Else
							result = ResultLevel.Error
							_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, mapping.DatevFieldName, newValue))
						End If
					End If
				' Source values are hundredths: 1250 becomes 12.50 with the current culture's
				' separators.
				Case FieldType.Numeric2Digits
					If newValue <> "" Then
						Dim decimalValue As Decimal
						If Decimal.TryParse(newValue, decimalValue) Then
							decimalValue = decimalValue / 100D
							newValue = Format(decimalValue, "#,##0.00")
						Else
							result = ResultLevel.Error
							_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, mapping.DatevFieldName, newValue))
						End If
					End If
			End Select

			' Only Text is quoted; all numeric types, including reformatted decimals, are written
			' bare.
			If mapping.DatevFieldType = FieldType.Text Then
				AppendText(sb, newValue, False)
			Else
				AppendNumber(sb, newValue, False)
			End If
		Next

		Return result
	End Function

	Private Function CreateFieldMappingsForMasterData() As List(Of DatevMasterdataFieldMapping)
		' The list order is the output column order. The first argument is the DATEV field number
		' used by the ignore lists and special cases. The arguments after the type are source
		' column IDs (0 for special cases), and for a few fields a maximum length follows.
		Dim DatevMasterFieldMappings As New List(Of DatevMasterdataFieldMapping) From {
			New DatevMasterdataFieldMapping(1, "Konto", FieldType.Numeric, 102),
			New DatevMasterdataFieldMapping(2, "Name (Adressattyp Unternehmen)", FieldType.Text, 103, 203),
			New DatevMasterdataFieldMapping(3, "Unternehmensgegenstand", FieldType.Text),
			New DatevMasterdataFieldMapping(4, "Name (Adressattyp natürl. Person)", FieldType.Text, 103),
			New DatevMasterdataFieldMapping(5, "Vorname (Adressattyp natürl. Person)", FieldType.Text, 203),
			New DatevMasterdataFieldMapping(6, "Name (Adressattyp keine Angabe)", FieldType.Text, 103, 203),
			New DatevMasterdataFieldMapping(7, "Adressattyp", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(8, "Kurzbezeichnung", FieldType.Text, 740),
			New DatevMasterdataFieldMapping(9, "EU-Land", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(10, "EU-UStID", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(11, "Anrede", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(12, "Titel/Akad. Grad", FieldType.Text, 801),
			New DatevMasterdataFieldMapping(13, "Adelstitel", FieldType.Text),
			New DatevMasterdataFieldMapping(14, "Namensvorsatz", FieldType.Text),
			New DatevMasterdataFieldMapping(15, "Adressart", FieldType.Text),
			New DatevMasterdataFieldMapping(16, "Straße", FieldType.Text, 108),
			New DatevMasterdataFieldMapping(17, "Postfach", FieldType.Text, 700),
			New DatevMasterdataFieldMapping(18, "Postleitzahl", FieldType.Text, 106),
			New DatevMasterdataFieldMapping(19, "Ort", FieldType.Text, 107),
			New DatevMasterdataFieldMapping(20, "Land", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(21, "Versandzusatz", FieldType.Text, 701),
			New DatevMasterdataFieldMapping(22, "Adresszusatz", FieldType.Text),
			New DatevMasterdataFieldMapping(23, "Abweichende Anrede", FieldType.Text, 809, -1, -1, 30),
			New DatevMasterdataFieldMapping(24, "Abw. Zustellbezeichnung 1", FieldType.Text, 874),
			New DatevMasterdataFieldMapping(25, "Abw. Zustellbezeichnung 2", FieldType.Text, 875, -1, -1, 36),
			New DatevMasterdataFieldMapping(26, "Kennz. Korrespondenzadresse", FieldType.Numeric),
			New DatevMasterdataFieldMapping(27, "Adresse Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(28, "Adresse Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(29, "Telefon", FieldType.Text, 710),
			New DatevMasterdataFieldMapping(30, "Bemerkung (Telefon)", FieldType.Text),
			New DatevMasterdataFieldMapping(31, "Telefon GL", FieldType.Text),
			New DatevMasterdataFieldMapping(32, "Bemerkung (Telefon GL)", FieldType.Text),
			New DatevMasterdataFieldMapping(33, "E-Mail", FieldType.Text),
			New DatevMasterdataFieldMapping(34, "Bemerkung (E-Mail)", FieldType.Text),
			New DatevMasterdataFieldMapping(35, "Internet", FieldType.Text, 803, 804),
			New DatevMasterdataFieldMapping(36, "Bemerkung (Internet)", FieldType.Text),
			New DatevMasterdataFieldMapping(37, "Fax", FieldType.Text, 711),
			New DatevMasterdataFieldMapping(38, "Bemerkung (Fax)", FieldType.Text),
			New DatevMasterdataFieldMapping(39, "Sonstige", FieldType.Text),
			New DatevMasterdataFieldMapping(40, "Bemerkung (Sonstige)", FieldType.Text),
			New DatevMasterdataFieldMapping(41, "Bankleitzahl 1", FieldType.Text, 133),
			New DatevMasterdataFieldMapping(42, "Bankbezeichnung 1", FieldType.Text, 130),
			New DatevMasterdataFieldMapping(43, "Bank-Kontonummer 1", FieldType.Text, 132, -1, -1, 10),
			New DatevMasterdataFieldMapping(44, "Länderkennzeichen 1", FieldType.Text),
			New DatevMasterdataFieldMapping(45, "IBAN-Nr. 1", FieldType.Text, 815),
			New DatevMasterdataFieldMapping(46, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(47, "SWIFT-Code 1", FieldType.Text, 816),
			New DatevMasterdataFieldMapping(48, "Abw. Kontoinhaber 1", FieldType.Text, 817, 818),
			New DatevMasterdataFieldMapping(49, "Kennz. Hauptbankverb. 1", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(50, "Bankverb 1 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(51, "Bankverb 1 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(52, "Bankleitzahl 2", FieldType.Text, 822),
			New DatevMasterdataFieldMapping(53, "Bankbezeichnung 2", FieldType.Text, 823),
			New DatevMasterdataFieldMapping(54, "Bank-Kontonummer 2", FieldType.Text, 824, -1, -1, 10),
			New DatevMasterdataFieldMapping(55, "Länderkennzeichen 2", FieldType.Text),
			New DatevMasterdataFieldMapping(56, "IBAN-Nr. 2", FieldType.Text, 825),
			New DatevMasterdataFieldMapping(57, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(58, "SWIFT-Code 2", FieldType.Text, 826),
			New DatevMasterdataFieldMapping(59, "Abw. Kontoinhaber 2", FieldType.Text, 827, 828),
			New DatevMasterdataFieldMapping(60, "Kennz. Hauptbankverb. 2", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(61, "Bankverb 2 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(62, "Bankverb 2 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(63, "Bankleitzahl 3", FieldType.Text, 832),
			New DatevMasterdataFieldMapping(64, "Bankbezeichnung 3", FieldType.Text, 833),
			New DatevMasterdataFieldMapping(65, "Bank-Kontonummer 3", FieldType.Text, 834, -1, -1, 10),
			New DatevMasterdataFieldMapping(66, "Länderkennzeichen 3", FieldType.Text),
			New DatevMasterdataFieldMapping(67, "IBAN-Nr. 3", FieldType.Text, 835),
			New DatevMasterdataFieldMapping(68, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(69, "SWIFT-Code 3", FieldType.Text, 836),
			New DatevMasterdataFieldMapping(70, "Abw. Kontoinhaber 3", FieldType.Text, 837, 838),
			New DatevMasterdataFieldMapping(71, "Kennz. Hauptbankverb. 3", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(72, "Bankverb 3 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(73, "Bankverb 3 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(74, "Bankleitzahl 4", FieldType.Text, 842),
			New DatevMasterdataFieldMapping(75, "Bankbezeichnung 4", FieldType.Text, 843),
			New DatevMasterdataFieldMapping(76, "Bank-Kontonummer 4", FieldType.Text, 844, -1, -1, 10),
			New DatevMasterdataFieldMapping(77, "Länderkennzeichen 4", FieldType.Text),
			New DatevMasterdataFieldMapping(78, "IBAN-Nr. 4", FieldType.Text, 845),
			New DatevMasterdataFieldMapping(79, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(80, "SWIFT-Code 4", FieldType.Text, 846),
			New DatevMasterdataFieldMapping(81, "Abw. Kontoinhaber 4", FieldType.Text, 847, 848),
			New DatevMasterdataFieldMapping(82, "Kennz. Hauptbankverb. 4", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(83, "Bankverb 4 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(84, "Bankverb 4 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(85, "Bankleitzahl 5", FieldType.Text, 852),
			New DatevMasterdataFieldMapping(86, "Bankbezeichnung 5", FieldType.Text, 853),
			New DatevMasterdataFieldMapping(87, "Bank-Kontonummer 5", FieldType.Text, 854, -1, -1, 10),
			New DatevMasterdataFieldMapping(88, "Länderkennzeichen 5", FieldType.Text),
			New DatevMasterdataFieldMapping(89, "IBAN-Nr. 5", FieldType.Text, 855),
			New DatevMasterdataFieldMapping(90, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(91, "SWIFT-Code 5", FieldType.Text, 856),
			New DatevMasterdataFieldMapping(92, "Abw. Kontoinhaber 5", FieldType.Text, 857, 858),
			New DatevMasterdataFieldMapping(93, "Kennz. Hauptbankverb. 5", FieldType.Text, 0),
			New DatevMasterdataFieldMapping(94, "Bankverb 5 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(95, "Bankverb 5 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(96, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(97, "Briefanrede", FieldType.Text, 720, 721, 722),
			New DatevMasterdataFieldMapping(98, "Grußformel", FieldType.Text, 725, 726),
			New DatevMasterdataFieldMapping(99, "Kundennummer", FieldType.Text, 104),
			New DatevMasterdataFieldMapping(100, "Steuernummer", FieldType.Text),
			New DatevMasterdataFieldMapping(101, "Sprache", FieldType.Numeric, 703),
			New DatevMasterdataFieldMapping(102, "Ansprechpartner", FieldType.Text, 730),
			New DatevMasterdataFieldMapping(103, "Vertreter", FieldType.Text, 731),
			New DatevMasterdataFieldMapping(104, "Sachbearbeiter", FieldType.Text),
			New DatevMasterdataFieldMapping(105, "Diverse-Konto", FieldType.Numeric, 750),
			New DatevMasterdataFieldMapping(106, "Ausgabeziel", FieldType.Numeric, 862),
			New DatevMasterdataFieldMapping(107, "Währungssteuerung", FieldType.Text, 160),
			New DatevMasterdataFieldMapping(108, "Kreditlimit (Debitor)", FieldType.NumericDecimal, 118),
			New DatevMasterdataFieldMapping(109, "Zahlungsbedingung", FieldType.Numeric, 123),
			New DatevMasterdataFieldMapping(110, "Fälligkeit in Tagen (Debitor)", FieldType.Numeric, 110),
			New DatevMasterdataFieldMapping(111, "Skonto in Prozent (Debitor)", FieldType.Numeric2Digits, 116),
			New DatevMasterdataFieldMapping(112, "Kreditoren-Ziel 1 Tg.", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(113, "Kreditoren-Skonto 1 %", FieldType.Numeric2Digits, 0),
			New DatevMasterdataFieldMapping(114, "Kreditoren-Ziel 2 Tg.", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(115, "Kreditoren-Skonto 2 %", FieldType.Numeric2Digits, 0),
			New DatevMasterdataFieldMapping(116, "Kreditoren-Ziel 3 Brutto Tg.", FieldType.Numeric, 122),
			New DatevMasterdataFieldMapping(117, "Kreditoren-Ziel 4 Tg.", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(118, "Kreditoren-Skonto 4 %", FieldType.Numeric2Digits, 0),
			New DatevMasterdataFieldMapping(119, "Kreditoren-Ziel 5 Tg.", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(120, "Kreditoren-Skonto 5 %", FieldType.Numeric2Digits, 0),
			New DatevMasterdataFieldMapping(121, "Mahnung", FieldType.Numeric, 111),
			New DatevMasterdataFieldMapping(122, "Kontoauszug", FieldType.Numeric, 112),
			New DatevMasterdataFieldMapping(123, "Mahntext 1", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(124, "Mahntext 2", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(125, "Mahntext 3", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(126, "Kontoauszugstext", FieldType.Numeric, 0),
			New DatevMasterdataFieldMapping(127, "Mahnlimit Betrag", FieldType.Numeric2Digits, 113),
			New DatevMasterdataFieldMapping(128, "Mahnlimit %", FieldType.Numeric2Digits, 114),
			New DatevMasterdataFieldMapping(129, "Zinsberechnung", FieldType.Numeric, 865),
			New DatevMasterdataFieldMapping(130, "Mahnzinssatz 1", FieldType.Numeric2Digits, 866),
			New DatevMasterdataFieldMapping(131, "Mahnzinssatz 2", FieldType.Numeric2Digits, 867),
			New DatevMasterdataFieldMapping(132, "Mahnzinssatz 3", FieldType.Numeric2Digits, 868),
			New DatevMasterdataFieldMapping(133, "Lastschrift", FieldType.Text, 140),
			New DatevMasterdataFieldMapping(134, "Verfahren", FieldType.Text, 755),
			New DatevMasterdataFieldMapping(135, "Mandantenbank", FieldType.Numeric, 134),
			New DatevMasterdataFieldMapping(136, "Zahlungsträger", FieldType.Text, 127),
			New DatevMasterdataFieldMapping(137, "Indiv. Feld 1", FieldType.Text, 901),
			New DatevMasterdataFieldMapping(138, "Indiv. Feld 2", FieldType.Text, 902),
			New DatevMasterdataFieldMapping(139, "Indiv. Feld 3", FieldType.Text, 903),
			New DatevMasterdataFieldMapping(140, "Indiv. Feld 4", FieldType.Text, 904),
			New DatevMasterdataFieldMapping(141, "Indiv. Feld 5", FieldType.Text, 905),
			New DatevMasterdataFieldMapping(142, "Indiv. Feld 6", FieldType.Text, 906),
			New DatevMasterdataFieldMapping(143, "Indiv. Feld 7", FieldType.Text, 907),
			New DatevMasterdataFieldMapping(144, "Indiv. Feld 8", FieldType.Text, 908),
			New DatevMasterdataFieldMapping(145, "Indiv. Feld 9", FieldType.Text, 909),
			New DatevMasterdataFieldMapping(146, "Indiv. Feld 10", FieldType.Text, 910),
			New DatevMasterdataFieldMapping(147, "Indiv. Feld 11", FieldType.Text),
			New DatevMasterdataFieldMapping(148, "Indiv. Feld 12", FieldType.Text),
			New DatevMasterdataFieldMapping(149, "Indiv. Feld 13", FieldType.Text),
			New DatevMasterdataFieldMapping(150, "Indiv. Feld 14", FieldType.Text),
			New DatevMasterdataFieldMapping(151, "Indiv. Feld 15", FieldType.Text),
			New DatevMasterdataFieldMapping(152, "Abweichende Anrede (Rechnungsadresse)", FieldType.Text, 872),
			New DatevMasterdataFieldMapping(153, "Adressart (Rechnungsadresse)", FieldType.Text),
			New DatevMasterdataFieldMapping(154, "Straße (Rechnungsadresse)", FieldType.Text, 882),
			New DatevMasterdataFieldMapping(155, "Postfach (Rechnungsadresse)", FieldType.Text, 883),
			New DatevMasterdataFieldMapping(156, "Postleitzahl (Rechnungsadresse)", FieldType.Text, 884),
			New DatevMasterdataFieldMapping(157, "Ort (Rechnungsadresse)", FieldType.Text, 885),
			New DatevMasterdataFieldMapping(158, "Land (Rechnungsadresse)", FieldType.Text, 886),
			New DatevMasterdataFieldMapping(159, "Versandzusatz (Rechnungsadresse)", FieldType.Text, 876),
			New DatevMasterdataFieldMapping(160, "Adresszusatz (Rechnungsadresse)", FieldType.Text),
			New DatevMasterdataFieldMapping(161, "Abw. Zustellbezeichnung 1 (Rechnungsadresse)", FieldType.Text, 874),
			New DatevMasterdataFieldMapping(162, "Abw. Zustellbezeichnung 2 (Rechnungsadresse)", FieldType.Text, 875),
			New DatevMasterdataFieldMapping(163, "Adresse Gültig von (Rechnungsadresse)", FieldType.Numeric),
			New DatevMasterdataFieldMapping(164, "Adresse Gültig bis (Rechnungsadresse)", FieldType.Numeric),
			New DatevMasterdataFieldMapping(165, "Bankleitzahl 6", FieldType.Text),
			New DatevMasterdataFieldMapping(166, "Bankbezeichnung 6", FieldType.Text),
			New DatevMasterdataFieldMapping(167, "Bank-Kontonummer 6", FieldType.Text),
			New DatevMasterdataFieldMapping(168, "Länderkennzeichen 6", FieldType.Text),
			New DatevMasterdataFieldMapping(169, "IBAN-Nr. 6", FieldType.Text),
			New DatevMasterdataFieldMapping(170, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(171, "SWIFT-Code 6", FieldType.Text),
			New DatevMasterdataFieldMapping(172, "Abw. Kontoinhaber 6", FieldType.Text),
			New DatevMasterdataFieldMapping(173, "Kennz. Hauptbankverb. 6", FieldType.Text),
			New DatevMasterdataFieldMapping(174, "Bankverb 6 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(175, "Bankverb 6 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(176, "Bankleitzahl 7", FieldType.Text),
			New DatevMasterdataFieldMapping(177, "Bankbezeichnung 7", FieldType.Text),
			New DatevMasterdataFieldMapping(178, "Bank-Kontonummer 7", FieldType.Text),
			New DatevMasterdataFieldMapping(179, "Länderkennzeichen 7", FieldType.Text),
			New DatevMasterdataFieldMapping(180, "IBAN-Nr. 7", FieldType.Text),
			New DatevMasterdataFieldMapping(181, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(182, "SWIFT-Code 7", FieldType.Text),
			New DatevMasterdataFieldMapping(183, "Abw. Kontoinhaber 7", FieldType.Text),
			New DatevMasterdataFieldMapping(184, "Kennz. Hauptbankverb. 7", FieldType.Text),
			New DatevMasterdataFieldMapping(185, "Bankverb 7 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(186, "Bankverb 7 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(187, "Bankleitzahl 8", FieldType.Text),
			New DatevMasterdataFieldMapping(188, "Bankbezeichnung 8", FieldType.Text),
			New DatevMasterdataFieldMapping(189, "Bank-Kontonummer 8", FieldType.Text),
			New DatevMasterdataFieldMapping(190, "Länderkennzeichen 8", FieldType.Text),
			New DatevMasterdataFieldMapping(191, "IBAN-Nr. 8", FieldType.Text),
			New DatevMasterdataFieldMapping(192, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(193, "SWIFT-Code 8", FieldType.Text),
			New DatevMasterdataFieldMapping(194, "Abw. Kontoinhaber 8", FieldType.Text),
			New DatevMasterdataFieldMapping(195, "Kennz. Hauptbankverb. 8", FieldType.Text),
			New DatevMasterdataFieldMapping(196, "Bankverb 8 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(197, "Bankverb 8 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(198, "Bankleitzahl 9", FieldType.Text),
			New DatevMasterdataFieldMapping(199, "Bankbezeichnung 9", FieldType.Text),
			New DatevMasterdataFieldMapping(200, "Bank-Kontonummer 9", FieldType.Text),
			New DatevMasterdataFieldMapping(201, "Länderkennzeichen 9", FieldType.Text),
			New DatevMasterdataFieldMapping(202, "IBAN-Nr. 9", FieldType.Text),
			New DatevMasterdataFieldMapping(203, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(204, "SWIFT-Code 9", FieldType.Text),
			New DatevMasterdataFieldMapping(205, "Abw. Kontoinhaber 9", FieldType.Text),
			New DatevMasterdataFieldMapping(206, "Kennz. Hauptbankverb. 9", FieldType.Text),
			New DatevMasterdataFieldMapping(207, "Bankverb 9 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(208, "Bankverb 9 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(209, "Bankleitzahl 10", FieldType.Text),
			New DatevMasterdataFieldMapping(210, "Bankbezeichnung 10", FieldType.Text),
			New DatevMasterdataFieldMapping(211, "Bank-Kontonummer 10", FieldType.Text),
			New DatevMasterdataFieldMapping(212, "Länderkennzeichen 10", FieldType.Text),
			New DatevMasterdataFieldMapping(213, "IBAN-Nr. 10", FieldType.Text),
			New DatevMasterdataFieldMapping(214, "Leerfeld", FieldType.Text),
			New DatevMasterdataFieldMapping(215, "SWIFT-Code 10", FieldType.Text),
			New DatevMasterdataFieldMapping(216, "Abw. Kontoinhaber 10", FieldType.Text),
			New DatevMasterdataFieldMapping(217, "Kennz. Hauptbankverb. 10", FieldType.Text),
			New DatevMasterdataFieldMapping(218, "Bankverb 10 Gültig von", FieldType.Numeric),
			New DatevMasterdataFieldMapping(219, "Bankverb 10 Gültig bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(220, "Nummer Fremdsystem", FieldType.Text),
			New DatevMasterdataFieldMapping(221, "Insolvent", FieldType.Numeric),
			New DatevMasterdataFieldMapping(222, "Mandatsreferenz 1", FieldType.Text),
			New DatevMasterdataFieldMapping(223, "Mandatsreferenz 2", FieldType.Text),
			New DatevMasterdataFieldMapping(224, "Mandatsreferenz 3", FieldType.Text),
			New DatevMasterdataFieldMapping(225, "Mandatsreferenz 4", FieldType.Text),
			New DatevMasterdataFieldMapping(226, "Mandatsreferenz 5", FieldType.Text),
			New DatevMasterdataFieldMapping(227, "Mandatsreferenz 6", FieldType.Text),
			New DatevMasterdataFieldMapping(228, "Mandatsreferenz 7", FieldType.Text),
			New DatevMasterdataFieldMapping(229, "Mandatsreferenz 8", FieldType.Text),
			New DatevMasterdataFieldMapping(230, "Mandatsreferenz 9", FieldType.Text),
			New DatevMasterdataFieldMapping(231, "Mandatsreferenz 10", FieldType.Text),
			New DatevMasterdataFieldMapping(232, "Verknüpftes OPOS-Konto", FieldType.Numeric),
			New DatevMasterdataFieldMapping(233, "Mahnsperre bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(234, "Lastschriftsperre bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(235, "Zahlungssperre bis", FieldType.Numeric),
			New DatevMasterdataFieldMapping(236, "Gebührenberechnung", FieldType.Numeric),
			New DatevMasterdataFieldMapping(237, "Mahngebühr 1", FieldType.Numeric2Digits),
			New DatevMasterdataFieldMapping(238, "Mahngebühr 2", FieldType.Numeric2Digits),
			New DatevMasterdataFieldMapping(239, "Mahngebühr 3", FieldType.Numeric2Digits),
			New DatevMasterdataFieldMapping(240, "Pauschalenberechnung", FieldType.Numeric),
			New DatevMasterdataFieldMapping(241, "Verzugspauschale 1", FieldType.Numeric2Digits),
			New DatevMasterdataFieldMapping(242, "Verzugspauschale 2", FieldType.Numeric2Digits),
			New DatevMasterdataFieldMapping(243, "Verzugspauschale 3", FieldType.Numeric2Digits)
		}
		Return DatevMasterFieldMappings
	End Function

	''' <summary>
	''' Supplies value for mappings with ID 0, chosen by DATEV field number. value is cleared first,
	''' so a branch that finds nothing leaves an empty cell. Every field number given ID 0 in both
	''' mapping lists has a branch here; a new 0 mapping without one makes every record an error.
	''' </summary>
	Private Function CreateSpecialValueForField(masterdataRow As DataBaseKNE.EDPersonenstammdatenRow, mapping As DatevMasterdataFieldMapping, ByRef value As String) As ResultLevel
		Dim result As ResultLevel = ResultLevel.OK
		value = ""
		Select Case mapping.DatevFieldNumber
			' Writes the same type that also chose the ignored name fields.
			Case 7 ' Adressattyp
				value = GetAddressType(masterdataRow)

			Case 9, 10 ' EU-Mitgliedsstaat / EU-UstID
				' Column 500 is split by UstIdHelper. Fields 9 and 10 each run the split; one
				' takes the country part and the other the number.
				Dim ustId As String = GetColumnValue(masterdataRow, "500")
				If Not String.IsNullOrEmpty(ustId) Then
					Dim helper As New UstIdHelper()
					Dim splitResult As UstIdHelper.SplitUstIdResult = helper.SplitUstId(ustId)
					Dim msgText As String = Nothing
					Select Case splitResult.Result
						Case ResultLevel.OK
							If mapping.DatevFieldNumber = 9 Then
								value = splitResult.EUCountryCodeISO2
							Else
								value = splitResult.UstIdnr13
							End If
						Case ResultLevel.Warning
							result = ResultLevel.Warning
							If mapping.DatevFieldNumber = 9 Then
								value = splitResult.EUCountryCodeISO2
							Else
								value = splitResult.UstIdnr13
							End If
							msgText = String.Format(My.Resources.errFieldValueInvalid, "USt-IdNr", ustId)
							msgText &= vbCrLf & String.Join(vbCrLf, splitResult.Messages)
							msgText &= vbCrLf & String.Format(My.Resources.infoMasterDataKey, masterdataRow.Item("102"), masterdataRow.Item("103"))
						' A failed split leaves both fields empty and only warns, so the record is
						' still exported.
						Case Else
							result = ResultLevel.Warning
							value = ""
							msgText = String.Format(My.Resources.errFieldValueInvalid, "USt-IdNr", ustId)
							msgText &= vbCrLf & String.Join(vbCrLf, splitResult.Messages)
							msgText &= vbCrLf & String.Format(My.Resources.warningRecordTransferedWithoutField, "EU-Mitgliedstaat / EU-Ust-IdNr")
							msgText &= vbCrLf & String.Format(My.Resources.infoMasterDataKey, masterdataRow.Item("102"), masterdataRow.Item("103"))
					End Select
					' Fields 9 and 10 see the same problems, so the message is logged only while
					' handling field 9, which avoids a duplicate entry.
					If mapping.DatevFieldNumber = 9 AndAlso msgText IsNot Nothing Then _log.AddLogEntry(LogTypes.Warning, msgText)
				End If

			Case 11 ' Anrede
				' Codes in column 109 map to fixed salutation texts; an empty column means no
				' salutation.
				Select Case GetColumnValue(masterdataRow, "109")
					Case "" : value = ""
					Case "1" : value = "Herrn/Frau/Frl./Firma"
					Case "2" : value = "Herrn"
					Case "3" : value = "Frau"
					Case "4" : value = "Frl."
					Case "5" : value = "Firma"
					Case "6" : value = "Eheleute"
					Case "7" : value = "Herrn und Frau"
					' Code 0 only warns and leaves the cell empty; any other unlisted code is an
					' error.
					Case "0"
						result = ResultLevel.Warning
						value = ""
						Dim msgText As String = String.Format(My.Resources.errFieldValueInvalid, "Anrede", GetColumnValue(masterdataRow, "109"))
						msgText &= vbCrLf & String.Format(My.Resources.warningRecordTransferedWithEmptyField, "Anrede")
						msgText &= vbCrLf & String.Format(My.Resources.infoMasterDataKey, masterdataRow.Item("102"), masterdataRow.Item("103"))
						_log.AddLogEntry(LogTypes.Warning, msgText)
					Case Else
						result = ResultLevel.Error
						_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, "Anrede", GetColumnValue(masterdataRow, "109")))
				End Select

			Case 20 ' Länderkürzel
				Dim countryCode As String = GetColumnValue(masterdataRow, "702")
				If Not String.IsNullOrEmpty(countryCode) Then
					Dim countries As New oblaDor.Countries.Countries
					Dim country As oblaDor.Countries.Country = Nothing
					' An exception from the lookup is swallowed and treated like an unknown code,
					' which makes the record an error.
					Try
						country = countries.FindByCountryCode(countryCode)
					Catch
					End Try
					If country IsNot Nothing Then
						value = country.CountryIsoCode3166Alpha2
					Else
						result = ResultLevel.Error
						_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, mapping.DatevFieldName, countryCode))
					End If
				End If

			Case 49, 60, 71, 82, 93 ' Kennz. Hauptbankverbindung 1 - 5
				' Combines the value of column 860, a dash and the field number. Only the listed
				' pairs give 1: an 860 value of 3 flags field 71, and the other four flag fields
				' get 0. An empty 860 gives 0 for all five.
				Dim value860 As String = $"{GetColumnValue(masterdataRow, "860")}-{mapping.DatevFieldNumber.ToString}"
				Select Case value860
					Case "1-49", "2-60", "3-71", "4-82", "5-93"
						value = "1"
					Case Else
						value = "0"
				End Select

			' Columns 120, 121, 125 and 126 each feed a target and a percent field. The target is
			' their first two characters, so 1425 gives 14 for field 112 while GetCreditorSkonto11
			' reads 250 from the same value for field 113.
			Case 112 ' Kreditoren-Ziel 1 Tg.
				GetCreditorTarget(masterdataRow, mapping, 120, value, result)
			Case 114 ' Kreditoren-Ziel 2 Tg.
				GetCreditorTarget(masterdataRow, mapping, 121, value, result)
			Case 117 ' Kreditoren-Ziel 4 Tg.
				GetCreditorTarget(masterdataRow, mapping, 125, value, result)
			Case 119 ' Kreditoren-Ziel 5 Tg.
				GetCreditorTarget(masterdataRow, mapping, 126, value, result)

			Case 113 ' Kreditoren-Skonto 1 %
				GetCreditorSkonto11(masterdataRow, mapping, 120, value, result)
			Case 115 ' Kreditoren-Skonto 2 %
				GetCreditorSkonto11(masterdataRow, mapping, 121, value, result)
			' Fields 118 and 120 take four percent digits instead of two: 141250 gives 1250, shown
			' as 12.50 after the hundredths conversion.
			Case 118 ' Kreditoren-Skonto 4 %
				GetCreditorSkonto22(masterdataRow, mapping, 125, value, result)
			Case 120 ' Kreditoren-Skonto 5 %
				GetCreditorSkonto22(masterdataRow, mapping, 126, value, result)

			' Column 210 supplies one character per position: positions 1 to 3 for the three
			' reminder text fields and position 4 for the statement text field.
			Case 123 ' Mahntext 1
				value = GetMahntext(masterdataRow, 1)
			Case 124 ' Mahntext 2
				value = GetMahntext(masterdataRow, 2)
			Case 125 ' Mahntext 3
				value = GetMahntext(masterdataRow, 3)
			Case 126 ' Kontoauszugstext
				value = GetMahntext(masterdataRow, 4)

			' Used by the payment-condition mapping, where field 3 is the due type; rows that
			' reach it have due type 1 or 2.
			Case 3 ' Fälligkeitstyp
				value = GetDueType(masterdataRow).ToString

			Case Else
				result = ResultLevel.Error
				_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errNoMappingForColumn, mapping.DatevFieldNumber, mapping.DatevFieldName))
		End Select
		Return result
	End Function

	''' <summary>
	''' An empty column 109 or code 5 gives 2, and every other value, including invalid codes, gives
	''' 1; only these two results are returned.
	''' </summary>
	Private Function GetAddressType(masterdataRow As DataBaseKNE.EDPersonenstammdatenRow) As String
		Dim returnValue As String
		Select Case GetColumnValue(masterdataRow, "109")
			Case ""
				returnValue = "2"
			Case "5"
				returnValue = "2"
			Case Else
				returnValue = "1"
		End Select
		Return returnValue
	End Function

	''' <summary>
	''' An empty source leaves value and result unchanged. One character is an error, and longer
	''' values contribute only their first two characters.
	''' </summary>
	Private Sub GetCreditorTarget(masterdataRow As DataBaseKNE.EDPersonenstammdatenRow, mapping As DatevMasterdataFieldMapping,
	   creditorTargetField As Integer, ByRef value As String, ByRef localResult As ResultLevel)

		Dim creditorTarget As String = GetColumnValue(masterdataRow, creditorTargetField.ToString)
		Select Case creditorTarget.Length
			Case 0 : Exit Sub
			Case Is >= 2 : value = creditorTarget.Substring(0, 2)
			Case Else
				localResult = ResultLevel.Error
				_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, mapping.DatevFieldName, creditorTarget))
		End Select
	End Sub

	''' <summary>
	''' Needs at least four characters. It takes characters three and four and appends 0, so 1425
	''' gives 250, which the Numeric2Digits field shows as 2.50. Shorter non-empty values are
	''' errors.
	''' </summary>
	Private Sub GetCreditorSkonto11(masterdataRow As DataBaseKNE.EDPersonenstammdatenRow, mapping As DatevMasterdataFieldMapping,
	   creditorSkontoField As Integer, ByRef value As String, ByRef localResult As ResultLevel)

		Dim creditorSkonto As String = GetColumnValue(masterdataRow, creditorSkontoField.ToString)
		Select Case creditorSkonto.Length
			Case 0 : Exit Sub
			Case Is >= 4
				value = creditorSkonto.Substring(2, 2)
				value &= "0"
			Case Else
				localResult = ResultLevel.Error
				_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, mapping.DatevFieldName, creditorSkonto))
		End Select
	End Sub

	''' <summary>
	''' Needs at least six characters and takes characters three to six, so 141250 gives 1250.
	''' Shorter non-empty values are errors.
	''' </summary>
	Private Sub GetCreditorSkonto22(masterdataRow As DataBaseKNE.EDPersonenstammdatenRow, mapping As DatevMasterdataFieldMapping,
	   creditorSkontoField As Integer, ByRef value As String, ByRef localResult As ResultLevel)

		Dim creditorSkonto As String = GetColumnValue(masterdataRow, creditorSkontoField.ToString)
		Select Case creditorSkonto.Length
			Case 0 : Exit Sub
			Case Is >= 6 : value = creditorSkonto.Substring(2, 4)
			Case Else
				localResult = ResultLevel.Error
				_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, mapping.DatevFieldName, creditorSkonto))
		End Select
	End Sub

	''' <summary>
	''' Returns the character at the 1-based position, or empty when column 210 is shorter; 12 gives
	''' 1 and 2 for positions 1 and 2 and empty for 3 and 4.
	''' </summary>
	Private Function GetMahntext(masterdataRow As DataBaseKNE.EDPersonenstammdatenRow, position As Integer) As String
		Dim mahntext As String = GetColumnValue(masterdataRow, "210")
		If mahntext.Length >= position Then
			mahntext = mahntext.Substring(position - 1, 1)
		Else
			mahntext = ""
		End If
		Return mahntext
	End Function

#End Region

#Region "Bereich Sammlungen (Export To Csv Branch Payment Conditions)"

	''' <summary>
	''' Für Zahlungsbedingungen verwendet.
	''' </summary>
	Private Function ExportPaymentConditionsToCsv(edHeader As DataBaseKNE.EDHeaderDataTable, edPaymentConditions As DataBaseKNE.EDPersonenstammdatenDataTable,
	 sourceFilename As String, targetFolder As String, fiscalYearStart As Date) As ResultLevel

		' Follows the master-data flow with its own mapping list and header category; the file is
		' named with type ZB.
		Dim result As ResultLevel = ResultLevel.OK

		Dim fileWriter As New IO.StringWriter
		Dim masterdataFieldMappings As List(Of DatevMasterdataFieldMapping) = CreateFieldMappingsForPaymentConditions()
		Dim headerRow As DataBaseKNE.EDHeaderRow = CType(edHeader.Rows(0), DataBaseKNE.EDHeaderRow)

		result = CreatePaymentConditionsHeader1(fileWriter, headerRow, sourceFilename, fiscalYearStart)
		If result <= ResultLevel.Warning Then
			result = Max(result, CreateMasterdataHeader2(fileWriter, masterdataFieldMappings))
		End If

		If result <= ResultLevel.Warning Then
			CreateLogEntryForCompressionCorrection(edPaymentConditions)
		End If

		If result <= ResultLevel.Warning Then
			For Each paymentConditionRow As DataBaseKNE.EDPersonenstammdatenRow In edPaymentConditions.Rows
				result = Max(result, CreatePaymentConditionsRow(fileWriter, paymentConditionRow, masterdataFieldMappings))
			Next
		End If

		' Mapping durchführen.
		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			result = Max(result, CheckAndMapFileContents(fileWriter))
		End If

		' Schreiben in CSV-Datei
		If result <= ResultLevel.Warning Then
			fileWriter.Flush()
			Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
			Dim strWriter As New IO.StreamWriter(CreateTargetFilename(sourceFilename, targetFolder, "ZB"), True, enc)
			strWriter.Write(fileWriter)
			strWriter.Flush()
			strWriter.Close()
			fileWriter.Close()
			_CountAccountDescriptionsOK += 1
		Else
			_CountAccountDescriptionsError += 1
		End If
		Return result
	End Function

	Private Function CreatePaymentConditionsHeader1(textWriter As IO.TextWriter, headerRow As DataBaseKNE.EDHeaderRow, sourceFilename As String, fiscalYearStart As Date) As ResultLevel
		Return CreateHeaderShort(textWriter, headerRow, sourceFilename, fiscalYearStart, "46", "Zahlungsbedingungen", "2")
	End Function

	''' <summary>
	''' Erzeugt eine Zeile für Zahlungsbedingungen.
	''' </summary>
	Private Function CreatePaymentConditionsRow(textWriter As IO.TextWriter, paymentConditionRow As DataBaseKNE.EDPersonenstammdatenRow, fieldMappings As List(Of DatevMasterdataFieldMapping)) As ResultLevel

		Dim result As ResultLevel = ResultLevel.OK

		Dim sb As New StringBuilder

		Dim fieldsToIgnore() As Integer = Nothing
		' The due type decides which fields stay empty; an invalid 802 value skips the record
		' content entirely.
		Dim dueType As Integer = GetDueType(paymentConditionRow)
		Select Case dueType
			Case 1 ' Fälligkeitstage nach Rechnungsdatum
				' Range(9, 31) yields 9 through 39, which covers every field from 9 to the last
				' one, 31, so only fields 1 to 8 are filled.
				fieldsToIgnore = Enumerable.ToArray(Enumerable.Range(9, 31))
			Case 2 ' Fälligkeitstag im Rechnungsmonat
				' For a day in the invoice month, fields 5, 7 and 8 stay empty and the period
				' fields are filled.
				fieldsToIgnore = New Integer() {5, 7, 8}
			Case Else
				result = ResultLevel.Error
				Dim value As String = GetColumnValue(paymentConditionRow, "802")
				_log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errFieldValueInvalid, "802 - Rechnungsdatum", value))
		End Select
		If result <= ResultLevel.Warning Then
			result = Max(result, AppendMasterdataRow(paymentConditionRow, fieldMappings, fieldsToIgnore, sb))
		End If

		' An invalid row leaves the builder empty, so the guard prevents setting a negative length
		' and an empty line is written. The Error result then keeps the file from being saved.
		If sb.Length > 0 Then sb.Length -= 1
		textWriter.WriteLine(sb)
		Return result
	End Function


	''' <summary>
	''' Fields 1, 2 and 4 to 29 read their columns directly, field 3 is computed and fields 30 and
	''' 31 stay empty. Some columns feed two fields, e.g. 804 for fields 5 and 10, and the due type
	''' decides which of the two is filled.
	''' </summary>
	Private Function CreateFieldMappingsForPaymentConditions() As List(Of DatevCsvWriter.DatevMasterdataFieldMapping)
		Dim DatevMasterFieldMappings As New List(Of DatevCsvWriter.DatevMasterdataFieldMapping) From {
			New DatevCsvWriter.DatevMasterdataFieldMapping(1, "Nummer", DatevCsvWriter.FieldType.Numeric, 800),
			New DatevCsvWriter.DatevMasterdataFieldMapping(2, "Bezeichnung", DatevCsvWriter.FieldType.Text, 801),
			New DatevCsvWriter.DatevMasterdataFieldMapping(3, "Fälligkeitstyp", DatevCsvWriter.FieldType.Numeric, 0),
			New DatevCsvWriter.DatevMasterdataFieldMapping(4, "Skonto 1 %", DatevCsvWriter.FieldType.Numeric, 803),
			New DatevCsvWriter.DatevMasterdataFieldMapping(5, "Skonto 1 Tage", DatevCsvWriter.FieldType.Numeric, 804),
			New DatevCsvWriter.DatevMasterdataFieldMapping(6, "Skonto 2 %", DatevCsvWriter.FieldType.Numeric, 806),
			New DatevCsvWriter.DatevMasterdataFieldMapping(7, "Skonto 2 Tage", DatevCsvWriter.FieldType.Numeric, 807),
			New DatevCsvWriter.DatevMasterdataFieldMapping(8, "Fällig Tage", DatevCsvWriter.FieldType.Numeric, 809),
			New DatevCsvWriter.DatevMasterdataFieldMapping(9, "Rechnung bis/Zeitraum 1", DatevCsvWriter.FieldType.Numeric, 802),
			New DatevCsvWriter.DatevMasterdataFieldMapping(10, "Skonto 1 Datum/Zeitraum 1", DatevCsvWriter.FieldType.Numeric, 804),
			New DatevCsvWriter.DatevMasterdataFieldMapping(11, "Skonto 1 Monat/Zeitraum 1", DatevCsvWriter.FieldType.Numeric, 805),
			New DatevCsvWriter.DatevMasterdataFieldMapping(12, "Skonto 2 Datum/Zeitraum 1", DatevCsvWriter.FieldType.Numeric, 807),
			New DatevCsvWriter.DatevMasterdataFieldMapping(13, "Skonto 2 Monat/Zeitraum 1", DatevCsvWriter.FieldType.Numeric, 808),
			New DatevCsvWriter.DatevMasterdataFieldMapping(14, "Fällig Datum/Zeitraum 1", DatevCsvWriter.FieldType.Numeric, 809),
			New DatevCsvWriter.DatevMasterdataFieldMapping(15, "Fällig Monat/Zeitraum 1", DatevCsvWriter.FieldType.Numeric, 810),
			New DatevCsvWriter.DatevMasterdataFieldMapping(16, "Rechnung bis/ Zeitraum 2", DatevCsvWriter.FieldType.Numeric, 811),
			New DatevCsvWriter.DatevMasterdataFieldMapping(17, "Skonto 1 Datum/Zeitraum 2", DatevCsvWriter.FieldType.Numeric, 812),
			New DatevCsvWriter.DatevMasterdataFieldMapping(18, "Skonto 1 Monat/Zeitraum 2", DatevCsvWriter.FieldType.Numeric, 813),
			New DatevCsvWriter.DatevMasterdataFieldMapping(19, "Skonto 2 Datum/Zeitraum 2", DatevCsvWriter.FieldType.Numeric, 814),
			New DatevCsvWriter.DatevMasterdataFieldMapping(20, "Skonto 2 Monat/Zeitraum 2", DatevCsvWriter.FieldType.Numeric, 815),
			New DatevCsvWriter.DatevMasterdataFieldMapping(21, "Fällig Datum/Zeitraum 2", DatevCsvWriter.FieldType.Numeric, 816),
			New DatevCsvWriter.DatevMasterdataFieldMapping(22, "Fällig Monat/Zeitraum 2", DatevCsvWriter.FieldType.Numeric, 817),
			New DatevCsvWriter.DatevMasterdataFieldMapping(23, "Rechnung bis/ Zeitraum 3", DatevCsvWriter.FieldType.Numeric, 818),
			New DatevCsvWriter.DatevMasterdataFieldMapping(24, "Skonto 1 Datum/Zeitraum 3", DatevCsvWriter.FieldType.Numeric, 819),
			New DatevCsvWriter.DatevMasterdataFieldMapping(25, "Skonto 1 Monat/Zeitraum 3", DatevCsvWriter.FieldType.Numeric, 820),
			New DatevCsvWriter.DatevMasterdataFieldMapping(26, "Skonto 2 Datum/Zeitraum 3", DatevCsvWriter.FieldType.Numeric, 821),
			New DatevCsvWriter.DatevMasterdataFieldMapping(27, "Skonto 2 Monat/Zeitraum 3", DatevCsvWriter.FieldType.Numeric, 822),
			New DatevCsvWriter.DatevMasterdataFieldMapping(28, "Fällig Datum/Zeitraum 3", DatevCsvWriter.FieldType.Numeric, 823),
			New DatevCsvWriter.DatevMasterdataFieldMapping(29, "Fällig Monat/Zeitraum 3", DatevCsvWriter.FieldType.Numeric, 824),
			New DatevCsvWriter.DatevMasterdataFieldMapping(30, "Leerfeld", DatevCsvWriter.FieldType.Text),
			New DatevCsvWriter.DatevMasterdataFieldMapping(31, "Verwendung", DatevCsvWriter.FieldType.Numeric)
		}
		Return DatevMasterFieldMappings
	End Function

	''' <summary>
	''' Ermittelt anhand der Inhalte (802 - Rechnungsdatum) den Typ der Zahlungsbedingung.
	''' </summary>
	''' <param name="paymentConditionRow">Die Zeile, für die der Fälligkeitstyp gebraucht wird.</param>
	''' <returns>
	''' 1 - Rechnungsdatum leer oder 0
	''' 2 - Rechnungsdatum als Tag zwischen 1 und 31
	''' 0 - ungültiger Wert
	''' </returns>
	Private Function GetDueType(paymentConditionRow As DataBaseKNE.EDPersonenstammdatenRow) As Integer
		' Column 802 decides: empty or 0 gives 1, a whole number from 1 to 31 such as 15 gives 2,
		' and anything else, such as 32 or text, gives 0.
		Dim returnValue As Integer
		Dim value As String = GetColumnValue(paymentConditionRow, "802")
		Dim newvalue As Integer = 99
		If {"", "0"}.Contains(value) Then
			returnValue = 1
		ElseIf Integer.TryParse(value, newvalue) AndAlso newvalue >= 1 AndAlso newvalue <= 31 Then
			returnValue = 2
		Else
			returnValue = 0
		End If
		Return returnValue
	End Function

#End Region

End Class
