' Reads fixed-layout accounting transfer files into the typed DataBaseKNE dataset. ReadEDFile is
' the entry point. ReadEDHeader parses the header from the first 93 characters and adds an
' EDHeader row, and the ID it returns then tags every row made by one of three body scanners. The
' scanner is chosen by the header kind and by the first part of its AbrechnungsNr. Each scanner
' reads the file again in buffers sized by Universal.GetDatevFileMaximumBlockSize, walks them
' character by character with flags that track the open record, and hands each finished record to
' a Get...Row parser. Results go back as ReadReturnValue values plus ByRef block and page counts,
' and failures are logged through the ILog given to the constructor.
Imports Ixnovia.Application.fenveRix.Declarations

Public Class KNERead

    ''' <summary>
    ''' Code page 1252 is a single-byte encoding, so every byte of the file becomes exactly one
    ''' Char. The fixed offsets and block arithmetic below therefore line up with byte positions in
    ''' the file.
    ''' </summary>
    Private myEncoding As System.Text.Encoding
    ''' <summary>
    ''' Receives every failure message: invalid field values, unknown AbrechnungsNr parts, and
    ''' caught exceptions together with the file name and buffer position.
    ''' </summary>
    Dim _log As ILog

    Friend Sub New(ByVal log As ILog)
        myEncoding = System.Text.Encoding.GetEncoding(1252)
        _log = log

    End Sub
    ''' <summary>
    ''' Decides whether the character at Position may open a record by looking backwards within the
    ''' same buffer. Spaces and fill characters are skipped and the first other character decides:
    ''' 'y' gives True, anything else, 'z' included, gives False. If only blanks precede, or
    ''' Position is 0, the default True stands. Example: for 'y', ' ', '+' and Position 2 the space
    ''' is skipped, 'y' is found and the result is True; for 'a', '+' it is False.
    ''' </summary>
    Private Function IsSatzAnfang(ByRef buffer() As Char, ByVal Position As Integer) As Boolean
        Dim returnValue As Boolean = True
        For i As Integer = Position - 1 To 0 Step -1
            If buffer(i) <> " " And buffer(i) <> Convert.ToChar(DatevFuellZeichen) Then
                If buffer(i) = "y" Then
                    ' Endzeichen gefunden
                    returnValue = True
                    Exit For
                Else
                    returnValue = False
                    Exit For
                End If
            End If
        Next i

        Return returnValue

    End Function


    ''' <summary>
    ''' Returns ReadOK only when both the header and the matching body scanner succeed. Any
    ''' exception reaching this level is logged with the file name and becomes ReadError.
    ''' </summary>
    Friend Function ReadEDFile(ByVal FileName As String, ByVal dsKne As DataBaseKNE) As ReadReturnValue

        Dim myReturnValue As ReadReturnValue = ReadReturnValue.ReadOK
        Dim myReturnValue1 As ReadReturnValue = ReadReturnValue.ReadOK
        Dim EDHeaderID As Integer = 0
        Dim EDHeaderRow As DataBaseKNE.EDHeaderRow = Nothing
        Dim LastBlocNo As Integer
        Dim LastPageNo As Integer = 0

        Try
            ' Vorlauf lesen
            Dim EDHeaderTable As DataBaseKNE.EDHeaderDataTable = dsKne.EDHeader
            ' ReadEDHeader leaves EDHeaderID at -1 unless it returns ReadOK, so the body is read
            ' only after a successful header.
            myReturnValue1 = ReadEDHeader(FileName, EDHeaderTable, EDHeaderID)

            If myReturnValue1 = ReadReturnValue.ReadOK Then
                myReturnValue1 = ReadReturnValue.ReadError
                ' The header row was added to this same table just before, so the Select on its ID
                ' finds it. The row is then updated in place with block, page and file-type
                ' values.
                EDHeaderRow = dsKne.EDHeader.Select("ID=" + EDHeaderID.ToString)(0)

                ' Buchungsdaten lesen
                If EDHeaderRow.Vollvorlauf Then
                    LastBlocNo = 0
                    LastPageNo = 0

                    ' LastBlocNo and LastPageNo come back ByRef and are stored on the header as
                    ' strings, but only when the bookings were read without error.
                    myReturnValue1 = ReadEDBuchungen(FileName, EDHeaderID, LastBlocNo, LastPageNo, dsKne.EDBuchungsdaten)

                    If myReturnValue1 = ReadReturnValue.ReadOK Then
                        EDHeaderRow.LetzteBlockNr = LastBlocNo.ToString
                        EDHeaderRow.LetztePrimanotaSeite = LastPageNo.ToString
                        EDHeaderRow.DateiTyp = DateiTyp.EDE
                    End If


                Else


                    LastBlocNo = 0
                    Dim AbrechnungsNoPart1 As String = ""
                    Dim AbrechnungsNoPart2 As String = ""
                    ' Universal.GetAbrechnungsNr splits the stored AbrechnungsNr into two parts
                    ' through its ByRef arguments; only the first part selects the reader.
                    Universal.GetAbrechnungsNr(EDHeaderRow.AbrechnungsNr, AbrechnungsNoPart1, AbrechnungsNoPart2)
                    Select Case AbrechnungsNoPart1
                        ' Both person-master cases use the same reader and differ only in the
                        ' DateiTyp written to the header.
                        Case Is = DatevAbrNrPersStamm ' Personenstamm-Debitoren
                            myReturnValue1 = ReadEDPersonenstamm(FileName, EDHeaderID, LastBlocNo, dsKne.EDPersonenstammdaten)
                            If myReturnValue1 = ReadReturnValue.ReadOK Then
                                EDHeaderRow.LetzteBlockNr = LastBlocNo.ToString
                                EDHeaderRow.DateiTyp = DateiTyp.EDB
                            End If
                        Case Is = DatevAbrNrZahlungsbedingungen ' Personenstamm-Kreditoren
                            myReturnValue1 = ReadEDPersonenstamm(FileName, EDHeaderID, LastBlocNo, dsKne.EDPersonenstammdaten)
                            If myReturnValue1 = ReadReturnValue.ReadOK Then
                                EDHeaderRow.LetzteBlockNr = LastBlocNo.ToString
                                EDHeaderRow.DateiTyp = DateiTyp.EDS
                            End If
                        Case Is = DatevAbrNrKontenStamm
                            ' Kontenstamm
                            myReturnValue1 = ReadEDKontenstamm(FileName, EDHeaderID, LastBlocNo, dsKne.EDKontenStammDaten)
                            If myReturnValue1 = ReadReturnValue.ReadOK Then
                                EDHeaderRow.LetzteBlockNr = LastBlocNo.ToString
                                EDHeaderRow.DateiTyp = DateiTyp.EDK
                            End If

                        ' An unknown first part is logged as an invalid Abrechnungsnummer and
                        ' returned as TypeMissMatch without reading the body. The header row
                        ' already added stays in the table.
                        Case Else
                            myReturnValue1 = ReadReturnValue.TypeMissMatch
                            _log.AddLogEntry(LogTypes.Failure, (String.Format(My.Resources.errFieldValueInvalid, "Abrechnungsnummer", AbrechnungsNoPart1.ToString)))

                    End Select
                End If
            End If

            myReturnValue = myReturnValue1

        Catch ex As Exception
            ' The inner exception message is appended when present, so the log holds both levels;
            ' the other readers log the same way.
            Dim InnerException As String = ""
            If Not ex.InnerException Is Nothing Then
                InnerException = ex.InnerException.Message
            End If
            _log.AddLogEntry(LogTypes.Failure, "ReadEDFile Filename =" & System.IO.Path.GetFileName(FileName) & " " & ex.Message & " " & InnerException)

            myReturnValue = ReadReturnValue.ReadError

        End Try

        Return myReturnValue

    End Function

    ''' <summary>
    ''' Parses the header into a new EDHeader row. On success it adds the row, commits the table and
    ''' returns the row ID through ID; on any failure ID stays -1 and the row is never added. The
    ''' layout is chosen by which version marker occurs anywhere in the first 93 characters.
    ''' </summary>
    Private Function ReadEDHeader(ByVal FileName As String, ByVal EDHeader As DataBaseKNE.EDHeaderDataTable, ByRef ID As Integer) As ReadReturnValue


        Dim returnValue As ReadReturnValue = ReadReturnValue.ReadOK

        Try

            ID = -1
            Using InputDatei As New System.IO.StreamReader(FileName, myEncoding)

                ' The array has 94 slots (0 to 93) but only 93 characters are read, so the last
                ' slot keeps its default Nul. Every offset used below lies inside the first 93,
                ' and a shorter file leaves Nul in the unread slots.
                Dim strBuchungsdaten(93) As Char

                InputDatei.Read(strBuchungsdaten, 0, 93)
                Dim Vorlauf As String = New String(strBuchungsdaten)

                Dim HeaderRow As DataBaseKNE.EDHeaderRow = EDHeader.NewEDHeaderRow
                ' A header without either marker is a TypeMissMatch. If both markers occur, the
                ' short-header block runs second and overwrites the fields it sets, Vollvorlauf =
                ' False included.
                If Vorlauf.Contains(Convert.ToChar(EDStammVorlaufVersionsKennung)) Or Vorlauf.Contains(Convert.ToChar(EDFibuVorlaufVersionsKennung)) Then

                    ' Vollvorlauf
                    If Vorlauf.Contains(Convert.ToChar(EDFibuVorlaufVersionsKennung)) Then

                        ' Full layout by zero-based offset: BeraterNr is characters 10 to 16,
                        ' MandantenNr 17 to 21, AbrechnungsNr 22 to 27, DatumVon 28 to 33 and
                        ' DatumBis 34 to 39. Text fields pass through
                        ' Universal.ReplaceDatevAsciiMutation; the others are only trimmed.
                        HeaderRow.Vollvorlauf = True
                        HeaderRow.DateinameImport = FileName
                        ' ASCI-Mutationen werden ersetzt
                        HeaderRow.DatentraegerNr = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(3, 3).Trim)
                        HeaderRow.AnwendungsNr = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(6, 2).Trim)
                        HeaderRow.Namenskuerzel = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(8, 2).Trim)
                        HeaderRow.BeraterNr = Vorlauf.Substring(10, 7).Trim
                        HeaderRow.MandantenNr = Vorlauf.Substring(17, 5).Trim
                        HeaderRow.AbrechnungsNr = Vorlauf.Substring(22, 6).Trim
                        HeaderRow.DatumVon = Vorlauf.Substring(28, 6).Trim
                        HeaderRow.DatumBis = Vorlauf.Substring(34, 6).Trim
                        HeaderRow.PrimanotaSeite = Vorlauf.Substring(40, 3).Trim
                        HeaderRow.Passwort = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(43, 4).Trim)
                        HeaderRow.InputInfo = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(63, 16).Trim)
                        HeaderRow.AufgezSachkontoLaenge = Vorlauf.Substring(83, 1).Trim
                        HeaderRow.GespSachKontoLaenge = Vorlauf.Substring(85, 1).Trim
                        HeaderRow.Produktkuerzel = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(87, 4).Trim)

                    End If
                    If Vorlauf.Contains(Convert.ToChar(EDStammVorlaufVersionsKennung)) Then

                        ' The short layout has no dates and no PrimanotaSeite, so every field from
                        ' Passwort on starts 15 characters earlier than in the full layout. For
                        ' example, Passwort is at 28 instead of 43, and InputInfo at 48 instead of
                        ' 63.
                        HeaderRow.Vollvorlauf = False
                        HeaderRow.DateinameImport = FileName
                        ' ASCI-Mutationen werden ersetzt
                        HeaderRow.DatentraegerNr = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(3, 3).Trim)
                        HeaderRow.AnwendungsNr = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(6, 2).Trim)
                        HeaderRow.Namenskuerzel = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(8, 2).Trim)
                        HeaderRow.BeraterNr = Vorlauf.Substring(10, 7).Trim
                        HeaderRow.MandantenNr = Vorlauf.Substring(17, 5).Trim
                        HeaderRow.AbrechnungsNr = Vorlauf.Substring(22, 6).Trim
                        HeaderRow.Passwort = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(28, 4).Trim)
                        HeaderRow.InputInfo = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(48, 16).Trim)
                        HeaderRow.AufgezSachkontoLaenge = Vorlauf.Substring(68, 1).Trim
                        HeaderRow.GespSachKontoLaenge = Vorlauf.Substring(70, 1).Trim
                        HeaderRow.Produktkuerzel = Universal.ReplaceDatevAsciiMutation(Vorlauf.Substring(72, 4).Trim)

                    End If


                Else
                    returnValue = ReadReturnValue.TypeMissMatch
                End If

                If returnValue = ReadReturnValue.ReadOK Then
                    ' Überprüfung Satzbeginn
                    If Not (Asc(Vorlauf.Substring(0, 1)) = EDDEVorlaufBeginn And Asc(Vorlauf.Substring(1, 1)) = EDDEKennungNeuerVorlauf) Then returnValue = ReadReturnValue.TypeMissMatch

                    If HeaderRow.Vollvorlauf Then
                        If returnValue = ReadReturnValue.ReadOK Then
                            ' A full header needs DatumVon and DatumBis to be non-empty and
                            ' convertible to Int32. The conversion result is thrown away because
                            ' it serves only as a test, and any exception becomes TypeMissMatch.
                            ' DatumBis is tested only when DatumVon passed.
                            Try
                                If HeaderRow.DatumVon.Trim.Length = 0 Then
                                    returnValue = ReadReturnValue.TypeMissMatch
                                Else
                                    Convert.ToInt32(HeaderRow.DatumVon)
                                End If
                            Catch ex As Exception
                                returnValue = ReadReturnValue.TypeMissMatch

                            End Try
                        End If
                        If returnValue = ReadReturnValue.ReadOK Then
                            Try
                                If HeaderRow.DatumBis.Trim.Length = 0 Then
                                    returnValue = ReadReturnValue.TypeMissMatch
                                Else
                                    Convert.ToInt32(HeaderRow.DatumBis)
                                End If
                            Catch ex As Exception
                                returnValue = ReadReturnValue.TypeMissMatch
                            End Try
                        End If
                    End If
                    ' A short header instead needs BeraterNr and MandantenNr to convert to Int32;
                    ' the nested Try tests MandantenNr only after BeraterNr succeeded. These tests
                    ' can only set TypeMissMatch, never undo an earlier failure.
                    If Not HeaderRow.Vollvorlauf Then
                        Try
                            Convert.ToInt32(HeaderRow.BeraterNr)
                            Try
                                Convert.ToInt32(HeaderRow.MandantenNr)
                            Catch ex As Exception
                                returnValue = ReadReturnValue.TypeMissMatch
                            End Try

                        Catch ex As Exception
                            returnValue = ReadReturnValue.TypeMissMatch
                        End Try
                    End If
                End If

                ' Record in EDHeader schreiben
                If returnValue = ReadReturnValue.ReadOK Then
                    ' AcceptChanges commits the whole EDHeader table, and ID is read from the row
                    ' after it has been added.
                    EDHeader.Rows.Add(HeaderRow)
                    EDHeader.AcceptChanges()
                    ID = HeaderRow.ID
                End If

            End Using

        Catch ex As Exception
            Dim InnerException As String = ""
            If Not ex.InnerException Is Nothing Then
                InnerException = ex.InnerException.Message
            End If


            _log.AddLogEntry(LogTypes.Failure, "ReadEDHeader Filename =" & System.IO.Path.GetFileName(FileName) & " " & ex.Message & " " & InnerException)

            returnValue = ReadReturnValue.ReadError

        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Scans the booking body and adds one EDBuchungsdaten row for each movement record, client sum
    ''' record and page-change record. Each additional-info record is attached to the most recent of
    ''' those rows. Returns TypeMissMatch when a record fails its checks and ReadError on an
    ''' exception. It also hands back the last block number and the last page number taken from a
    ''' page-change record, or 1 if there is none.
    ''' </summary>
    Friend Function ReadEDBuchungen(ByVal FileName As String,
                                    ByVal EDHeaderID As Integer,
                                    ByRef LastBlocNo As Integer,
                                    ByRef LastPNPage As Integer,
                                    ByVal EDTable As DataBaseKNE.EDBuchungsdatenDataTable) As ReadReturnValue

        Dim returnValue As ReadReturnValue = ReadReturnValue.ReadOK
        Dim buffersize As Integer = 0
        Dim standardBlockCount As Integer = 0
        Dim BlocCounter As Integer = 0
        ' Starts at 1 and is replaced by the FolgeblattNr of each page-change record; its final
        ' value becomes LastPNPage.
        Dim PrimanotaPage As Integer = 1
        ' Counts the block boundaries met while scanning. Every row gets its current value as
        ' BlockNr, and it is returned as LastBlocNo.
        Dim AktBlocNr As Integer = 1
        Dim Zeichen As String = ""
        Dim i As Integer
        Dim BuchungsdatenRow As DataBaseKNE.EDBuchungsdatenRow = Nothing
        Dim PositionStart = 0
        ' Shared by all four record kinds: while it is True no other kind may start, so exactly
        ' one record is collected at a time. It is cleared when the open record's closing 'y' or
        ' 'z' is collected.
        Dim bSatzAnfangFound As Boolean = False
        ' For movement and additional-info records, True after a text-field marker until the next
        ' field-end character. While it is True, 'y' and 'z' count as text, not as the record end.
        Dim bSatzEndeFound As Boolean = False
        Dim firstBlock As Boolean = True
        Dim bContinueRead As Boolean = True
        Dim Bewegungssatz As String = ""
        Dim bBewegungsSatzFound As Boolean = False
        Dim bBewegungsSatzEndFound As Boolean = False

        Dim bMandantenSummenSatzFound As Boolean = False
        Dim bMandantenSummenSatzEndFound As Boolean = False
        Dim MandantenEndSumme As String = ""
        Dim bPNSeitenWechselSatzFound As Boolean = False
        Dim bPNSeitenWechselSatzEndFound As Boolean = False
        Dim PNSeitenWechselSatz As String = ""
        ' ZusatzinfoVariablen
        Dim bZusatzinfoSatzFound As Boolean = False
        Dim bZusatzinfoSatzEndFound As Boolean = False
        Dim ZusatzInfoSatz As String = ""
        ' Numbers the additional-info records that follow one movement record, starting at 1, and
        ' is reset when a new movement record starts. The number selects the ZusatzInfoArtN and
        ' ZusatzInfoInhaltN columns.
        Dim ZusatzInfoCounter As Integer = 0
        ' ENDE

        LastBlocNo = 0
        LastPNPage = 0

        ' fi.Length and CInt run before the Try. A missing file, or a length beyond the Integer
        ' range, therefore raises an exception to the caller instead of being logged here.
        Dim fi As New System.IO.FileInfo(FileName)
        Dim Filesize As Integer = CInt(fi.Length)
        Dim lastBlockSize As Integer
        Try
            ' aktuelle Blockgröße ermittlen
            Call Universal.GetDatevFileMaximumBlockSize(FileName, maxBlockReadLen, buffersize, standardBlockCount, lastBlockSize)
            Using EDBDatei As New System.IO.StreamReader(FileName, myEncoding)

                ' Setting bContinueRead to False ends reading only after the current buffer. The
                ' inner For still runs to the buffer's end and may add more rows.
                While Not EDBDatei.EndOfStream And bContinueRead

                    ' Buffer(buffersize) declares buffersize + 1 slots, while the loop uses
                    ' indexes 0 to buffersize - 1. The array is new for each read, so slots that
                    ' Read does not fill near the end of the stream hold Nul.
                    Dim Buffer(buffersize) As Char
                    EDBDatei.Read(Buffer, 0, buffersize)

                    ' The first buffer is scanned from index 87, so file positions 0 to 86 are
                    ' never searched for record starts.
                    If firstBlock Then
                        PositionStart = 87
                        firstBlock = False
                    Else
                        PositionStart = 0
                    End If



                    For i = PositionStart To buffersize - 1
                        Zeichen = Buffer(i)
                        ' The index i counts within the current buffer. Boundaries are therefore
                        ' met at each buffer's index 0 (never reached in the first buffer, which
                        ' starts at 87) and every EDBlocSize characters after it.
                        If i Mod EDBlocSize = 0 Then
                            ' Zähler für den Block neu. Jeder Block hat 256 Bytes
                            AktBlocNr = AktBlocNr + 1

                        End If

                        ' Satzanfang suchen
                        If Not bBewegungsSatzFound And Not bBewegungsSatzEndFound And Not bSatzAnfangFound Then
                            ' A movement record starts at '+' or '-' only when IsSatzAnfang finds
                            ' the previous record's 'y', or nothing, before it, so a sign inside a
                            ' field does not start a record. The old row reference is dropped, so
                            ' later additional-info records attach to the new row.
                            If (Zeichen = "+" Or Zeichen = "-") And IsSatzAnfang(Buffer, i) Then
                                bBewegungsSatzFound = True
                                bBewegungsSatzEndFound = False
                                Bewegungssatz = ""
                                BuchungsdatenRow = Nothing
                                bSatzAnfangFound = True
                                ZusatzInfoCounter = 0

                            End If
                        End If

                        ' Satzende suchen
                        If bBewegungsSatzFound = True Then
                            ' Abbruchbedingungen 
                            ' 189 '
                            ' 190 KostMenge
                            ' 187 Kost1
                            ' 188 Kost2
                            ' 30 Skonto
                            ' 186 Buchungstext
                            ' 179 Waehrunskurs des Umsatzes
                            ' 180 Basiswaehrungsbetrag
                            ' 176 = ° Waehrungscode Umsatz
                            ' 177 = ± Waehrungscode Basiswaehrung
                            ' 178 = ² Basis-Sachkonto
                            If Zeichen = Convert.ToChar(EDFibuBeleg1) Or Zeichen = Convert.ToChar(EDFibuBeleg2) Or Zeichen = Convert.ToChar(EDFibuKost1) Or Zeichen = Convert.ToChar(EDFibuKost2) Or Zeichen = Convert.ToChar(EDFibuBuchungsText) Or Zeichen = Convert.ToChar(EDFibuEUID) Or Zeichen = Convert.ToChar(EDFibuWaehrungsKennzeichen) Or Zeichen = Convert.ToChar(EDFibuWaehrungskennzeichenBasisWaehrung) Or Zeichen = Convert.ToChar(EDFibuReserviert2) Or Zeichen = Convert.ToChar(EDFibuReserviert3) Or Zeichen = Convert.ToChar(EDFibuReserviert4) Then
                                bSatzEndeFound = True
                            End If
                        End If

                        ' Mandantensummensatz Satzanfang suchen
                        If Not bMandantenSummenSatzFound And Not bMandantenSummenSatzEndFound And Not bSatzAnfangFound Then
                            ' And binds tighter than Or, so 'x' starts a client sum record without
                            ' the IsSatzAnfang test, while 'w' needs it. The first character later
                            ' decides the sign of the sum.
                            If Zeichen = "x" Or Zeichen = "w" And IsSatzAnfang(Buffer, i) Then
                                bMandantenSummenSatzFound = True
                                bMandantenSummenSatzEndFound = False
                                MandantenEndSumme = ""
                                BuchungsdatenRow = Nothing
                                bSatzAnfangFound = True
                            End If
                        End If

                        ' Zusatzinfosatz Satzanfang suchen
                        If Not bZusatzinfoSatzFound And Not bZusatzinfoSatzEndFound And Not bSatzAnfangFound Then
                            ' Only the additional-info type marker opens such a record, and only
                            ' when no other record is open and the previous record has ended.
                            If (Zeichen = Convert.ToChar(EDFibuZusatzInfoArt)) And IsSatzAnfang(Buffer, i) Then
                                bZusatzinfoSatzFound = True
                                bZusatzinfoSatzEndFound = False
                                ZusatzInfoSatz = ""
                                bSatzAnfangFound = True

                            End If
                        End If

                        ' ZusatzinfoSatz Satzende suchen
                        If (bZusatzinfoSatzFound = True And bZusatzinfoSatzEndFound = False) Then
                            ' Abbruchbedingungen 
                            ' 183
                            ' 184
                            If Zeichen = Convert.ToChar(EDFibuZusatzInfoArt) Or Zeichen = Convert.ToChar(EDFibuZusatzInfoInhalt) Then
                                bSatzEndeFound = True
                            End If

                        End If


                        ' PrimanotaSeitewechselsatz Satzanfang suchen
                        If Not bPNSeitenWechselSatzFound And Not bPNSeitenWechselSatzEndFound And Not bSatzAnfangFound Then
                            ' A page-change record starts on any 'v' while no record is open;
                            ' IsSatzAnfang is not consulted.
                            If (Zeichen = "v") Then
                                bPNSeitenWechselSatzFound = True
                                bPNSeitenWechselSatzEndFound = False
                                PNSeitenWechselSatz = ""
                                bSatzAnfangFound = True
                                BuchungsdatenRow = Nothing
                            End If
                        End If

                        If bSatzEndeFound = True Then
                            ' The field-end character closes the text field. It is still collected
                            ' into the record below, where the parsers use it as a field
                            ' terminator.
                            If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                                bSatzEndeFound = False

                            End If

                        End If

                        ' Sammeln aller Zeichen ausser Nullzeichen
                        If Zeichen <> Convert.ToChar(DatevFuellZeichen) Then
                            ' Bewegungssatz sammeln.
                            If bBewegungsSatzFound = True And bBewegungsSatzEndFound = False Then
                                Bewegungssatz = Bewegungssatz + Zeichen
                                If bSatzEndeFound = False Then
                                    ' Only a 'y' or 'z' outside a text field ends the record;
                                    ' clearing bSatzAnfangFound lets the next record of any kind
                                    ' start.
                                    If Zeichen = "y" Or Zeichen = "z" Then
                                        bBewegungsSatzEndFound = True
                                        bSatzAnfangFound = False
                                    End If
                                End If
                            End If

                            ' MandantenSummensatz sammeln.
                            If bMandantenSummenSatzFound = True And bMandantenSummenSatzEndFound = False Then
                                MandantenEndSumme = MandantenEndSumme + Zeichen
                                ' bSatzEndeFound plays no part for sum and page-change records, so
                                ' their first 'y' or 'z' ends them.
                                If Zeichen = "y" Or Zeichen = "z" Then
                                    bMandantenSummenSatzEndFound = True
                                    bSatzAnfangFound = False
                                End If
                            End If


                            ' Zusatzinfosatz der EDBuchung zuordnen
                            If bZusatzinfoSatzFound = True And bZusatzinfoSatzEndFound = False Then
                                ZusatzInfoSatz = ZusatzInfoSatz + Zeichen
                                If bSatzEndeFound = False Then
                                    If Zeichen = "y" Or Zeichen = "z" Then
                                        ZusatzInfoCounter = ZusatzInfoCounter + 1
                                        bZusatzinfoSatzEndFound = True
                                        bSatzAnfangFound = False
                                    End If
                                End If
                            End If

                            ' PrimaNoteseitenWechselsatz einsammeln.
                            If bPNSeitenWechselSatzFound = True And bPNSeitenWechselSatzEndFound = False Then
                                PNSeitenWechselSatz = PNSeitenWechselSatz + Zeichen
                                If Zeichen = "y" Or Zeichen = "z" Then
                                    bPNSeitenWechselSatzEndFound = True
                                    bSatzAnfangFound = False
                                End If
                            End If
                        End If

                        ' Bewegungssatz schreiben
                        If bBewegungsSatzFound = True And bBewegungsSatzEndFound = True Then
                            BuchungsdatenRow = EDTable.NewEDBuchungsdatenRow

                            ' When the record fails to parse, reading stops after this buffer with
                            ' TypeMissMatch. The partly filled row is still added below.
                            If GetEDBuchungsdatenRowFromBewegungssatz(Bewegungssatz, BuchungsdatenRow) = False Then
                                bContinueRead = False
                                returnValue = ReadReturnValue.TypeMissMatch

                            End If

                            ' Header ID and current block number are set after parsing.
                            ' AcceptChanges right after Add leaves each row in the Unchanged
                            ' state.
                            BuchungsdatenRow.EDHeaderID = EDHeaderID
                            BuchungsdatenRow.BlockNr = AktBlocNr


                            EDTable.Rows.Add(BuchungsdatenRow)
                            BuchungsdatenRow.AcceptChanges()

                            Bewegungssatz = ""
                            bBewegungsSatzEndFound = False
                            bBewegungsSatzFound = False

                        End If

                        ' Mandantensummensatz schreiben
                        If bMandantenSummenSatzFound = True And bMandantenSummenSatzEndFound = True Then
                            BuchungsdatenRow = EDTable.NewEDBuchungsdatenRow

                            ' The parser sets only SatzTyp and MandantenEndSumme on this row.
                            GetEDBuchungsdatenRowFromMandantenSummenSatz(MandantenEndSumme, BuchungsdatenRow)

                            BuchungsdatenRow.EDHeaderID = EDHeaderID
                            BuchungsdatenRow.BlockNr = AktBlocNr


                            EDTable.Rows.Add(BuchungsdatenRow)
                            BuchungsdatenRow.AcceptChanges()

                            MandantenEndSumme = ""
                            bMandantenSummenSatzFound = False
                            bMandantenSummenSatzEndFound = False

                            Try
                                ' Converting the stored sum back is the only test applied to sum
                                ' records. A value that is not a number ends reading with
                                ' TypeMissMatch.
                                Convert.ToDouble(BuchungsdatenRow.MandantenEndSumme)
                            Catch ex As Exception
                                returnValue = ReadReturnValue.TypeMissMatch
                                bContinueRead = False
                            End Try

                        End If

                        ' Zusatzinfosatz schreiben
                        If bZusatzinfoSatzFound = True And bZusatzinfoSatzEndFound = True Then

                            ' Writes into whatever row BuchungsdatenRow refers to: the last
                            ' movement, sum or page-change row, which is already in the table. If
                            ' no such row exists yet, the call hits Nothing and the outer Catch
                            ' returns ReadError.
                            GetEDBuchungsdatenRowFromZusatzinfosatz(ZusatzInfoSatz, ZusatzInfoCounter, BuchungsdatenRow)

                            BuchungsdatenRow.AcceptChanges()

                            bZusatzinfoSatzFound = False
                            bZusatzinfoSatzEndFound = False
                            ZusatzInfoSatz = ""
                        End If

                        ' Primanoteseitenwechselsatz schreiben
                        If (bPNSeitenWechselSatzFound = True And bPNSeitenWechselSatzEndFound = True) Then
                            BuchungsdatenRow = EDTable.NewEDBuchungsdatenRow

                            GetEDBuchungsdatenRowFromPNSeitenWechselSatz(PNSeitenWechselSatz, BuchungsdatenRow)

                            BuchungsdatenRow.EDHeaderID = EDHeaderID
                            BuchungsdatenRow.BlockNr = AktBlocNr


                            EDTable.Rows.Add(BuchungsdatenRow)
                            BuchungsdatenRow.AcceptChanges()

                            Try
                                ' Example: the page-change record 'v005y' yields FolgeblattNr
                                ' '005' and PrimanotaPage 5. Text that does not convert stops
                                ' reading with TypeMissMatch.
                                PrimanotaPage = Convert.ToInt32(BuchungsdatenRow.FolgeblattNr)
                            Catch ex As Exception
                                returnValue = ReadReturnValue.TypeMissMatch
                                bContinueRead = False
                            End Try
                            bPNSeitenWechselSatzFound = False
                            bPNSeitenWechselSatzEndFound = False
                            PNSeitenWechselSatz = ""

                        End If


                    Next i
                    ' GetDatevFileMaximumBlockSize sets the first buffer size and how many buffers
                    ' use it. After standardBlockCount buffers, every later read uses lastBlockSize.
                    BlocCounter = BlocCounter + 1
                    If BlocCounter = standardBlockCount Then

                        buffersize = lastBlockSize

                    End If
                End While


            End Using

            ' The ByRef results are set only when the stream was read without an exception; after
            ' ReadError they stay 0.
            LastBlocNo = AktBlocNr
            LastPNPage = PrimanotaPage

            ' Commits every row in EDTable, including rows already there before this call.
            EDTable.AcceptChanges()

        Catch ex As Exception

            Dim InnerException As String = ""
            If Not ex.InnerException Is Nothing Then
                InnerException = ex.InnerException.Message
            End If
            ' i is the index inside the failing buffer, and BlocCounter is the zero-based number
            ' of that buffer.
            _log.AddLogEntry(LogTypes.Failure, "ReadEDBuchungen Filename= " & System.IO.Path.GetFileName(FileName) & ", BlocCounter= " & BlocCounter.ToString & ", Buffer-Position=" & i.ToString & " " & ex.Message & " " & InnerException)

            returnValue = ReadReturnValue.ReadError

        End Try

        Return returnValue

    End Function
    ''' <summary>
    ''' Fields are parsed in one fixed order. Each section runs only if Zeichen holds its marker,
    ''' which is the terminator the previous section stopped on. A field that appears out of this
    ''' order is skipped together with all fields after it. Returns False only when a numeric field
    ''' fails to parse, while the text fields are still stored.
    ''' </summary>
    Private Function GetEDBuchungsdatenRowFromBewegungssatz(ByVal Bewegungssatz As String, ByRef EDBuRow As DataBaseKNE.EDBuchungsdatenRow) As Boolean

        Dim retval As Boolean = True
        Dim i As Integer = 0
        Dim Zeichen As String
        Dim Position As Integer = 0
        Dim searchString As String = ""

        ' The first character is read before any section, so the sign test below sees the record's
        ' opening character.
        Zeichen = Bewegungssatz.Substring(Position, 1)

        EDBuRow.SatzTyp = EDDEBuchungsDatenSatzTypen.Buchungssatz

        ' Satz hat den richtigen Anfang. Satzende wird per Abbruchbedingung ermittelt

        If Zeichen = "+" Or Zeichen = "-" Then
            'Beginn Verarbeitung Bewegungssatz

            'Ab hier 1 Bewegungssatz in Einzelbestandteile zerlegen.
            ' Zerlegen bis Buchungsschluessel "l" oder Gegenkonto "a"

            ' Umsatz mit vorangestelltem + oder - auslesen
            searchString = ""

            ' The sign is not skipped, because the loop starts at index 0. '+12345l...' collects
            ' '+12345', which parses to 12345 and is divided by 100 to 123.45; '-500a...' gives
            ' -5.00.
            For i = Position To Bewegungssatz.Length - 1 Step 1

                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = "l" Or Zeichen = "a" Then
                    Position = i

                    Dim Umsatz As Decimal = 0
                    ' Decimal.TryParse uses the current culture. On failure the amount is stored
                    ' as 0, the text is logged and the record counts as invalid.
                    If Decimal.TryParse(searchString.Trim, Umsatz) Then
                        Umsatz = Umsatz / 100
                    Else
                        retval = False
                        _log.AddLogEntry(LogTypes.Failure, (String.Format(My.Resources.errFieldValueInvalid, "Umsatz", searchString.Trim)))


                    End If
                    EDBuRow.Umsatz = Umsatz
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i
        End If

        ' The key is stored untrimmed, exactly as found between 'l' and 'a'. If no 'a' follows, it
        ' is not stored at all.
        If Zeichen = "l" Then
            'auslesen Buchungsschluessel
            ' Feldlaenge vom Buchungsschluessel = 2 ------>  01 bis 99
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = "a" Then
                    EDBuRow.Buchungsschluessel = searchString
                    Position = i
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i


        End If

        'Beginn Verarbeitung Gegenkonto (7 Stellen oder alphanumerisch bis 5 Stellen)
        If Zeichen = "a" Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                ' The counter account ends at the first document-field marker or at the date
                ' marker 'd', and it is trimmed before storing.
                If Zeichen = Convert.ToChar(EDFibuBeleg1) Or Zeichen = Convert.ToChar(EDFibuBeleg2) Or Zeichen = "d" Then
                    Position = i
                    EDBuRow.GegenKonto = searchString.Trim

                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If

        ' Belegfeld1 (Kennung ½)
        If Zeichen = Convert.ToChar(EDFibuBeleg1) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                ' Text fields run to the field-end character and pass through
                ' Universal.ReplaceDatevAsciiMutation before they are stored.
                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    Position = i
                    EDBuRow.Belegfeld1 = Universal.ReplaceDatevAsciiMutation(searchString.Trim)
                    Position = Position + 1
                    ' Fields closed by char 28 move Zeichen on to the next field's marker. Fields
                    ' closed by a marker leave Zeichen on that marker.
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If

        ' Belegfeld2 (Kennung ¾)
        If Zeichen = Convert.ToChar(EDFibuBeleg2) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    Position = i
                    EDBuRow.Belegfeld2 = Universal.ReplaceDatevAsciiMutation(searchString.Trim)
                    Position = Position + 1
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If


        If Zeichen = "d" Then
            'Beginn Verarbeitung Belegdatum (4 Stellen)

            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = "e" Then
                    Position = i
                    searchString = searchString.Trim
                    ' Example: ' 512' is trimmed to '512' and padded to '0512'. A value of four or
                    ' more characters is kept as is.
                    searchString = searchString.PadLeft(4, "0"c)
                    EDBuRow.Datum = searchString
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If
        If Zeichen = "e" Then
            'Beginn Verarbeitung Konto (7 Stellen oder alphanumerisch bis 5 Stellen)

            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                ' The account ends at any marker that may follow it, including the record end 'y'.
                ' A record without optional fields therefore stops here, because no later section
                ' starts on 'y'.
                If Zeichen = Convert.ToChar(EDFibuKost1) Or Zeichen = Convert.ToChar(EDFibuKost2) Or Zeichen = "k" Or Zeichen = "h" Or Zeichen = Convert.ToChar(EDFibuBuchungsText) Or Zeichen = Convert.ToChar(EDFibuEUID) Or Zeichen = "j" Or Zeichen = Convert.ToChar(EDFibuWaehrungsKennzeichen) Or Zeichen = "y" Then
                    Position = i
                    EDBuRow.Konto = searchString.Trim
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If

        'Beginn Verarbeitung Kost1 (12 Stellen)
        If Zeichen = Convert.ToChar(EDFibuKost1) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    Position = i
                    EDBuRow.Kost1 = Universal.ReplaceDatevAsciiMutation(searchString.Trim)
                    Position = Position + 1
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If
        'Beginn Verarbeitung Kost2 (12 Stellen)
        If Zeichen = Convert.ToChar(EDFibuKost2) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)

                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    Position = i
                    EDBuRow.Kost2 = Universal.ReplaceDatevAsciiMutation(searchString.Trim)
                    Position = Position + 1
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i
        End If
        'Beginn Verarbeitung Kostmenge k (4 Stellen)
        If Zeichen = "k" Then

            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                ' Abbruch bei Skonto, Buchungstext, EU-Ident-Nr, EU-Steuersatz, Waehrungskennzeichen
                If Zeichen = "h" Or Zeichen = Convert.ToChar(EDFibuBuchungsText) Or Zeichen = Convert.ToChar(EDFibuEUID) Or Zeichen = "j" Or Zeichen = Convert.ToChar(EDFibuWaehrungsKennzeichen) Or Zeichen = "y" Then

                    Dim Kostmenge As Decimal = 0
                    If Decimal.TryParse(searchString.Trim, Kostmenge) Then
                        ' Quantity, discount and EU tax rate are each stored as the parsed text
                        ' divided by 100; for example, '300' becomes 3.00. A failed parse stores 0
                        ' and makes the method return False.
                        Kostmenge = Kostmenge / 100
                    Else
                        retval = False
                        _log.AddLogEntry(LogTypes.Failure, (String.Format(My.Resources.errFieldValueInvalid, "Kostmenge", searchString.Trim)))
                    End If
                    EDBuRow.KostMenge = Kostmenge

                    Position = i


                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i
        End If


        'Beginn Verarbeitung Skonto (Zweitstellig mit 1 Nachkommastelle, Größte Skonto 20,0)
        If Zeichen = "h" Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                ' Abbruch bei Buchungstext, EU-Ident-Nr, EU-Steuersatz, Waehrungskennzeichen
                If Zeichen = Convert.ToChar(EDFibuBuchungsText) Or Zeichen = Convert.ToChar(EDFibuEUID) Or Zeichen = "j" Or Zeichen = Convert.ToChar(EDFibuWaehrungsKennzeichen) Or Zeichen = "y" Then
                    Position = i
                    Dim Skonto As Decimal = 0
                    If Decimal.TryParse(searchString.Trim, Skonto) Then
                        Skonto = Skonto / 100
                    Else
                        retval = False
                        _log.AddLogEntry(LogTypes.Failure, (String.Format(My.Resources.errFieldValueInvalid, "Skonto", searchString.Trim)))
                    End If
                    EDBuRow.Skonto = Skonto

                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i
        End If

        'Beginn Verarbeitung Buchungstext (55 Stellen oder 35 Stellen -> **, no-nothing)
        If Zeichen = Convert.ToChar(EDFibuBuchungsText) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    Position = i
                    EDBuRow.Buchungstext = Universal.ReplaceDatevAsciiMutation(searchString.Trim)
                    Position = Position + 1
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If

        'Beginn Verarbeitung EU-Ident-Nr
        If Zeichen = Convert.ToChar(EDFibuEUID) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    ' The EU ID is trimmed but, unlike the other text fields, not passed through
                    ' Universal.ReplaceDatevAsciiMutation.
                    EDBuRow.EUID = searchString.Trim
                    Position = i
                    Position = Position + 1
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If

            Next i

        End If

        'Beginn Verarbeitung EU-Steuer-Satz 2-stellig + 1 Nachkomma weil 19,0 möglich ist
        If Zeichen = "j" Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDFibuWaehrungsKennzeichen) Or Zeichen = "y" Then
                    Position = i

                    Dim EuSteuerSatz As Decimal = 0
                    ' Example: '1600' becomes 16.00.
                    If Decimal.TryParse(searchString.Trim, EuSteuerSatz) Then
                        EuSteuerSatz = EuSteuerSatz / 100
                    Else
                        retval = False
                        _log.AddLogEntry(LogTypes.Failure, (String.Format(My.Resources.errFieldValueInvalid, "EUSteuerSatz", searchString.Trim)))

                    End If
                    EDBuRow.EUSteuerSatz = EuSteuerSatz
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If

            Next i

        End If

        'Beginn Verarbeitung Waehrungskennzeichen_Umsatz³ Alphanumerisch (^ für EU-weit gültige Währungen)
        If Zeichen = Convert.ToChar(EDFibuWaehrungsKennzeichen) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    Position = i
                    ' Stored trimmed, without character replacement. The character after the field
                    ' end decides whether the base-currency amount section 'm' runs.
                    EDBuRow.WaehrungsKZUmsatz = searchString.Trim
                    Position = Position + 1
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If

        'Beginn Verarbeitung Basiswaeherungsbetrag
        If Zeichen = "m" Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                ' Abbruchbedingung: Nach 180 kann Waehrungskennzeichen_WHR_Basiswaehrung kommen
                If Zeichen = Convert.ToChar(EDFibuWaehrungskennzeichenBasisWaehrung) Or Zeichen = "n" Or Zeichen = "g" Or Zeichen = Convert.ToChar(EDFibuReserviert2) Or Zeichen = Convert.ToChar(EDFibuReserviert3) Or Zeichen = Convert.ToChar(EDFibuReserviert4) Or Zeichen = "f" Or Zeichen = "p" Or Zeichen = "q" Or Zeichen = "y" Then
                    Position = i

                    Dim Basiswaehrungsbetrag As Decimal = 0
                    If Decimal.TryParse(searchString.Trim, Basiswaehrungsbetrag) Then
                        Basiswaehrungsbetrag = Basiswaehrungsbetrag / 100
                    Else
                        retval = False
                        _log.AddLogEntry(LogTypes.Failure, (String.Format(My.Resources.errFieldValueInvalid, "BasisWaeherungsbetrag", searchString.Trim)))


                    End If
                    EDBuRow.BasisWaeherungsbetrag = Basiswaehrungsbetrag
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i
        End If

        'Beginn Verarbeitung Waehrungskennzeichen_WHR_Basiswaehrung Alphanumerisch (^ für EU-weit gültige Währungen)
        If Zeichen = Convert.ToChar(EDFibuWaehrungskennzeichenBasisWaehrung) Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDFibuFeldEnde) Then
                    Position = i
                    EDBuRow.WaehrungsKZBasiswaehrung = Universal.ReplaceDatevAsciiMutation(searchString.Trim)
                    Position = Position + 1
                    Zeichen = Bewegungssatz.Substring(Position, 1)
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i
        End If

        'Beginn Verarbeitung Waehrungskurs (garantierte 7 Stellen z.B. Yen)
        If Zeichen = "n" Then
            searchString = ""
            Position = Position + 1
            For i = Position To Bewegungssatz.Length - 1 Step 1
                Zeichen = Bewegungssatz.Substring(i, 1)
                If Zeichen = "g" Or Zeichen = Convert.ToChar(EDFibuReserviert2) Or Zeichen = Convert.ToChar(EDFibuReserviert3) Or Zeichen = Convert.ToChar(EDFibuReserviert4) Or Zeichen = "f" Or Zeichen = "p" Or Zeichen = "q" Or Zeichen = "y" Then
                    Position = i

                    Dim Waehrungskurs As Decimal = 0
                    If Decimal.TryParse(searchString.Trim, Waehrungskurs) Then
                        ' The rate has six decimal places: '1234567' becomes 1.234567.
                        Waehrungskurs = Waehrungskurs / 1000000
                    Else
                        retval = False
                        _log.AddLogEntry(LogTypes.Failure, (String.Format(My.Resources.errFieldValueInvalid, "Waehrungskurs", searchString.Trim)))


                    End If
                    EDBuRow.Waehrungskurs = Waehrungskurs
                    Exit For
                Else
                    searchString = searchString + Zeichen
                End If
            Next i

        End If

        ' True unless a numeric field failed to parse. Fields after an unparsable one are still
        ' filled.
        Return retval

    End Function

    ''' <summary>
    ''' Splits one additional-info record into its type text and content text. It writes them into
    ''' the columns ZusatzInfoArtN and ZusatzInfoInhaltN of the given row, where N is ZusatzInfoNo,
    ''' so 2 gives ZusatzInfoArt2. A number without matching columns makes the row indexer throw,
    ''' and the calling scanner turns that into ReadError.
    ''' </summary>
    Private Sub GetEDBuchungsdatenRowFromZusatzinfosatz(ByVal ZusatzinfoSatz As String, ByVal ZusatzInfoNo As Integer, ByVal EDBuRow As DataBaseKNE.EDBuchungsdatenRow)
        Dim ZusatzinfoText As String = ""
        Dim ZusatzinfoBesitzer As String = ""
        Dim bZusatzInfoTextFound As Boolean = False
        Dim bZusatzInfoBesitzerFound As Boolean = False
        Dim bZusatzinfoBegriffeFound As Boolean = False
        Dim Zeichen As String = ""

        For i As Integer = 0 To ZusatzinfoSatz.Length - 1
            Zeichen = ZusatzinfoSatz.Substring(i, 1)

            ' Suchen nach  ·  -> 183, 184
            If Zeichen = Convert.ToChar(EDFibuZusatzInfoArt) And bZusatzinfoBegriffeFound = False Then
                bZusatzInfoTextFound = True
                bZusatzinfoBegriffeFound = True

            End If
            If Zeichen = Convert.ToChar(EDFibuZusatzInfoInhalt) And bZusatzinfoBegriffeFound = False Then
                bZusatzInfoBesitzerFound = True
                bZusatzinfoBegriffeFound = True
            End If

            ' Data Found
            If bZusatzInfoTextFound And bZusatzinfoBegriffeFound = True Then
                ' The field-end character closes the field. Characters outside any field, such as
                ' the closing 'y', are ignored, and a second field of the same kind is appended to
                ' the same string.
                If Zeichen <> Convert.ToChar(EDFibuFeldEnde) Then
                    ZusatzinfoText = ZusatzinfoText + Zeichen

                Else
                    bZusatzInfoTextFound = False
                    bZusatzinfoBegriffeFound = False

                End If
            End If

            If bZusatzInfoBesitzerFound And bZusatzinfoBegriffeFound = True Then
                If Zeichen <> Convert.ToChar(EDFibuFeldEnde) Then
                    ZusatzinfoBesitzer = ZusatzinfoBesitzer + Zeichen

                Else
                    bZusatzInfoBesitzerFound = False
                    bZusatzinfoBegriffeFound = False
                End If
            End If


        Next
        ' Finale Ausgabe

        If ZusatzinfoText.StartsWith(Convert.ToChar(EDFibuZusatzInfoArt)) Then
            ZusatzinfoText = ZusatzinfoText.Substring(1)
        End If
        If ZusatzinfoBesitzer.StartsWith(Convert.ToChar(EDFibuZusatzInfoInhalt)) Then
            ZusatzinfoBesitzer = ZusatzinfoBesitzer.Substring(1)
        End If


        Dim ZusatzInfoArtString As String = "ZusatzInfoArt" & ZusatzInfoNo.ToString.Trim
        Dim ZusatzInfoInhaltString As String = "ZusatzInfoInhalt" & ZusatzInfoNo.ToString.Trim

        EDBuRow(ZusatzInfoArtString) = Universal.ReplaceDatevAsciiMutation(ZusatzinfoText.Trim) ' Text
        EDBuRow(ZusatzInfoInhaltString) = Universal.ReplaceDatevAsciiMutation(ZusatzinfoBesitzer.Trim) ' Inhaber


    End Sub

    ''' <summary>
    ''' Turns the collected sum record into a signed amount: a leading 'w' gives '-', any other
    ''' first character gives '+', and the first and last characters are cut off. Example: 'x12345y'
    ''' yields '+12345', which is divided by 100 and formatted as '123.45'; 'w12345y' gives
    ''' '-123.45'.
    ''' </summary>
    Private Sub GetEDBuchungsdatenRowFromMandantenSummenSatz(ByVal MandantenSummeSatz As String, ByRef EDBuRow As DataBaseKNE.EDBuchungsdatenRow)
        Dim EndSumme As String = ""
        If MandantenSummeSatz.Substring(0, 1) = "w" Then
            EndSumme = "-" + MandantenSummeSatz.Substring(1, MandantenSummeSatz.Length - 2)
        Else
            EndSumme = "+" + MandantenSummeSatz.Substring(1, MandantenSummeSatz.Length - 2)

        End If

        Try
            ' On a conversion failure EndSumme keeps the raw signed text, and ReadEDBuchungen then
            ' rejects it.
            EndSumme = Format(Convert.ToDouble(EndSumme) / 100, "###,###,###,##0.00")
        Catch ex As Exception

        End Try
        EDBuRow.SatzTyp = EDDEBuchungsDatenSatzTypen.MandantenSumme
        EDBuRow.MandantenEndSumme = EndSumme

    End Sub
    ''' <summary>
    ''' Keeps everything between the leading 'v' and the closing character as FolgeblattNr.
    ''' </summary>
    Private Sub GetEDBuchungsdatenRowFromPNSeitenWechselSatz(ByVal PNSeitenSatz As String, ByRef EDBuRow As DataBaseKNE.EDBuchungsdatenRow)

        EDBuRow.SatzTyp = EDDEBuchungsDatenSatzTypen.PNSeitenWechsel
        EDBuRow.FolgeblattNr = PNSeitenSatz.Substring(1, PNSeitenSatz.Length - 2)


    End Sub
    ''' <summary>
    ''' Scans an account-master body and adds one EDKontenStammDaten row per record that starts with
    ''' 't'. It makes no checks of its own: unless an exception occurs it returns ReadOK, even when
    ''' no record was found.
    ''' </summary>
    Private Function ReadEDKontenstamm(ByVal FileName As String, ByVal HeaderID As Integer, ByRef LastBlocNo As Integer, ByVal EDTable As DataBaseKNE.EDKontenStammDatenDataTable) As ReadReturnValue
        Dim returnValue As ReadReturnValue = ReadReturnValue.ReadOK

        Dim buffersize As Integer = 0
        Dim standardBlockCount As Integer = 0
        Dim BlocCounter As Integer = 0
        Dim AktBlocNr As Integer = 1
        Dim StartSatz As Boolean = False
        Dim RowCount As Integer = 0


        Dim bSatzTypFound As Boolean = False
        ' Satzende-Bedingung: Feld mit 30 geöffnet, mit 28 geschlossen
        Dim bSatzEndeFound As Boolean = False
        ' Flag für Rowschreiben
        Dim bWriteEDKontenstammRow As Boolean = False
        Dim KontenstammSatz As String = ""


        Dim Zeichen As String = ""
        Dim i As Integer
        Dim PositionStart = 0

        Dim bContinueRead As Boolean = True



        LastBlocNo = 0

        Dim fi As New System.IO.FileInfo(FileName)
        Dim Filesize As Integer = CInt(fi.Length)
        Dim lastBlockSize As Integer
        Try
            Call Universal.GetDatevFileMaximumBlockSize(FileName, maxBlockReadLen, buffersize, standardBlockCount, lastBlockSize)
            Using EDBDatei As New System.IO.StreamReader(FileName, myEncoding)

                While Not EDBDatei.EndOfStream And bContinueRead

                    Dim Buffer(buffersize) As Char
                    EDBDatei.Read(Buffer, 0, buffersize)

                    If Not StartSatz Then
                        ' The first buffer is scanned from index 65, so file positions 0 to 64 are
                        ' never searched for record starts.
                        PositionStart = 65
                        StartSatz = True
                    Else
                        PositionStart = 0
                    End If

                    For i = PositionStart To buffersize - 1
                        If i Mod EDBlocSize = 0 Then
                            AktBlocNr = AktBlocNr + 1

                        End If

                        Zeichen = Buffer(i)
                        ' Satzanfang suchen
                        If Not bSatzTypFound And Not bWriteEDKontenstammRow And IsSatzAnfang(Buffer, i) Then
                            If Zeichen = "t" Then
                                'Satzanfang gefunden
                                KontenstammSatz = ""
                                bSatzTypFound = True
                            End If
                        End If

                        ' Satzende suchen
                        If (bSatzTypFound = True And bWriteEDKontenstammRow = False) Then

                            ' A text-start character opens the account name. Until the field-end
                            ' character, 'y' and 'z' belong to the name instead of ending the
                            ' record.
                            If Zeichen = Convert.ToChar(EDStammTextStart) Then
                                bSatzEndeFound = True

                            End If

                            If Zeichen = Convert.ToChar(EDStammFeldEnde) And bSatzEndeFound Then
                                bSatzEndeFound = False
                            End If

                        End If

                        ' Kontenstammsatz sammeln bis y oder z
                        If Zeichen <> Convert.ToChar(DatevFuellZeichen) Then

                            If bSatzTypFound = True And bWriteEDKontenstammRow = False Then
                                KontenstammSatz = KontenstammSatz + Zeichen

                                If bSatzEndeFound = False Then
                                    If Zeichen = "y" Or Zeichen = "z" Then

                                        bWriteEDKontenstammRow = True


                                    End If
                                End If

                            End If
                        End If


                        ' The finished record is parsed at once, after the flags are reset so the
                        ' next 't' can open a record. Rows are added without AcceptChanges and so
                        ' remain in the Added state.
                        If bSatzTypFound = True And bWriteEDKontenstammRow = True Then
                            ' Analysieren des Kontenstammsatzes und schreiben in Tabelle
                            Dim KontenstammRow As DataBaseKNE.EDKontenStammDatenRow = EDTable.NewEDKontenStammDatenRow()
                            bSatzTypFound = False
                            bWriteEDKontenstammRow = False
                            GetEDKontenstammRowFromKontenStammSatz(KontenstammSatz, KontenstammRow)
                            KontenstammRow.EDHeaderID = HeaderID

                            ' Finale Tablle schreiben
                            EDTable.Rows.Add(KontenstammRow)
                            RowCount = RowCount + 1


                        End If

                    Next i
                    BlocCounter = BlocCounter + 1
                    If BlocCounter = standardBlockCount Then

                        buffersize = lastBlockSize

                    End If
                End While


            End Using
            LastBlocNo = AktBlocNr

        Catch ex As Exception
            Dim InnerException As String = ""
            If Not ex.InnerException Is Nothing Then
                InnerException = ex.InnerException.Message
            End If
            _log.AddLogEntry(LogTypes.Failure, "ReadEDKontenStamm Filename= " & System.IO.Path.GetFileName(FileName) & ", BlocCounter= " & BlocCounter.ToString & ", Buffer-Position=" & i.ToString & " " & ex.Message & " " & InnerException)

            returnValue = ReadReturnValue.ReadError

        End Try

        Return returnValue
    End Function


    ''' <summary>
    ''' Parses 't' plus the account number, an optional name between text-start and field-end
    ''' characters, and an optional 'u' field up to 'y'. Example: 't1200', text-start, 'Bank',
    ''' field-end, 'u1y' gives KontoNr '1200', KontoBezeichnung 'Bank' and VerdichtungKorrektur '1'.
    ''' A record not starting with 't' leaves the row untouched.
    ''' </summary>
    Private Sub GetEDKontenstammRowFromKontenStammSatz(ByVal Satz As String, ByRef EDRow As DataBaseKNE.EDKontenStammDatenRow)
        Dim position As Integer = 0
        Dim Zeichen As String = ""
        Dim searchstring As String = ""
        Dim i As Integer = 0

        Zeichen = Satz.Substring(0, 1)

        ' Satz hat den richtigen Anfang.

        If Zeichen = "t" Then

            ' Kennung t Konto-Nummer
            searchstring = ""
            position = position + 1

            For i = position To Satz.Length - 1 Step 1
                Zeichen = Satz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDStammTextStart) Or Zeichen = "u" Or Zeichen = "y" Then
                    position = i
                    EDRow.KontoNr = searchstring.Trim
                    Exit For
                Else
                    searchstring = searchstring + Zeichen
                End If
            Next i

        End If


        If Zeichen = Convert.ToChar(EDStammTextStart) Then
            ' Kennung 30 Konto-Bezeichnung

            searchstring = ""
            position = position + 1

            For i = position To Satz.Length - 1 Step 1
                Zeichen = Satz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDStammFeldEnde) Then
                    position = i
                    EDRow.KontoBezeichnung = Universal.ReplaceDatevAsciiMutation(searchstring.Trim)

                    position = position + 1
                    ' The character after the field end decides whether the 'u' section runs.
                    Zeichen = Satz.Substring(position, 1)
                    Exit For
                Else
                    searchstring = searchstring + Zeichen
                End If
            Next i
        End If

        If Zeichen = "u" Then
            ' Kennung u Verdichtung/Korrektur
            searchstring = ""
            position = position + 1
            For i = position To Satz.Length - 1 Step 1
                Zeichen = Satz.Substring(i, 1)
                If Zeichen = "y" Then
                    position = i
                    EDRow.VerdichtungKorrektur = searchstring.Trim
                    Return
                Else

                    searchstring = searchstring + Zeichen
                End If
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Scans a person-master body made of single Kennziffer/value records and groups them into
    ''' EDPersonenstammdaten rows. A record whose Kennziffer equals EDStammKz101 starts a new row,
    ''' and the row built so far is added to the table. Returns TypeMissMatch when no such starting
    ''' record appears or a value cannot be stored, and ReadError on an exception.
    ''' </summary>
    Private Function ReadEDPersonenstamm(ByVal FileName As String, ByVal HeaderID As Integer, ByRef LastBlocNo As Integer, ByVal EDTable As DataBaseKNE.EDPersonenstammdatenDataTable) As ReadReturnValue
        Dim returnValue As ReadReturnValue = ReadReturnValue.ReadOK

        Dim buffersize As Integer = 0
        Dim standardBlockCount As Integer = 0
        Dim BlocCounter As Integer = 0
        Dim AktBlocNr As Integer = 1
        Dim StartSatz As Boolean = False
        Dim RowCount As Integer = 0


        Dim bSatzTypFound As Boolean = False
        ' Satzende-Bedingung: Feld mit 30 geöffnet, mit 28 geschlossen
        Dim bSatzEndeFound As Boolean = False
        ' Bedingung Dateiende = y, z oder letzte Position
        Dim bSatzEndeYZFound As Boolean = False
        ' Flag für Rowschreiben
        Dim bWritePersonenstammRow As Boolean = False
        Dim PersonenstammSatz As String = ""
        ' The row being filled. It lives across records and buffers and is added only when the
        ' next starting record or the end condition arrives.
        Dim PersonenstammRow As DataBaseKNE.EDPersonenstammdatenRow = Nothing


        Dim Zeichen As String = ""
        Dim i As Integer
        Dim PositionStart = 0

        Dim bContinueRead As Boolean = True

        Dim bKennziffer101Found As Boolean = False

        LastBlocNo = 0

        Dim fi As New System.IO.FileInfo(FileName)
        Dim Filesize As Integer = CInt(fi.Length)
        Dim lastBlockSize As Integer
        Try
            Call Universal.GetDatevFileMaximumBlockSize(FileName, maxBlockReadLen, buffersize, standardBlockCount, lastBlockSize)
            Using EDBDatei As New System.IO.StreamReader(FileName, myEncoding)

                While Not EDBDatei.EndOfStream And bContinueRead

                    Dim Buffer(buffersize) As Char
                    EDBDatei.Read(Buffer, 0, buffersize)

                    If Not StartSatz Then
                        PositionStart = 65
                        StartSatz = True
                    Else
                        PositionStart = 0
                    End If

                    For i = PositionStart To buffersize - 1

                        Zeichen = Buffer(i)
                        If i Mod EDBlocSize = 0 Then
                            AktBlocNr = AktBlocNr + 1

                        End If

                        ' Satzanfang suchen
                        If Not bSatzTypFound And Not bWritePersonenstammRow Then
                            ' Unlike the account scanner, any 't' seen while no record is open
                            ' starts one; IsSatzAnfang is not consulted.
                            If Zeichen = "t" Then
                                'Satzanfang gefunden
                                PersonenstammSatz = ""
                                bSatzTypFound = True
                            End If
                        End If

                        ' Satzende suchen
                        If (bSatzTypFound = True And bWritePersonenstammRow = False) Then

                            If Zeichen = Convert.ToChar(EDStammTextStart) Then
                                bSatzEndeFound = True

                            End If

                            If Zeichen = Convert.ToChar(EDStammFeldEnde) And bSatzEndeFound Then
                                bSatzEndeFound = False
                            End If

                        End If

                        ' Personenstammsatz sammeln bis y oder z
                        If Zeichen <> Convert.ToChar(DatevFuellZeichen) Then

                            If bSatzTypFound = True And bWritePersonenstammRow = False Then
                                PersonenstammSatz = PersonenstammSatz + Zeichen

                                If bSatzEndeFound = False Then
                                    If Zeichen = "y" Or Zeichen = "z" Then
                                        bWritePersonenstammRow = True


                                    End If
                                End If

                            End If
                        End If

                        If bSatzTypFound = False And bWritePersonenstammRow = False Then
                            If bSatzEndeFound = False Then
                                ' Es wird kein neuer Satz gelesen
                                If Zeichen = "y" Or Zeichen = "z" Or (i = Filesize - 1) Then
                                    bSatzEndeYZFound = True
                                End If
                            End If

                        End If

                        If bSatzTypFound = True And bWritePersonenstammRow = True Then
                            ' Analysieren des KND Satzes
                            ' Bei Entdeckung schreiben in Tablle

                            Dim Kennziffer As String = ""
                            Dim KennzifferWert As String = ""
                            Dim VerdichtungKorrektur As String = ""
                            GetEDPersonenstammRowFromPersonenStammSatz(PersonenstammSatz, Kennziffer, KennzifferWert, VerdichtungKorrektur)

                            ' EDStammKz101 opens a new person. The row built so far is added
                            ' first, then a fresh row is tagged with the header ID.
                            If Kennziffer = EDStammKz101 Then
                                bKennziffer101Found = True

                                If Not PersonenstammRow Is Nothing Then
                                    ' 101 ist gefunden ein neuer beginnt, alter Satz muß rein
                                    EDTable.Rows.Add(PersonenstammRow)


                                End If
                                PersonenstammRow = EDTable.NewEDPersonenstammdatenRow()
                                PersonenstammRow.EDHeaderID = HeaderID

                                RowCount = RowCount + 1

                            End If

                            ' 101 und folgend in jeden Falle schreiben.                        
                            If Not PersonenstammRow Is Nothing Then

                                Try

                                    ' Abbruchbedingung falsches Datenfile. 
                                    ' Wenn Kennziffer 101 mit Inhalt 03 ist Kontenstamm erreicht.
                                    ' wenn Kennziffer 101 mit Inhalt 00 ist, kann nicht in Kreditor differenziert werden

                                    If Kennziffer = EDStammKz101 Then
                                        Try
                                            Dim PersonenStammArt As Integer = Convert.ToInt32(KennzifferWert)
                                            If Not PersonenStammArt = 1 And Not PersonenStammArt = 2 Then
                                                bContinueRead = False
                                                Exit For
                                            End If
                                        Catch ex As Exception
                                            bContinueRead = False
                                            Exit For
                                        End Try
                                    End If


                                    ' The Kennziffer text is the column name. For example 't205',
                                    ' text-start, 'Text', field-end, 'u2y' stores 'Text' in column
                                    ' '205' and '2' in '205VerdichtungKorrektur'. Storing throws
                                    ' when the column does not exist or rejects the value.
                                    PersonenstammRow(Kennziffer) = KennzifferWert
                                    If VerdichtungKorrektur.Length > 0 Then
                                        PersonenstammRow(Kennziffer + "VerdichtungKorrektur") = VerdichtungKorrektur
                                    End If

                                Catch ex As Exception

                                    ' Datentype Mismatch Korrektur
                                    If Convert.ToInt32(Kennziffer) > 100 And Convert.ToInt32(Kennziffer) < 1000 Then
                                        Dim newColumn As Data.DataColumn

                                        newColumn = EDTable.Columns.Add(Kennziffer, GetType(String))
                                        newColumn.AllowDBNull = True
                                        PersonenstammRow(Kennziffer) = KennzifferWert
                                        If VerdichtungKorrektur.Length > 0 Then
                                            newColumn = EDTable.Columns.Add(Kennziffer + "VerdichtungKorrektur", GetType(String))
                                            newColumn.AllowDBNull = True
                                            PersonenstammRow(Kennziffer + "VerdichtungKorrektur") = VerdichtungKorrektur
                                        End If
                                    Else
                                        returnValue = ReadReturnValue.TypeMissMatch
                                        bContinueRead = False
                                        Exit For
                                    End If

                                End Try
                            End If

                            ' Flags are reset after every record, and clearing bSatzEndeYZFound
                            ' here keeps the end check below from firing for this record.
                            bSatzTypFound = False
                            bWritePersonenstammRow = False
                            PersonenstammSatz = ""
                            bSatzEndeYZFound = False
                        End If
                        If bSatzEndeYZFound = True Then
                            If Not PersonenstammRow Is Nothing Then
                                EDTable.Rows.Add(PersonenstammRow)
                                bContinueRead = False
                                Exit For
                            End If

                        End If


                    Next i
                    BlocCounter = BlocCounter + 1
                    If BlocCounter = standardBlockCount Then

                        buffersize = lastBlockSize

                    End If
                End While


            End Using

            ' A body that never contains the starting Kennziffer is reported as TypeMissMatch.
            If bKennziffer101Found = False Then
                returnValue = ReadReturnValue.TypeMissMatch
            End If
            LastBlocNo = AktBlocNr

        Catch ex As Exception
            Dim InnerException As String = ""
            If Not ex.InnerException Is Nothing Then
                InnerException = ex.InnerException.Message
            End If
            _log.AddLogEntry(LogTypes.Failure, "ReadEDPersonenStamm Filename= " & System.IO.Path.GetFileName(FileName) & ", BlocCounter= " & BlocCounter.ToString & ", Buffer-Position=" & i.ToString & " " & ex.Message & " " & InnerException)

            returnValue = ReadReturnValue.ReadError

        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Parses one person-master record into its Kennziffer, value and optional correction text. All
    ''' three are returned ByRef and reset to empty first, so a record not starting with 't' yields
    ''' three empty strings. The layout matches the account-master record: Kennziffer up to
    ''' text-start, 'u' or 'y'; value between text-start and field-end; 'u' field up to 'y'.
    ''' </summary>
    Private Sub GetEDPersonenstammRowFromPersonenStammSatz(ByVal satz As String, ByRef Kennziffer As String, ByRef KennzifferWert As String, ByRef VerdichtungKorrektur As String)
        Dim position As Integer = 0
        Dim Zeichen As String = ""
        Dim searchstring As String = ""
        Dim i As Integer = 0

        Kennziffer = ""
        KennzifferWert = ""
        VerdichtungKorrektur = ""

        Zeichen = satz.Substring(0, 1)

        ' Satz hat den richtigen Anfang.

        If Zeichen = "t" Then

            ' Kennung t Kennziffer
            searchstring = ""
            position = position + 1

            For i = position To satz.Length - 1 Step 1
                Zeichen = satz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDStammTextStart) Or Zeichen = "u" Or Zeichen = "y" Then
                    position = i
                    Kennziffer = searchstring.Trim
                    Exit For
                Else
                    searchstring = searchstring + Zeichen
                End If
            Next i

        End If


        If Zeichen = Convert.ToChar(EDStammTextStart) Then
            ' Kennung 30 Kennziffer-Wert

            searchstring = ""
            position = position + 1

            For i = position To satz.Length - 1 Step 1
                Zeichen = satz.Substring(i, 1)
                If Zeichen = Convert.ToChar(EDStammFeldEnde) Then
                    position = i

                    ' Only the value passes through Universal.ReplaceDatevAsciiMutation;
                    ' Kennziffer and correction text are just trimmed.
                    KennzifferWert = Universal.ReplaceDatevAsciiMutation(searchstring.Trim)

                    position = position + 1
                    Zeichen = satz.Substring(position, 1)
                    Exit For
                Else
                    searchstring = searchstring + Zeichen
                End If
            Next i
        End If

        If Zeichen = "u" Then
            ' Kennung u Verdichtung/Korrektur
            searchstring = ""
            position = position + 1
            For i = position To satz.Length - 1 Step 1
                Zeichen = satz.Substring(i, 1)
                If Zeichen = "y" Then
                    position = i
                    VerdichtungKorrektur = searchstring.Trim
                    Return
                Else

                    searchstring = searchstring + Zeichen
                End If
            Next i
        End If

    End Sub

End Class
