' Reads one fixed-layout data file into the DataBaseOBE typed tables: a header is parsed from the
' first 65 or 80 characters, then the file is walked character by character in chunks and cut into
' records at marker letters. ReadDEFile is the one non-private method besides the constructor; it
' runs ReadDEHeader first, because the header row's ID is stamped on every body row, and then
' exactly one of ReadDEBuchungen, ReadDEKontenstamm or ReadDEPersonenstamm. Each body reader keeps
' its record state in local flags and string buffers, hands every finished record string to a
' Get...Row parser that splits it at label characters, and passes block counters back through
' ByRef parameters. Failures become ReadReturnValue codes plus entries in the shared _log instead
' of exceptions.
Imports Ixnovia.Application.fenveRix.Universal
Imports Ixnovia.Application.fenveRix.Declarations
Imports Ixnovia.Application.fenveRix.DataBaseOBE
Imports System.IO

Public Class OBERead
    ''' <summary>
    ''' Code page 1252 is a single-byte encoding, so every byte of the file becomes exactly one Char
    ''' and the fixed character offsets used below line up with byte offsets in the file.
    ''' </summary>
    Dim myEncoding As System.Text.Encoding = Text.Encoding.GetEncoding(1252)
    ''' <summary>
    ''' Set once by the constructor; every method that catches an exception writes a Failure entry
    ''' here rather than rethrowing.
    ''' </summary>
    Private _log As ILog

#Region "Private..."

    ''' <summary>
    ''' Walks backwards from the character before Position, skipping spaces and DatevFuellZeichen,
    ''' and decides on the first other character: True only if it is "y". If only blanks and filler
    ''' lie before Position in this buffer, or Position is 0, the loop finds nothing and the initial
    ''' True stands. Example: buffer "...y  +" with Position on "+" steps over two spaces, meets "y"
    ''' and gives True; "...5+" gives False. It looks only inside the buffer it is given.
    ''' </summary>
    Private Function IsSatzAnfang(ByRef buffer As Char(), Position As Integer) As Boolean
        IsSatzAnfang = True
        For i = (Position - 1) To 0 Step -1
            ' Both blanks and the filler character count as padding between records, so a record
            ' start is still recognised after any run of either.
            If buffer(i) <> " " And buffer(i) <> System.Convert.ToChar(DatevFuellZeichen) Then
                If buffer(i) = "y" Then
                    IsSatzAnfang = True
                Else
                    IsSatzAnfang = False
                End If
                Exit For
            End If
        Next
    End Function

#End Region

#Region "DE-Datei ReadOBE"

    ''' <summary>
    ''' The logger is kept for the life of the reader and used by every method that reports a
    ''' failure.
    ''' </summary>
    Friend Sub New(ByVal log As ILog)
        _log = log
    End Sub

    ''' <summary>
    ''' Reads and checks the header first. Only when it is ReadOK is the stored header row looked up
    ''' and a body reader chosen. A full header means booking data (Dateityp 20). Otherwise the
    ''' AbrechnungsNoPart1 taken from AbrechnungsNr selects the reader: "0189" gives person master data (41),
    ''' "1181" gives person master data (42), "0099" gives account master data (40). Any other value
    ''' is logged and gives TypeMissMatch. Block counters and the page number are written back only
    ''' on ReadOK.
    ''' </summary>
    Friend Function ReadDEFile(ByVal FileName As String, dsOBE As DataBaseOBE) As ReadReturnValue
        ' Filled ByRef by the body reader with the in-block position of the last end marker and
        ' written to the header row as LetzteBlockPosition.
        Dim LetzterBlock As Integer

        ReadDEFile = ReadReturnValue.ReadOK
        Dim BlockErr As ReadReturnValue = ReadReturnValue.ReadOK
        Dim DEHdRow As DEHeaderRow = Nothing
        Dim DEHeaderID As Integer
        Dim BlockNr As Integer
        Dim LastPrimanotaSeite As Integer = 0

        Try

            BlockErr = ReadDEHeader(FileName, dsOBE.DEHeader, DEHeaderID)
            If BlockErr = ReadReturnValue.ReadOK Then
                ' Every branch below replaces this value, either with the result of a body reader
                ' or with TypeMissMatch, so ReadError here only marks that no body has been read
                ' yet.
                BlockErr = ReadReturnValue.ReadError
                ' ReadDEHeader adds the row and sets DEHeaderID only when it returns ReadOK, so
                ' this lookup is reached only after a successful add; the first match of the ID
                ' filter is taken.
                DEHdRow = DirectCast(dsOBE.DEHeader.Select("ID=" + DEHeaderID.ToString)(0), DEHeaderRow)
                If DEHdRow.Vollvorlauf = True Then
                    ' The counters start at zero; the body readers reset their ByRef outputs to 0
                    ' themselves and set LetzteBlockNr from their final block counter.
                    BlockNr = 0
                    LetzterBlock = 0
                    BlockErr = ReadDEBuchungen(FileName, DEHeaderID, BlockNr, LetzterBlock, LastPrimanotaSeite, dsOBE.DEBuchungsdaten)
                    If BlockErr = ReadReturnValue.ReadOK Then
                        ' The header row stores the counters as text, e.g. BlockNr 3 and
                        ' LetzterBlock 117 become "3" and "117".
                        DEHdRow.LetzteBlockNr = BlockNr.ToString
                        DEHdRow.LetzteBlockPosition = LetzterBlock.ToString
                        DEHdRow.LetztePrimanotaSeite = LastPrimanotaSeite.ToString
                        DEHdRow.Dateityp = DateiTyp.BNC
                    End If
                Else
                    BlockNr = 0
                    LetzterBlock = 0
                    Dim AbrechnungsNoPart1 As String = ""
                    Dim AbrechnungsNoPart2 As String = ""

                    ' AbrechnungsNr is split into two strings; only the first part chooses the
                    ' body reader, the second part is not used here.
                    Call GetAbrechnungsNr(DEHdRow.AbrechnungsNr, AbrechnungsNoPart1, AbrechnungsNoPart2)
                    Select Case AbrechnungsNoPart1
                        Case DatevAbrNrPersStamm
                            BlockErr = ReadDEPersonenstamm(FileName, DEHeaderID, BlockNr, LetzterBlock, dsOBE.DEPersonenstammdaten)
                            If BlockErr = ReadReturnValue.ReadOK Then
                                DEHdRow.LetzteBlockNr = BlockNr.ToString
                                DEHdRow.LetzteBlockPosition = LetzterBlock.ToString
                                DEHdRow.Dateityp = DateiTyp.DEB
                            End If
                        ' Same reader and same target table as the case above; only the Dateityp
                        ' written to the header row differs, DES instead of DEB.
                        Case DatevAbrNrZahlungsbedingungen
                            BlockErr = ReadDEPersonenstamm(FileName, DEHeaderID, BlockNr, LetzterBlock, dsOBE.DEPersonenstammdaten)
                            If BlockErr = ReadReturnValue.ReadOK Then
                                DEHdRow.LetzteBlockNr = BlockNr.ToString
                                DEHdRow.LetzteBlockPosition = LetzterBlock.ToString
                                DEHdRow.Dateityp = DateiTyp.DES
                            End If
                        Case DatevAbrNrKontenStamm
                            BlockErr = ReadDEKontenstamm(FileName, DEHeaderID, BlockNr, LetzterBlock, dsOBE.DEKontenStammDaten)
                            If BlockErr = ReadReturnValue.ReadOK Then
                                DEHdRow.LetzteBlockNr = BlockNr.ToString
                                DEHdRow.LetzteBlockPosition = LetzterBlock.ToString
                                DEHdRow.Dateityp = DateiTyp.DEK
                            End If

                        ' The header row added by ReadDEHeader stays in dsOBE.DEHeader here; its
                        ' Dateityp and block fields are simply left unset.
                        Case Else
                            BlockErr = ReadReturnValue.TypeMissMatch
                            ' The log message names the field "Abrechnungsnummer" and the first
                            ' part that matched no case.
                            _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.Resources.errFieldValueInvalid, "Abrechnungsnummer", AbrechnungsNoPart1))
                    End Select

                End If
            End If
            ' The result is whatever the header or body step last produced; block fields were only
            ' written when that was ReadOK.
            ReadDEFile = BlockErr

        Catch ex As Exception
            ' Any exception in this method, for instance from indexing an empty Select result, is
            ' logged with the file name without its folder plus the inner exception's message, and
            ' turned into ReadError so callers never see it thrown.
            Dim mes As String = ""
            If ex.InnerException IsNot Nothing Then
                mes = ex.InnerException.Message
            End If
            _log.AddLogEntry(LogTypes.Failure, "ReadEDFile Filename =" + Path.GetFileName(FileName) + " " + ex.Message + " " + mes)
            ReadDEFile = ReadReturnValue.ReadError
        End Try

    End Function

    ''' <summary>
    ''' Reads the first 80 characters (only 65 for a shorter file) and decides the layout from where
    ''' a "y" sits: index 64 gives the short header (Vollvorlauf False), index 79 the full header
    ''' with date range and PrimanotaSeite. Then it checks the two leading code characters and the
    ''' numeric fields for the chosen layout. The row is added to DEHeader and its ID returned
    ''' through ID only when every check passes; otherwise ID stays 0 and the result is
    ''' TypeMissMatch or, on an exception, ReadError.
    ''' </summary>
    Private Function ReadDEHeader(ByVal FileName As String, ByVal DEHeader As DEHeaderDataTable, ByRef ID As Integer) As ReadReturnValue
        ReadDEHeader = ReadReturnValue.ReadOK


        Try
            ' Cleared first so a caller that ignores the result still never sees a stale ID after
            ' a failure.
            ID = 0
            Dim fl As New FileInfo(FileName)
            Dim length As Integer
            ' A file longer than Integer.MaxValue bytes makes CInt throw an OverflowException,
            ' which the outer Catch turns into ReadError.
            length = CInt(fl.Length)
            ' VB array bounds are inclusive, so this array holds 81 characters, indexes 0 to 80;
            ' slots that the read does not fill stay Chr(0).
            Dim Buffer(80) As Char

            Using sr As New System.IO.StreamReader(FileName, myEncoding)
                ' 65 characters cover the short header, whose marker is at index 64; a file even
                ' shorter than that just leaves the rest of the array as Chr(0).
                If length >= 80 Then
                    sr.Read(Buffer, 0, 80)
                Else
                    sr.Read(Buffer, 0, 65)
                End If
            End Using
            ' Built from the whole 81-character array, including any Chr(0) tail, so its length is
            ' fixed and none of the Substring calls below can run past its end.
            Dim Buffer2 As String = New String(Buffer)
            Dim DEHdRow As DEHeaderRow = DEHeader.NewDEHeaderRow
            ' Short layout: DatentraegerNr 3-5, AnwendungsNr 6-7, Namenskuerzel 8-9, BeraterNr
            ' 10-16, MandantenNr 17-21, AbrechnungsNr 22-27, Passwort 28-31, Anwendungsinfo 32-47,
            ' InputInfo 48-63; 48 + 16 = 64 ends right before the marker.
            If Buffer2.Substring(64, 1) = "y" Then
                DEHdRow.Vollvorlauf = False
                DEHdRow.DateinameImport = FileName
                DEHdRow.DatentraegerNr = ReplaceDatevAsciiMutation(Buffer2.Substring(3, 3).Trim)
                DEHdRow.AnwendungsNr = ReplaceDatevAsciiMutation(Buffer2.Substring(6, 2).Trim)
                DEHdRow.Namenskuerzel = ReplaceDatevAsciiMutation(Buffer2.Substring(8, 2).Trim)
                ' The three number fields are taken as raw trimmed text without
                ' ReplaceDatevAsciiMutation; BeraterNr and MandantenNr are checked as integers
                ' further down for this layout.
                DEHdRow.BeraterNr = Buffer2.Substring(10, 7).Trim
                DEHdRow.MandantenNr = Buffer2.Substring(17, 5).Trim
                DEHdRow.AbrechnungsNr = Buffer2.Substring(22, 6).Trim
                DEHdRow.Passwort = ReplaceDatevAsciiMutation(Buffer2.Substring(28, 4).Trim)
                DEHdRow.Anwendungsinfo = ReplaceDatevAsciiMutation(Buffer2.Substring(32, 16)).Trim
                DEHdRow.InputInfo = ReplaceDatevAsciiMutation(Buffer2.Substring(48, 16).Trim)
            End If
            ' Full layout, tested after the short one, so a buffer with "y" at both 64 and 79 ends
            ' up as a full header with these fields overwriting the earlier ones. Offsets: dates
            ' 28-33 and 34-39, PrimanotaSeite 40-42, Passwort 43-46, Anwendungsinfo 47-62,
            ' InputInfo 63-78; 63 + 16 = 79 is the marker.
            If (Buffer2.Length >= 80 AndAlso Buffer2.Substring(79, 1) = "y") Then
                DEHdRow.Vollvorlauf = True
                DEHdRow.DateinameImport = FileName
                DEHdRow.DatentraegerNr = ReplaceDatevAsciiMutation(Buffer2.Substring(3, 3).Trim)
                DEHdRow.AnwendungsNr = ReplaceDatevAsciiMutation(Buffer2.Substring(6, 2).Trim)
                DEHdRow.Namenskuerzel = ReplaceDatevAsciiMutation(Buffer2.Substring(8, 2).Trim)
                DEHdRow.BeraterNr = Buffer2.Substring(10, 7).Trim
                DEHdRow.MandantenNr = Buffer2.Substring(17, 5).Trim
                DEHdRow.AbrechnungsNr = Buffer2.Substring(22, 6).Trim
                DEHdRow.DatumVon = Buffer2.Substring(28, 6).Trim
                DEHdRow.DatumBis = Buffer2.Substring(34, 6).Trim
                ' PrimanotaSeite is the only field stored untrimmed, so it always keeps its three
                ' characters.
                DEHdRow.PrimanotaSeite = Buffer2.Substring(40, 3)
                DEHdRow.Passwort = ReplaceDatevAsciiMutation(Buffer2.Substring(43, 4)).Trim
                DEHdRow.Anwendungsinfo = ReplaceDatevAsciiMutation(Buffer2.Substring(47, 16)).Trim
                DEHdRow.InputInfo = ReplaceDatevAsciiMutation(Buffer2.Substring(63, 16).Trim)
            End If

            If ReadDEHeader = ReadReturnValue.ReadOK Then
                ' The character codes of positions 0 and 1 must equal EDDEVorlaufBeginn and
                ' EDDEKennungNeuerVorlauf; a match leaves the result unchanged through the empty
                ' branch, any other pair gives TypeMissMatch while the remaining checks still run.
                If Asc(Buffer2.Substring(0, 1)) = EDDEVorlaufBeginn And Asc(Buffer2.Substring(1, 1)) = EDDEKennungNeuerVorlauf Then
                Else
                    ReadDEHeader = ReadReturnValue.TypeMissMatch
                End If
            End If

            ' A full header needs DatumVon and DatumBis non-blank and parseable as Int32; the
            ' converted number is thrown away, only the exception matters. Example: "123456"
            ' passes, "12.34." throws a FormatException and gives TypeMissMatch. Each check runs
            ' only while the result is still ReadOK.
            If DEHdRow.Vollvorlauf Then
                If ReadDEHeader = ReadReturnValue.ReadOK Then
                    Try
                        If DEHdRow.DatumVon.Trim.Length = 0 Then
                            ReadDEHeader = ReadReturnValue.TypeMissMatch
                        Else
                            System.Convert.ToInt32(DEHdRow.DatumVon)
                        End If
                    Catch ex As Exception
                        ReadDEHeader = ReadReturnValue.TypeMissMatch
                    End Try
                End If
                If ReadDEHeader = ReadReturnValue.ReadOK Then
                    Try
                        If DEHdRow.DatumBis.Trim.Length = 0 Then
                            ReadDEHeader = ReadReturnValue.TypeMissMatch
                        Else
                            System.Convert.ToInt32(DEHdRow.DatumBis)
                        End If
                    Catch ex As Exception
                        ReadDEHeader = ReadReturnValue.TypeMissMatch
                    End Try
                End If
            End If
            ' A short header needs BeraterNr and MandantenNr to parse as Int32. A blank field is
            ' trimmed to "" and Convert.ToInt32 throws on it, so empty counts as a mismatch; if
            ' BeraterNr already fails, the outer Catch skips the MandantenNr test.
            If DEHdRow.Vollvorlauf = False Then

                Try

                    System.Convert.ToInt32(DEHdRow.BeraterNr)
                    Try
                        System.Convert.ToInt32(DEHdRow.MandantenNr)
                    Catch ex As Exception
                        ReadDEHeader = ReadReturnValue.TypeMissMatch
                    End Try

                Catch ex As Exception
                    ReadDEHeader = ReadReturnValue.TypeMissMatch
                End Try
            End If


            ' The ID is read only after Rows.Add, so any value the table assigns on adding is the
            ' one handed back; AcceptChanges marks the whole header table unchanged.
            If ReadDEHeader = ReadReturnValue.ReadOK Then
                DEHeader.Rows.Add(DEHdRow)
                DEHeader.AcceptChanges()
                ID = DEHdRow.ID
            End If
        Catch ex As Exception
            ' Exceptions from file access or conversions end here; the row is then never added and
            ' ID stays 0.
            Dim mes As String = ""
            If ex.InnerException IsNot Nothing Then
                mes = ex.InnerException.Message
            End If
            _log.AddLogEntry(LogTypes.Failure, "ReadDEHeader Filename =" + Path.GetFileName(FileName) + " " + ex.Message + " " + mes)
            ReadDEHeader = ReadReturnValue.ReadError
        End Try

    End Function

    ''' <summary>
    ''' Reads the booking body of a full-header file and turns three record kinds into
    ''' DEBuchungsdaten rows: "+" or "-" opens a booking, "x" or "w" a client total, "v" a page
    ''' change, each only where IsSatzAnfang allows and only while no other record is open. A record
    ''' ends at the first "y" or "z" that is not inside a booking text field; filler characters are
    ''' dropped. On return LastBlocNo is the block counter, LastBlocPosition the in-block offset of
    ''' the last "z" counted, and LastPNPage the page number from the last "v" record, or 1 when
    ''' there is none.
    ''' </summary>
    Private Function ReadDEBuchungen(ByVal FileName As String, ByVal DEHeaderID As Integer, ByRef LastBlocNo As Integer, ByRef LastBlocPosition As Integer, ByRef LastPNPage As Integer, ByVal DETable As DEBuchungsdatenDataTable) As ReadReturnValue

        Dim BlockSize As Integer = 0
        Dim MaxBlocCount As Integer = 0
        Dim LastBlockSize As Integer = 0
        Dim BlocCount As Integer = 0
        ' Starts at 1, so records before the first block boundary are tagged with block 1 and each
        ' boundary adds one.
        Dim BlockCounter As Integer = 1
        Dim PositionInBlock As Integer = 0
        ' Default reported through LastPNPage when the file holds no page-change record.
        Dim PrimanotaSeitenNR As Integer = 1
        Dim Zeichen As String = ""
        Dim Position As Integer = 0

        Dim DEBuRow As DEBuchungsdatenRow
        Dim StartPosition As Integer = 0
        ' Despite the name, this flag is set when any of the three record kinds begins and cleared
        ' when that record ends; it blocks the other start tests while a record is being
        ' collected.
        Dim BewegungssatzEingelesen As Boolean = False
        ' True while inside a booking text field, from DEFibuBuchungsText or DEFibuEUID up to
        ' DEFibuFeldEnde; during that span a "y" or "z" is text and does not end the record.
        Dim BewegungssatzWiederhergestellt As Boolean = False
        Dim ErsterBlock As Boolean = True

        ' Only tested between chunks, so after it turns False the rest of the current chunk is
        ' still scanned before the loop stops.
        Dim NextReadingOk As Boolean = True
        Dim sr As System.IO.StreamReader = Nothing
        ' The record buffers live outside the chunk loop, so a record that starts near the end of
        ' one chunk is completed from the next.
        Dim BewegungssatzBuffer As String = ""
        Dim BewegungssatzAnfangGefunden As Boolean = False
        Dim BewegungssatzEndeGefunden As Boolean = False

        ' Mandanten-Summe Einlesen
        Dim MandantenSummeAnfangGefunden As Boolean = False
        Dim MandantenSummeEndeGefunden As Boolean = False
        Dim MandantenSummeBuffer As String = ""

        ' Personenkonten-Folgeblatt Einlesen
        Dim PersonenKontenFolgeblattAnfangGefunden As Boolean = False
        Dim PersonenKontenFolgeblattEndeGefunden As Boolean = False
        Dim PersonenKontenFolgeblattBuffer As String = ""

        ' Index 79 is where the full header's closing "y" sits, so no header character is ever
        ' taken as record data.
        Const StartPositionFirstBlock As Integer = 79


        ReadDEBuchungen = ReadReturnValue.ReadOK

        Try
            ' Outputs are reset first so that a failure before the loop still leaves defined
            ' values.
            LastBlocNo = 0
            LastBlocPosition = 0

            Dim fl As New FileInfo(FileName)
            Dim length As Integer
            length = CInt(fl.Length)

            ' The chunk length and count are fixed here before the stream is opened and are not
            ' recomputed while reading.
            GetDatevFileMaximumBlockSize(FileName, maxBlockReadLen, BlockSize, MaxBlocCount, LastBlockSize)

            sr = New System.IO.StreamReader(FileName, myEncoding)
            ' VB's And does not short-circuit; the loop ends at end of stream or once a parse
            ' failure has cleared NextReadingOk.
            While sr.EndOfStream = False And NextReadingOk
                ' A new array for every chunk; the For loop scans up to BlockSize - 1 regardless
                ' of how many characters Read returned, and unfilled slots hold Chr(0).
                Dim puffer(BlockSize) As Char

                sr.Read(puffer, 0, BlockSize)
                If ErsterBlock Then
                    StartPosition = StartPositionFirstBlock
                    ErsterBlock = False
                Else
                    StartPosition = 0
                End If
                For Position = StartPosition To BlockSize - 1
                    Zeichen = puffer(Position)
                    ' BlockCounter counts 256-character blocks and PositionInBlock is the
                    ' offset within the current one. Positions are chunk-relative, so the count
                    ' matches file blocks only while every chunk length is a multiple of 256. The
                    ' first chunk starts at 79 and so never hits position 0.
                    If Position Mod DEBlocSize = 0 Then
                        BlockCounter = BlockCounter + 1
                        PositionInBlock = -1
                    End If
                    PositionInBlock = PositionInBlock + 1
                    ' A booking starts at "+" or "-" only when no record is open and the nearest
                    ' non-blank character before it is "y" or the buffer start.
                    If BewegungssatzAnfangGefunden = False And BewegungssatzEndeGefunden = False And BewegungssatzEingelesen = False Then
                        If (Zeichen = "+" Or Zeichen = "-") And IsSatzAnfang(puffer, Position) Then
                            BewegungssatzAnfangGefunden = True
                            BewegungssatzEndeGefunden = False
                            BewegungssatzBuffer = ""
                            DEBuRow = Nothing
                            BewegungssatzEingelesen = True
                        End If
                    End If

                    If BewegungssatzAnfangGefunden = True Then
                        ' Tested on every character of an open booking, including its end, so a
                        ' text opener after the record's "y" cannot occur because the record is
                        ' already closed.
                        If Zeichen = System.Convert.ToChar(DEFibuBuchungsText) Or Zeichen = System.Convert.ToChar(DEFibuEUID) Then
                            BewegungssatzWiederhergestellt = True
                        End If
                    End If

                    ' A client total starts at "x" (positive) or "w" (negative) under the same
                    ' rules as a booking.
                    If MandantenSummeAnfangGefunden = False And MandantenSummeEndeGefunden = False And BewegungssatzEingelesen = False Then
                        If (Zeichen = "x" Or Zeichen = "w") And IsSatzAnfang(puffer, Position) Then
                            MandantenSummeAnfangGefunden = True
                            MandantenSummeEndeGefunden = False
                            MandantenSummeBuffer = ""
                            DEBuRow = Nothing
                            BewegungssatzEingelesen = True
                        End If
                    End If

                    ' Here IsSatzAnfang is part of the outer condition, so the backward scan runs
                    ' for every character while no record is open, not only for "v".
                    If PersonenKontenFolgeblattAnfangGefunden = False And PersonenKontenFolgeblattEndeGefunden = False And BewegungssatzEingelesen = False And IsSatzAnfang(puffer, Position) Then
                        If Zeichen = "v" Then
                            PersonenKontenFolgeblattAnfangGefunden = True
                            PersonenKontenFolgeblattEndeGefunden = False
                            PersonenKontenFolgeblattBuffer = ""
                            BewegungssatzEingelesen = True
                            DEBuRow = Nothing
                        End If
                    End If

                    ' Checked after the opener test on the same character, so the opener and the
                    ' closing DEFibuFeldEnde are always different characters.
                    If BewegungssatzWiederhergestellt = True Then
                        If Zeichen = System.Convert.ToChar(DEFibuFeldEnde) Then
                            BewegungssatzWiederhergestellt = False
                        End If
                    End If

                    ' Filler never reaches any buffer, so a record broken by padding at a block
                    ' edge is stored as one continuous string.
                    If Zeichen <> System.Convert.ToChar(DatevFuellZeichen) Then
                        If BewegungssatzAnfangGefunden = True And BewegungssatzEndeGefunden = False Then
                            BewegungssatzBuffer = BewegungssatzBuffer + Zeichen
                            ' While a text field is open the "y" or "z" is kept as text and the
                            ' booking stays open.
                            If BewegungssatzWiederhergestellt = False Then
                                If Zeichen = "y" Or Zeichen = "z" Then
                                    BewegungssatzEndeGefunden = True
                                    BewegungssatzEingelesen = False
                                End If
                            End If
                        End If
                        ' Client totals and page changes have no text-field handling: their first
                        ' "y" or "z" ends them.
                        If MandantenSummeAnfangGefunden = True And MandantenSummeEndeGefunden = False Then
                            MandantenSummeBuffer = MandantenSummeBuffer + Zeichen
                            If Zeichen = "y" Or Zeichen = "z" Then
                                MandantenSummeEndeGefunden = True
                                BewegungssatzEingelesen = False
                            End If
                        End If
                        If PersonenKontenFolgeblattAnfangGefunden = True And PersonenKontenFolgeblattEndeGefunden = False Then
                            PersonenKontenFolgeblattBuffer = PersonenKontenFolgeblattBuffer + Zeichen
                            If Zeichen = "y" Or Zeichen = "z" Then
                                PersonenKontenFolgeblattEndeGefunden = True
                                BewegungssatzEingelesen = False
                            End If
                        End If
                    End If

                    ' The record-closing "z" also counts, because the end handling above has
                    ' already cleared BewegungssatzEingelesen on that same character; the last "z"
                    ' seen wins.
                    If BewegungssatzEingelesen = False And BewegungssatzWiederhergestellt = False Then
                        If Zeichen = "z" Then
                            LastBlocPosition = PositionInBlock
                        End If
                    End If

                    ' A finished booking becomes a row even if parsing failed; in that case the
                    ' row keeps whatever fields were set, the result becomes TypeMissMatch and
                    ' reading stops after this chunk.
                    If BewegungssatzAnfangGefunden = True And BewegungssatzEndeGefunden = True Then
                        DEBuRow = DETable.NewDEBuchungsdatenRow

                        If GetDEBuchungsdatenRowFromBewegungssatz(BewegungssatzBuffer, DEBuRow) = False Then
                            NextReadingOk = False
                            ReadDEBuchungen = ReadReturnValue.TypeMissMatch
                        End If

                        With DEBuRow
                            .DEHeaderID = DEHeaderID
                            ' BlockNr is the block counter at the record's last character, so a
                            ' record crossing a block boundary is tagged with the later block.
                            .BlockNr = BlockCounter.ToString
                        End With
                        DETable.Rows.Add(DEBuRow)
                        ' Rows are accepted one by one, and the table again after each chunk, so
                        ' nothing read here stays marked as added.
                        DEBuRow.AcceptChanges()
                        BewegungssatzBuffer = ""
                        BewegungssatzEndeGefunden = False
                        BewegungssatzAnfangGefunden = False
                    End If

                    If MandantenSummeAnfangGefunden = True And MandantenSummeEndeGefunden = True Then

                        DEBuRow = DETable.NewDEBuchungsdatenRow
                        ' The total's text, sign included, is formatted into MandantenEndSumme; no
                        ' check of its result happens here.
                        GetDEBuchungsdatenRowFromMandantenSummenSatz(MandantenSummeBuffer, DEBuRow)
                        With DEBuRow
                            .DEHeaderID = DEHeaderID
                            .BlockNr = BlockCounter.ToString
                        End With
                        DETable.Rows.Add(DEBuRow)
                        DEBuRow.AcceptChanges()
                        MandantenSummeBuffer = ""
                        MandantenSummeAnfangGefunden = False
                        MandantenSummeEndeGefunden = False
                    End If

                    If PersonenKontenFolgeblattAnfangGefunden = True And PersonenKontenFolgeblattEndeGefunden = True Then
                        DEBuRow = DETable.NewDEBuchungsdatenRow
                        ' Example: a record "v012y" gives FolgeblattNr "012", which converts to
                        ' page 12 below.
                        GetDEBuchungsdatenRowFromPNSeitenWechselSatz(PersonenKontenFolgeblattBuffer, DEBuRow)
                        With DEBuRow
                            .DEHeaderID = DEHeaderID
                            .BlockNr = BlockCounter.ToString
                        End With
                        DETable.Rows.Add(DEBuRow)
                        DEBuRow.AcceptChanges()
                        Try
                            ' A page number that is not an Int32 makes the result TypeMissMatch
                            ' and stops reading after this chunk; the row itself has already been
                            ' added.
                            PrimanotaSeitenNR = System.Convert.ToInt32(DEBuRow.FolgeblattNr)
                        Catch ex As Exception
                            ReadDEBuchungen = ReadReturnValue.TypeMissMatch
                            NextReadingOk = False
                        End Try
                        PersonenKontenFolgeblattAnfangGefunden = False
                        PersonenKontenFolgeblattEndeGefunden = False
                        PersonenKontenFolgeblattBuffer = ""
                    End If
                Next

                ' Once MaxBlocCount chunks have been read, every further read uses
                ' LastBlockSize as its length instead of BlockSize. The three values come
                ' from GetDatevFileMaximumBlockSize.
                BlocCount = BlocCount + 1
                If BlocCount = MaxBlocCount Then
                    BlockSize = LastBlockSize
                End If
                ' Marks every row added during this chunk as unchanged before the next chunk is
                ' read.
                DETable.AcceptChanges()
            End While

            ' Normal close; the Catch below closes the reader on the failure path.
            sr.Close()


        Catch ex As Exception
            ' The file is closed on a failure too.
            If sr IsNot Nothing Then sr.Close()
            Dim mes As String = ""
            If ex.InnerException IsNot Nothing Then
                mes = ex.InnerException.Message
            End If
            ' The log names the number of chunks completed and the chunk-relative position of the
            ' failing character.
            _log.AddLogEntry(LogTypes.Failure, "ReadDEBuchungen Filename= " + Path.GetFileName(FileName) + ", BlocCounter= " + BlocCount.ToString + ", Buffer-Position=" + Position.ToString + " " _
                                          + ex.Message + " " + mes)

            ReadDEBuchungen = ReadReturnValue.ReadError
        End Try
        ' Set after the Try, so even after an exception the caller receives the counters reached,
        ' though ReadDEFile stores them only on ReadOK.
        LastBlocNo = BlockCounter
        LastPNPage = PrimanotaSeitenNR
    End Function

#Region "Bewegungssatz"
    ''' <summary>
    ''' Splits one booking string into fields. The sign plus digits up to "a" are the amount; after
    ''' that each label letter opens the field that follows it and the field runs until the next
    ''' label allowed later in the order: a GegenKonto, b Belegfeld1, c Belegfeld2, d Datum, e
    ''' Konto, f Kost1, g Kost2, h Skonto, DEFibuBuchungsText Buchungstext, DEFibuEUID EUID, j
    ''' EUSteuerSatz, o WaehrungsKennung. Labels may be skipped but not reordered. Returns False
    ''' only when the amount or Skonto is not a number.
    ''' </summary>
    Private Function GetDEBuchungsdatenRowFromBewegungssatz(ByVal Satz As String, ByRef DEBuRow As DEBuchungsdatenRow) As Boolean
        Dim Position As Integer
        Dim Text As String
        Dim Zeichen As String

        GetDEBuchungsdatenRowFromBewegungssatz = True
        Dim LastPosition As Integer = 0

        ' SatzTyp is set before any parsing, so even a row from a failed parse is typed as a
        ' booking.
        DEBuRow.SatzTyp = EDDEBuchungsDatenSatzTypen.Buchungssatz
        ' The caller only passes strings opened by "+" or "-", so Satz is never empty here.
        Zeichen = Satz.Substring(0, 1)
        If Zeichen = "+" Or Zeichen = "-" Then
            Text = ""
            ' The loop starts at 0, so the sign itself is part of the amount text.
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "a" Then
                    Dim Umsatz As Decimal
                    LastPosition = Position
                    ' Example: "+12345a" parses "+12345" and stores 123.45; "-500a" stores -5. On
                    ' a failed parse TryParse leaves Umsatz at 0, which is still written to the
                    ' row.
                    If Decimal.TryParse(Text.Trim, Umsatz) = True Then
                        Umsatz = Umsatz / 100
                    Else
                        GetDEBuchungsdatenRowFromBewegungssatz = False
                        _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.Resources.errFieldValueInvalid, "Umsatz", Text.Trim))
                    End If
                    DEBuRow.Umsatz = Umsatz
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If
        ' Zeichen still holds the label that stopped the previous loop; this chaining is what lets
        ' each block start only if its own label came next.
        If Zeichen = "a" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                ' GegenKonto ends at any later label; "y" is not among the stops here, so when no
                ' label follows the loop runs to the end and the field stays unset.
                If Zeichen = "b" _
                    Or Zeichen = "c" _
                    Or Zeichen = "d" _
                    Or Zeichen = "e" _
                    Or Zeichen = "f" _
                    Or Zeichen = "g" _
                    Or Zeichen = "h" _
                    Or Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) Or Zeichen = "j" Or Zeichen = "o" Then
                    LastPosition = Position
                    DEBuRow.GegenKonto = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' Belegfeld1 follows "b" and ends at any later label.
        If Zeichen = "b" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "c" _
                    Or Zeichen = "d" _
                    Or Zeichen = "e" _
                    Or Zeichen = "f" _
                    Or Zeichen = "g" _
                    Or Zeichen = "h" _
                    Or Zeichen = "h" _
                    Or Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) _
                    Or Zeichen = "j" _
                    Or Zeichen = "o" Then
                    LastPosition = Position
                    DEBuRow.Belegfeld1 = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' Belegfeld2 follows "c" and ends at any later label.
        If Zeichen = "c" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "d" _
                    Or Zeichen = "e" _
                    Or Zeichen = "f" _
                    Or Zeichen = "g" _
                    Or Zeichen = "h" _
                    Or Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) _
                    Or Zeichen = "j" _
                    Or Zeichen = "o" Then
                    LastPosition = Position
                    DEBuRow.Belegfeld2 = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' The date follows "d" and ends at any later label.
        If Zeichen = "d" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "e" _
                    Or Zeichen = "f" _
                    Or Zeichen = "g" _
                    Or Zeichen = "h" _
                    Or Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) _
                    Or Zeichen = "j" _
                    Or Zeichen = "o" Then
                    LastPosition = Position
                    Text = Text.Trim
                    ' Short dates are zero-padded to four characters, e.g. "512" becomes "0512";
                    ' longer text is kept as it is.
                    Text = Text.PadLeft(4, "0"c)
                    DEBuRow.Datum = Text
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' From the account field onward "y" also ends a field, so a record may stop after any of
        ' the remaining fields.
        If Zeichen = "e" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "f" _
                    Or Zeichen = "g" _
                    Or Zeichen = "h" _
                    Or Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) _
                    Or Zeichen = "j" _
                    Or Zeichen = "o" _
                    Or Zeichen = "y" Then
                    LastPosition = Position
                    DEBuRow.Konto = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' Kost1 follows "f" and ends at any later label or "y".
        If Zeichen = "f" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "g" _
                    Or Zeichen = "h" _
                    Or Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) _
                    Or Zeichen = "j" _
                    Or Zeichen = "o" Or Zeichen = "y" Then
                    LastPosition = Position
                    DEBuRow.Kost1 = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' Kost2 follows "g" and ends at any later label or "y".
        If Zeichen = "g" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "h" _
                    Or Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) _
                    Or Zeichen = "j" _
                    Or Zeichen = "o" Or Zeichen = "y" Then
                    LastPosition = Position
                    DEBuRow.Kost2 = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' Skonto follows "h" and ends at a text field, "j", "o" or "y".
        If Zeichen = "h" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = System.Convert.ToChar(DEFibuBuchungsText) _
                    Or Zeichen = System.Convert.ToChar(DEFibuEUID) _
                    Or Zeichen = "j" _
                    Or Zeichen = "o" Or Zeichen = "y" Then
                    LastPosition = Position
                    Dim Skonto As Decimal

                    ' Same scaling as the amount: "250" becomes 2.5; unparseable text logs a
                    ' failure, writes 0 and makes the result False.
                    If Decimal.TryParse(Text.Trim, Skonto) = True Then
                        Skonto = Skonto / 100
                    Else
                        GetDEBuchungsdatenRowFromBewegungssatz = False
                        _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.Resources.errFieldValueInvalid, "Skonto", Text.Trim))
                    End If
                    DEBuRow.Skonto = Skonto
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' Text fields run until DEFibuFeldEnde; since the record collector in ReadDEBuchungen
        ' ignores "y" and "z" there, these letters can appear inside the text.
        If Zeichen = System.Convert.ToChar(DEFibuBuchungsText) Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = System.Convert.ToChar(DEFibuFeldEnde) Then
                    LastPosition = Position
                    DEBuRow.Buchungstext = ReplaceDatevAsciiMutation(Text.Trim)
                    LastPosition = LastPosition + 1
                    ' Zeichen becomes the character after the field end so the next blocks can
                    ' test it; if the field end is the last character, Substring throws and the
                    ' caller's Catch gives ReadError.
                    Zeichen = Satz.Substring(LastPosition, 1)
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If

        ' The EUID field uses the same delimiters as Buchungstext and is read only after it in
        ' this fixed order.
        If Zeichen = System.Convert.ToChar(DEFibuEUID) Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = System.Convert.ToChar(DEFibuFeldEnde) Then
                    LastPosition = Position
                    DEBuRow.EUID = ReplaceDatevAsciiMutation(Text.Trim)
                    LastPosition = LastPosition + 1
                    Zeichen = Satz.Substring(LastPosition, 1)
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next

        End If
        ' The tax rate follows "j" and ends at "o" or "y".
        If Zeichen = "j" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "o" Or Zeichen = "y" Then
                    LastPosition = Position
                    Try
                        ' Numeric text is scaled and formatted with the current culture, e.g.
                        ' "1900" becomes "19.00" under an English culture; anything else is kept
                        ' as raw text because the exception is ignored.
                        Text = Format((System.Convert.ToDouble(Text) / 100), "##0.00")
                    Catch ex As Exception
                    End Try
                    DEBuRow.EUSteuerSatz = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

        ' The currency code follows "o" and is the last field; it must end at "y".
        If Zeichen = "o" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "y" Then
                    LastPosition = Position
                    DEBuRow.WaehrungsKennung = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Turns a client total into a signed amount string: "w" makes it negative, any other first
    ''' character positive, and the first and last characters (the start letter and the closing "y"
    ''' or "z") are dropped. Example: "w12345y" becomes "-12345" and then "-123.45"; "x123456789z"
    ''' becomes "1,234,567.89" under an English culture.
    ''' </summary>
    Private Sub GetDEBuchungsdatenRowFromMandantenSummenSatz(ByVal MandantenSummeSatz As String, ByRef DEBuRow As DEBuchungsdatenRow)
        Dim Text As String = ""
        If MandantenSummeSatz.Substring(0, 1) = "w" Then
            Text = "-" + MandantenSummeSatz.Substring(1, MandantenSummeSatz.Length - 2)
        Else
            Text = "+" + MandantenSummeSatz.Substring(1, MandantenSummeSatz.Length - 2)
        End If

        Try
            ' If the digits do not convert, the signed raw text is stored instead.
            Text = Format(System.Convert.ToDouble(Text) / 100, "###,###,###,##0.00")
        Catch ex As Exception
        End Try
        DEBuRow.SatzTyp = EDDEBuchungsDatenSatzTypen.MandantenSumme
        DEBuRow.MandantenEndSumme = Text
    End Sub

    ''' <summary>
    ''' Stores the three characters after "v" as FolgeblattNr; the caller converts them to the
    ''' current page number.
    ''' </summary>
    Private Sub GetDEBuchungsdatenRowFromPNSeitenWechselSatz(ByVal PNSeitenSatz As String, ByRef DEBuRow As DEBuchungsdatenRow)

        DEBuRow.SatzTyp = EDDEBuchungsDatenSatzTypen.PNSeitenWechsel
        ' The record needs at least four characters, which holds whenever a page number of three
        ' digits sits before the closing marker.
        DEBuRow.FolgeblattNr = PNSeitenSatz.Substring(1, 3)
    End Sub

#End Region


#End Region


#Region "Kontenstammdaten readOBE"
    ''' <summary>
    ''' Reads account master records from a short-header file: each "t" at a record start opens a
    ''' record, and the first "y" or "z" outside a name field closes it. Every closed record becomes
    ''' one DEKontenStammDaten row linked to HeaderID. NextReadingOk is never cleared here, so
    ''' reading always runs to the end of the stream unless an exception ends it with ReadError.
    ''' LastBlocNo is the final block counter and LastBlocPosition the in-block offset of the last
    ''' "z" seen outside any record.
    ''' </summary>
    Private Function ReadDEKontenstamm(ByVal FileName As String, ByVal HeaderID As Integer, ByRef LastBlocNo As Integer, ByRef LastBlocPosition As Integer, ByVal DETable As DEKontenStammDatenDataTable) As ReadReturnValue
        Dim BlockSize As Integer = 0
        Dim MaxBlocCount As Integer = 0
        Dim LastBlockSize As Integer = 0
        Dim BlocCount As Integer = 0
        Dim BlockCounter As Integer = 1
        Dim PositionInBlock As Integer = 0
        Dim DataReadStarted As Boolean = False
        Dim KontenStammSatzCounter As Integer = 0
        Dim KontenStammsBuffer As String = ""
        Dim StartOfKontenStammSatzReached As Boolean = False
        Dim EndOfKontenStammSatzReached As Boolean = False
        Dim NeueZeile As Boolean = False
        Dim Zeichen As String = ""
        Dim StartPosition As Integer = 0
        Dim Position As Integer = 0
        Dim NextReadingOk As Boolean = True
        Dim sr As System.IO.StreamReader = Nothing
        ' Index 65 follows the short header's marker at 64, so the first chunk starts right after
        ' the header.
        Const StartPositionFirstBlock As Integer = 65

        ReadDEKontenstamm = ReadReturnValue.ReadOK

        Try
            LastBlocNo = 0
            LastBlocPosition = 0

            Dim fl As New FileInfo(FileName)
            Dim length As Integer
            length = CInt(fl.Length)

            GetDatevFileMaximumBlockSize(FileName, maxBlockReadLen, BlockSize, MaxBlocCount, LastBlockSize)

            sr = New System.IO.StreamReader(FileName, myEncoding)

            ' Loop ends at end of stream; the flag test is kept for the same shape as the other
            ' readers.
            While sr.EndOfStream = False And NextReadingOk
                Dim puffer(BlockSize) As Char

                sr.Read(puffer, 0, BlockSize)
                ' Only the first chunk skips the header; later chunks are scanned from index 0.
                If DataReadStarted = False Then
                    StartPosition = StartPositionFirstBlock
                    DataReadStarted = True
                Else
                    StartPosition = 0
                End If
                For Position = StartPosition To BlockSize - 1
                    Zeichen = puffer(Position)
                    If Position Mod DEBlocSize = 0 Then
                        BlockCounter = BlockCounter + 1
                        PositionInBlock = -1
                    End If
                    PositionInBlock = PositionInBlock + 1
                    ' The record start must be a "t" whose nearest non-blank predecessor in the
                    ' buffer is "y" or the buffer start.
                    If StartOfKontenStammSatzReached = False And EndOfKontenStammSatzReached = False And IsSatzAnfang(puffer, Position) Then
                        If Zeichen = "t" Then
                            StartOfKontenStammSatzReached = True
                            KontenStammsBuffer = ""
                        End If
                    End If

                    If StartOfKontenStammSatzReached = True And EndOfKontenStammSatzReached = False Then
                        ' NeueZeile marks the span from DEStammTextStart to DEStammFeldEnde, where
                        ' an account name may contain "y" or "z" without closing the record.
                        If Zeichen = System.Convert.ToChar(DEStammTextStart) Then
                            NeueZeile = True
                        End If

                        If Zeichen = System.Convert.ToChar(DEStammFeldEnde) And NeueZeile = True Then
                            NeueZeile = False
                        End If
                    End If

                    ' Filler is dropped, so a record split by padding is joined into one string.
                    If Zeichen <> System.Convert.ToChar(DatevFuellZeichen) Then
                        If StartOfKontenStammSatzReached = True And EndOfKontenStammSatzReached = False Then
                            KontenStammsBuffer = KontenStammsBuffer + Zeichen
                            If NeueZeile = False Then
                                If Zeichen = "y" Or Zeichen = "z" Then
                                    EndOfKontenStammSatzReached = True
                                End If
                            End If
                        End If
                    End If


                    ' The "z" that closes a record is not counted, because the start flag is still
                    ' set on that character; only a "z" between records updates LastBlocPosition.
                    If StartOfKontenStammSatzReached = False And EndOfKontenStammSatzReached = False And NeueZeile = False Then
                        If Zeichen = "z" Then
                            LastBlocPosition = PositionInBlock
                        End If
                    End If

                    If StartOfKontenStammSatzReached = True And EndOfKontenStammSatzReached = True Then
                        Dim DERow As DEKontenStammDatenRow
                        DERow = DETable.NewDEKontenStammDatenRow

                        ' The parser sets only the fields whose labels it finds; nothing checks
                        ' its outcome here.
                        GetDEKontenstammRowFromKontenStammSatz(KontenStammsBuffer, DERow)
                        DERow.DEHeaderID = HeaderID
                        DETable.Rows.Add(DERow)
                        ' Each row is accepted as soon as it is added, so the table never holds
                        ' pending changes from this reader.
                        DETable.AcceptChanges()
                        KontenStammSatzCounter = KontenStammSatzCounter + 1
                        StartOfKontenStammSatzReached = False
                        EndOfKontenStammSatzReached = False
                        KontenStammsBuffer = ""
                    End If
                Next

                BlocCount = BlocCount + 1
                If BlocCount = MaxBlocCount Then
                    BlockSize = LastBlockSize
                End If
            End While

            sr.Close()


        Catch ex As Exception
            ' The file is closed on a failure too.
            If sr IsNot Nothing Then sr.Close()
            Dim mes As String = ""
            If ex.InnerException IsNot Nothing Then
                mes = ex.InnerException.Message
            End If
            _log.AddLogEntry(LogTypes.Failure, "ReadDEKontenstamm Filename= " + Path.GetFileName(FileName) + ", BlocCounter= " + BlocCount.ToString + ", Buffer-Position=" + Position.ToString + " " + ex.Message + " " + mes)

            ReadDEKontenstamm = ReadReturnValue.ReadError
        End Try

        ' Set after the Try, so the counter reached is returned even after an exception.
        LastBlocNo = BlockCounter

    End Function

    ''' <summary>
    ''' Layout: "t", then the account number up to 30, "u" or "y". Then the name between 30 and 28
    ''' (a "y" in it is text). Then, after "u", VerdichtungKorrektur up to "y". Fields whose label is missing
    ''' stay unset.
    ''' </summary>
    Private Sub GetDEKontenstammRowFromKontenStammSatz(ByVal Satz As String, ByRef DERow As DEKontenStammDatenRow)

        Dim Text As String
        Dim Position As Integer
        Dim Zeichen As String
        Dim LastPosition As Integer = 0

        Text = ""
        ' The caller only passes strings that begin with "t", so this first branch always runs.
        ' Example: "t1200u1y" gives KontoNr "1200", no name, and VerdichtungKorrektur "1".
        Zeichen = Satz.Substring(0, 1)
        If Zeichen = "t" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = System.Convert.ToChar(DEStammTextStart) _
                        Or Zeichen = "u" _
                        Or Zeichen = "y" Then
                    LastPosition = Position
                    DERow.KontoNr = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

        ' The account name is optional; Zeichen still holds the label that ended the account
        ' number.
        If Zeichen = System.Convert.ToChar(DEStammTextStart) Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = System.Convert.ToChar(DEStammFeldEnde) Then
                    LastPosition = Position
                    DERow.KontoBezeichnung = ReplaceDatevAsciiMutation(Text.Trim)
                    LastPosition = LastPosition + 1
                    ' Moves Zeichen to the character after DEStammFeldEnde so the "u" test below
                    ' sees it; a field end as last character makes Substring throw into the
                    ' caller's Catch.
                    Zeichen = Satz.Substring(LastPosition, 1)
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

        If Zeichen = "u" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To Satz.Length - 1
                Zeichen = Satz.Substring(Position, 1)
                If Zeichen = "y" Then
                    LastPosition = Position
                    DERow.VerdichtungKorrektur = Text.Trim
                    ' Leaves as soon as the correction field is closed; the rest of the string is
                    ' ignored.
                    Exit Sub
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

    End Sub

#End Region

#Region "Personenstammdaten readOBE"
    ''' <summary>
    ''' Reads person master data as code/value records: each "t" outside a record opens one, and a
    ''' record whose code equals DEStammKz101 starts a new person row, which the following records
    ''' fill column by column. A row is added to DETable when the next DEStammKz101 record arrives
    ''' or when a "y" or "z" between records ends the data. Reading stops early on a DEStammKz101
    ''' value other than 1 or 2, or on a code outside 101 to 999 with no matching column. Without
    ''' any DEStammKz101 record the result is TypeMissMatch.
    ''' </summary>
    Private Function ReadDEPersonenstamm(ByVal FileName As String, ByVal HeaderID As Integer, ByRef LastBlocNo As Integer, ByRef LastBlocPosition As Integer, ByVal DETable As DEPersonenstammdatenDataTable) As ReadReturnValue
        Dim BlockSize As Integer = 0
        Dim MaxBlocCount As Integer = 0
        Dim LastBlockSize As Integer = 0
        Dim BlocCount As Integer = 0
        Dim BlockCounter As Integer = 1
        Dim PositionInBlock As Integer = 0
        Dim DataReadStarted As Boolean = False
        Dim PersonenStammSatzCounter As Integer = 0
        Dim PersonenStammsBuffer As String = ""
        ' The person row currently being filled; it stays Nothing until the first DEStammKz101
        ' record, so records before that are skipped.
        Dim DEPersonenRow As DEPersonenstammdatenRow = Nothing
        Dim StartOfPersonenStammSatzReached As Boolean = False
        Dim EndOfPersonenStammSatzReached As Boolean = False
        Dim NeueZeile As Boolean = False
        Dim Zeichen As String = ""
        Dim StartPosition As Integer = 0
        Dim Position As Integer = 0
        Dim NextReadingOk As Boolean = True
        Dim sr As System.IO.StreamReader = Nothing
        ' True once any DEStammKz101 record was read; checked after the loop.
        Dim HeaderSatzeingelesen As Boolean = False
        ' Set by an end marker between records; when a row is pending this adds it and stops
        ' reading.
        Dim ReadingEnd As Boolean = False
        Const StartPositionFirstBlock As Integer = 65

        ReadDEPersonenstamm = ReadReturnValue.ReadOK

        Try
            LastBlocNo = 0
            LastBlocPosition = 0

            Dim fl As New FileInfo(FileName)
            Dim length As Integer

            length = CInt(fl.Length)

            GetDatevFileMaximumBlockSize(FileName, maxBlockReadLen, BlockSize, MaxBlocCount, LastBlockSize)

            sr = New System.IO.StreamReader(FileName, myEncoding)
            While sr.EndOfStream = False And NextReadingOk
                Dim puffer(BlockSize) As Char

                sr.Read(puffer, 0, BlockSize)
                If DataReadStarted = False Then
                    StartPosition = StartPositionFirstBlock
                    DataReadStarted = True
                Else
                    StartPosition = 0
                End If
                For Position = StartPosition To BlockSize - 1
                    Zeichen = puffer(Position)
                    If Position Mod DEBlocSize = 0 Then
                        BlockCounter = BlockCounter + 1
                        PositionInBlock = -1
                    End If
                    PositionInBlock = PositionInBlock + 1
                    ' Unlike the account reader, any "t" outside a record opens one here;
                    ' IsSatzAnfang is not consulted.
                    If StartOfPersonenStammSatzReached = False And EndOfPersonenStammSatzReached = False Then
                        If Zeichen = "t" Then
                            StartOfPersonenStammSatzReached = True
                        End If
                    End If

                    ' Same text-span rule as the account reader: inside it a "y" or "z" does not
                    ' close the record.
                    If StartOfPersonenStammSatzReached = True And EndOfPersonenStammSatzReached = False Then
                        If Zeichen = System.Convert.ToChar(DEStammTextStart) Then
                            NeueZeile = True
                        End If

                        If Zeichen = System.Convert.ToChar(DEStammFeldEnde) And NeueZeile = True Then
                            NeueZeile = False
                        End If

                    End If

                    ' Filler is dropped before the record is buffered.
                    If Zeichen <> System.Convert.ToChar(DatevFuellZeichen) Then
                        If StartOfPersonenStammSatzReached = True And EndOfPersonenStammSatzReached = False Then
                            PersonenStammsBuffer = PersonenStammsBuffer + Zeichen
                            If NeueZeile = False Then
                                If Zeichen = "y" Or Zeichen = "z" Then
                                    EndOfPersonenStammSatzReached = True
                                End If
                            End If
                        End If
                    End If


                    ' Only characters read while no record is open can mark the end of the data;
                    ' the record-closing "y" or "z" is excluded because the start flag is still
                    ' set on it.
                    If StartOfPersonenStammSatzReached = False And EndOfPersonenStammSatzReached = False Then
                        If NeueZeile = False Then
                            If Zeichen = "y" Or Zeichen = "z" Or Position = length - 1 Then
                                ReadingEnd = True
                            End If
                            If Zeichen = "z" Then
                                LastBlocPosition = PositionInBlock
                            End If
                        End If
                    End If

                    ' A finished record is split into code, value and optional correction before
                    ' it is applied to the current person row.
                    If StartOfPersonenStammSatzReached = True And EndOfPersonenStammSatzReached = True Then
                        Dim Kennziffer As String = ""
                        Dim KennzifferWert As String = ""
                        Dim VerdichtungKorrektur As String = ""


                        GetDEPersonenstammRowFromPersonenStammSatz(PersonenStammsBuffer, Kennziffer, KennzifferWert, VerdichtungKorrektur)
                        ' A new DEStammKz101 record first adds the previous person row, so each
                        ' row is complete before it enters the table.
                        If Kennziffer = DEStammKz101 Then
                            HeaderSatzeingelesen = True
                            If DEPersonenRow IsNot Nothing Then
                                DETable.Rows.Add(DEPersonenRow)
                            End If
                            DEPersonenRow = DETable.NewDEPersonenstammdatenRow
                            DEPersonenRow.DEHeaderID = HeaderID
                            PersonenStammSatzCounter = PersonenStammSatzCounter + 1
                        End If
                        If DEPersonenRow IsNot Nothing Then
                            Try
                                ' The value of the DEStammKz101 record must convert to 1 or 2;
                                ' anything else, including non-numeric text, stops reading at once
                                ' while the result code is left as it is.
                                If Kennziffer = DEStammKz101 Then
                                    Try
                                        Dim PersonenStammArt As Integer
                                        PersonenStammArt = System.Convert.ToInt32(KennzifferWert)
                                        If PersonenStammArt <> 1 And PersonenStammArt <> 2 Then
                                            NextReadingOk = False
                                            Exit For
                                        End If
                                    Catch ex As Exception
                                        NextReadingOk = False
                                        Exit For
                                    End Try
                                End If
                                ' The code is used as the column name, e.g. a record with code
                                ' "102" fills column "102"; a missing column throws and is handled
                                ' below.
                                DEPersonenRow.Item(Kennziffer) = KennzifferWert
                                If VerdichtungKorrektur.Length > 0 Then
                                    ' The correction goes into a companion column named after the
                                    ' code, e.g. "102VerdichtungKorrektur".
                                    DEPersonenRow.Item(Kennziffer + "VerdichtungKorrektur") = VerdichtungKorrektur
                                End If
                            Catch ex As Exception
                                ' An unknown code from 101 to 999 gets a new nullable string
                                ' column at run time, e.g. code "205" adds column "205"; codes
                                ' such as 100 or 1000 give TypeMissMatch and stop reading. A
                                ' non-numeric code makes ToInt32 throw inside this handler, which
                                ' reaches the outer Catch and gives ReadError.
                                If System.Convert.ToInt32(Kennziffer) > 100 And System.Convert.ToInt32(Kennziffer) < 1000 Then
                                    Dim dc As DataColumn
                                    ' Columns added here belong to DETable and stay there for all
                                    ' later rows and files read into the same table.
                                    dc = DETable.Columns.Add(Kennziffer, GetType(System.String))
                                    dc.AllowDBNull = True
                                    DEPersonenRow.Item(Kennziffer) = KennzifferWert
                                    If VerdichtungKorrektur.Length > 0 Then
                                        dc = DETable.Columns.Add(Kennziffer + "VerdichtungKorrektur", GetType(System.String))
                                        dc.AllowDBNull = True
                                        DEPersonenRow.Item(Kennziffer + "VerdichtungKorrektur") = VerdichtungKorrektur
                                    End If
                                Else
                                    ' Stops the chunk loop at once and ends the While through
                                    ' NextReadingOk.
                                    ReadDEPersonenstamm = ReadReturnValue.TypeMissMatch
                                    NextReadingOk = False
                                    Exit For
                                End If

                            End Try
                        End If
                        StartOfPersonenStammSatzReached = False
                        EndOfPersonenStammSatzReached = False
                        PersonenStammsBuffer = ""
                        ReadingEnd = False
                    End If
                    ' Only a pending person row ends the reading; before the first DEStammKz101
                    ' record an end marker is ignored and the flag is cleared by the next record.
                    If ReadingEnd = True Then
                        If DEPersonenRow IsNot Nothing Then
                            DETable.Rows.Add(DEPersonenRow)
                            NextReadingOk = False
                            Exit For
                        End If
                    End If
                Next
                BlocCount = BlocCount + 1
                If BlocCount = MaxBlocCount Then
                    BlockSize = LastBlockSize
                End If
            End While

            sr.Close()
            ' A file without any DEStammKz101 record is treated as the wrong type even if other
            ' records were read.
            If HeaderSatzeingelesen = False Then
                ReadDEPersonenstamm = ReadReturnValue.TypeMissMatch
            End If
            ' Set inside the Try, so after an exception both outputs stay 0.
            LastBlocNo = BlockCounter
            ' This overwrites any "z" offset taken earlier with the in-block position where the
            ' scan stopped, e.g. 40 when the end marker sat at offset 40 of the last block.
            LastBlocPosition = PositionInBlock

        Catch ex As Exception
            ' The file is closed on a failure too.
            If sr IsNot Nothing Then sr.Close()
            Dim mes As String = ""
            If ex.InnerException IsNot Nothing Then
                mes = ex.InnerException.Message
            End If
            _log.AddLogEntry(LogTypes.Failure, "ReadDEPersonenStamm Filename= " + Path.GetFileName(FileName) + ", BlocCounter= " + BlocCount.ToString + ", Buffer-Position=" + Position.ToString + " " + ex.Message + " " + mes)

            ReadDEPersonenstamm = ReadReturnValue.ReadError
        End Try
    End Function


    ''' <summary>
    ''' Same layout as the account record: "t", then the code up to 30, "u" or "y". Then the value
    ''' between 30 and 28 (a "y" in it is text). Then, after "u", VerdichtungKorrektur up to "y". All three
    ''' outputs start empty, so missing parts come back as "".
    ''' </summary>
    Private Sub GetDEPersonenstammRowFromPersonenStammSatz(ByVal satz As String, ByRef Kennziffer As String, ByRef KennzifferWert As String, ByRef VerdichtungKorrektur As String)

        Dim Text As String
        Dim Position As Integer
        Dim Zeichen As String
        Dim LastPosition As Integer = 0
        ' Outputs are cleared first so a record without a value or correction returns "" for them,
        ' which the caller tests by length.
        Kennziffer = ""
        KennzifferWert = ""
        VerdichtungKorrektur = ""

        Text = ""
        ' The caller only passes strings that begin with "t". Example: "t102u5y" gives code "102",
        ' value "", correction "5".
        Zeichen = satz.Substring(0, 1)
        If Zeichen = "t" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To satz.Length - 1
                Zeichen = satz.Substring(Position, 1)
                If Zeichen = System.Convert.ToChar(DEStammTextStart) _
                        Or Zeichen = "u" _
                        Or Zeichen = "y" Then
                    LastPosition = Position
                    Kennziffer = Text.Trim
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

        ' The value is optional; Zeichen still holds the label that ended the code.
        If Zeichen = System.Convert.ToChar(DEStammTextStart) Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To satz.Length - 1
                Zeichen = satz.Substring(Position, 1)
                If Zeichen = System.Convert.ToChar(DEStammFeldEnde) Then
                    LastPosition = Position
                    KennzifferWert = ReplaceDatevAsciiMutation(Text.Trim)
                    LastPosition = LastPosition + 1
                    ' Moves Zeichen past DEStammFeldEnde so the "u" test sees the next character;
                    ' a field end as last character makes Substring throw into the caller's Catch.
                    Zeichen = satz.Substring(LastPosition, 1)
                    Exit For
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

        ' The correction is the last part; the sub returns as soon as its closing "y" is found.
        If Zeichen = "u" Then
            Text = ""
            LastPosition = LastPosition + 1
            For Position = LastPosition To satz.Length - 1
                Zeichen = satz.Substring(Position, 1)
                If Zeichen = "y" Then
                    LastPosition = Position
                    VerdichtungKorrektur = Text.Trim
                    Exit Sub
                Else
                    Text = Text + Zeichen
                End If
            Next
        End If

    End Sub

#End Region

End Class
