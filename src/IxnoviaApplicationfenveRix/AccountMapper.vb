' Converts semicolon-separated booking files, read and written in code page 1252, into new files
' in the mandate's export path, translating account numbers and booking keys on the way, and then
' moves each converted input into an archive folder. Convert drives the per-file loop. MapFile
' reads one file into a header line, a column header and data lines, and hands them by reference
' to CheckAndMapFileContents. That method corrects header fields from the mandate settings and,
' when account mapping is on, uses GetColumnIndizes and GetAccountMapping to rewrite account and
' booking-key columns. All state comes from the Session given to the constructor: its mandate
' settings, data set tables, log and account mappings. Failures are logged and turned into a
' not-mapped result per file, so the input stays where it is and the loop continues.
Imports System.IO
Imports System.Text
Friend Class AccountMapper
    ''' <summary>
    ''' Shared by every method as the source of mandate settings, mapping and file-info tables, the
    ''' log and the account mappings.
    ''' </summary>
    Private _Session As Session = Nothing

    Friend Sub New(ByVal Parent As Session)
        _Session = Parent
    End Sub

    Friend ReadOnly Property Parent() As Session
        Get
            Return _Session
        End Get
    End Property

    ''' <summary>
    ''' Maps each named file in turn and returns how many names were given and how many files were
    ''' mapped. A mapped input is moved to a dated archive folder under a timestamped name. An input
    ''' that fails mapping is left untouched.
    ''' </summary>
    Friend Function Convert(ByVal FileNames As String()) As ConvertResult
        Dim Result As New ConvertResult

        ' Counts every name passed in, whether or not the file can be mapped.
        Result.FilesRead = FileNames.Count
        Result.FilesMapped = 0

        Dim MappedFilesCount As Integer = 0
        For Each InputFile As String In FileNames
            ' Reset for each file, so the first If is always entered and only the mapping outcome
            ' decides whether the archive step runs.
            Dim ProcessSucceeded As Boolean = True

            ' Datei umwandeln
            If ProcessSucceeded Then
                If Not MapFile(InputFile).FileMapped Then
                    ProcessSucceeded = False
                Else
                    MappedFilesCount = MappedFilesCount + 1
                End If
            End If

            ' Datei archivieren / löschen
            If ProcessSucceeded Then
                Dim ArchivePath As String = _Session.MandateSettings.MandateSettingsRow.ArchivePath
                ArchivePath = _Session.GetArchivePathWithDate(ArchivePath)
                ' The archive name keeps the base name and extension and inserts the current time,
                ' e.g. data.csv becomes data_<yyyyMMdd-HH_mm_ss>.csv.
                Dim ArchiveFilename As String = Path.Combine(ArchivePath,
                                                             Path.GetFileNameWithoutExtension(InputFile) & String.Format("_{0:yyyyMMdd-HH_mm_ss}", Now) &
                                                             Path.GetExtension(InputFile))

                ' A file of that name exists only when one with the same base name was archived
                ' within the same second. The input is then deleted instead of moved, so it leaves
                ' the input folder either way and File.Move is never asked to overwrite.
                If File.Exists(ArchiveFilename) Then
                    File.Delete(InputFile)
                Else
                    File.Move(InputFile, ArchiveFilename)
                End If
            End If
        Next

        Result.FilesMapped = MappedFilesCount

        Return Result
    End Function

    ''' <summary>
    ''' Returns the ID of the single file-info row whose data category equals field 2 of the file's
    ''' first line, or -1. No match or several matches are logged as a failure. Any read or parse
    ''' error is caught, logged and also gives -1, whether it is an empty file, fewer than three
    ''' fields or a non-integer category.
    ''' </summary>
    Private Function IdentifyFile(ByVal FileName As String) As Integer
        Dim DatevFileInfoID As Integer = -1

        Dim oSR As StreamReader = Nothing
        ' The same Windows-1252 code page that MapFile uses for reading and writing.
        Dim oEnc As Encoding = Encoding.GetEncoding(1252)
        Try
            oSR = New StreamReader(FileName, oEnc)

            ' Only the first line is read; field 2 is the category, e.g. a first line 'x;y;21;z'
            ' gives 21.
            Dim FirstLineFields As String() = oSR.ReadLine().Split(New String() {";"}, StringSplitOptions.None)
            Dim DataCategory As Integer = CType(FirstLineFields(2), Integer)

            Dim DatevFileInfo As List(Of DataSession.tabDatevFileInfosRow) =
                _Session.DataSet.tabDatevFileInfos.Where(Function(CurrentRow As DataSession.tabDatevFileInfosRow) _
                                                               CurrentRow.RowState <> DataRowState.Deleted AndAlso
                                                               CurrentRow.RowState <> DataRowState.Detached AndAlso
                                                               CurrentRow.Datenkategorie = DataCategory).ToList()

            ' ToList never returns Nothing, so the Count test is what enforces exactly one row.
            If DatevFileInfo Is Nothing OrElse DatevFileInfo.Count <> 1 Then
                _Session.Log.AddLogEntry(LogTypes.Failure, "Datei: " & FileName & vbNewLine &
                                         "Zur Datev-Datei der Datenkategorie " & DataCategory.ToString() & " konnte " &
                                         "nicht genau eine Info in der tabDatevFileInfos gefunden werden.")
            Else
                DatevFileInfoID = DatevFileInfo(0).DatevFileInfoID
            End If

            ' The reader is released in both the success and the catch path, since there is no
            ' Finally here.
            If oSR IsNot Nothing Then
                oSR.Close()
                oSR.Dispose()
                oSR = Nothing
            End If
        Catch ex As Exception
            DatevFileInfoID = -1

            If oSR IsNot Nothing Then
                oSR.Close()
                oSR.Dispose()
                oSR = Nothing
            End If

            _Session.Log.AddLogEntry(LogTypes.Failure, "Datei: " & FileName & vbNewLine &
                                     "Beim Identifizieren der Datei ist ein schwerer Fehler aufgetreten." & vbNewLine &
                                     "Verständigen Sie die ixnovia-Kundenbetreuung." & vbNewLine & vbNewLine &
                                     "Details:" & vbNewLine &
                                     ex.Message)
        End Try

        Return DatevFileInfoID
    End Function

    ''' <summary>
    ''' Returns the first live row (neither deleted nor detached) for the data category, or Nothing
    ''' when none matches. Unlike IdentifyFile, it does not require a single match.
    ''' </summary>
    Private Function GetDatevFileInfo(ByVal dataCategory As Integer) As DataSession.tabDatevFileInfosRow
        Return _Session.DataSet.tabDatevFileInfos.Where(Function(CurrentRow As DataSession.tabDatevFileInfosRow) _
                                                             CurrentRow.RowState <> DataRowState.Deleted AndAlso
                                                             CurrentRow.RowState <> DataRowState.Detached AndAlso
                                                             CurrentRow.Datenkategorie = dataCategory).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Reads the whole file into memory and lets CheckAndMapFileContents check and rewrite it. Only
    ''' after that does it create the export file, so a file that fails the check produces no
    ''' output. Exceptions thrown during the check land in the catch here and mark the file as not
    ''' mapped, including those from GetColumnIndizes, GetAccountMapping and
    ''' GetPersonalAccountMapping.
    ''' </summary>
    Private Function MapFile(ByVal FileName As String) As MapFileResult
        Dim Result As New MapFileResult
        Result.ExportFileName = ""
        Result.LinesRead = 0
        Result.LinesWritten = 0
        Result.FileMapped = True

        Dim oSR As StreamReader = Nothing
        Dim oSW As StreamWriter = Nothing

        Dim ExportFile As String = Nothing

        Dim oEnc As Encoding = Encoding.GetEncoding(1252)
        Dim FileMapped As Boolean = True
        Dim LinesRead As Integer = 0
        Dim LinesWritten As Integer = 0

        Try
            oSR = New StreamReader(FileName, oEnc)

            ' Dateikopf einlesen
            Dim FileHeader As String = oSR.ReadLine()
            ' Both header lines are counted even if ReadLine returns Nothing for a short file. A
            ' Nothing header then fails in the Split inside CheckAndMapFileContents.
            LinesRead = LinesRead + 1
            ' Spaltenüberschrift einlesen.
            Dim ColumnHeader As String = oSR.ReadLine()
            LinesRead = LinesRead + 1

            ' Datenzeilen einlesen
            Dim DataLines As New List(Of String)
            ' Everything after the second line is treated as data, empty lines included.
            Do Until oSR.EndOfStream
                DataLines.Add(oSR.ReadLine())
                LinesRead = LinesRead + 1
            Loop

            ' Datei prüfen und Überleitung durchführen.
            If CheckAndMapFileContents(FileHeader, ColumnHeader, DataLines) Then ' Check OK
                ' Neuen Dateikopf aufbauen und Ausgabedatei im Exportpfad erzeugen
                Dim FileHeaderFields As String() = FileHeader.Split(New String() {";"}, StringSplitOptions.None)

                ' Builds the output header with 31 fields. Field 0 is "EXTF". Fields 1–4, 10, 11,
                ' 13–17 and 20 come from the checked header, so the corrections made in
                ' CheckAndMapFileContents are carried over (field 13 holds the old impersonal account
                ' length, or the new one once mapped). Field 5 is the current time down to
                ' milliseconds and field 12 is the fiscal year as yyyyMMdd. Fields 18
                ' and 19 are fixed to 1 and 0, and the rest are empty or "". An input header with
                ' fewer than 21 fields raises an exception that ends in the catch below.
                Dim ResultFileHeader As String = """EXTF"";" & FileHeaderFields(1) & ";" &
                                      FileHeaderFields(2) & ";" &
                                      FileHeaderFields(3) & ";" &
                                      FileHeaderFields(4) & ";" &
                                      Format(Now, "yyyyMMddHHmmssfff") & ";;""" &
                                      """;;;" &
                                      FileHeaderFields(10) & ";" &
                                      FileHeaderFields(11) & ";" &
                                      Format(_Session.MandateSettings.MandateSettingsRow.FiscalYear, "yyyyMMdd") & ";" &
                                      FileHeaderFields(13) & ";" &
                                      FileHeaderFields(14) & ";" &
                                      FileHeaderFields(15) & ";" & FileHeaderFields(16) & ";" &
                                      FileHeaderFields(17) & ";1;0;" & FileHeaderFields(20) & ";""" &
                                      """;;""" & """;;;""" & """;;;""" & """;""" & """"

                ' The same category lookup as in CheckAndMapFileContents, but needed here even
                ' when account mapping is off. The row must exist: if it is Nothing, reading its
                ' file name throws and the catch marks the file as not mapped.
                Dim DataCategory As Integer = CType(FileHeaderFields(2), Integer)
                Dim DatevFileInfo As DataSession.tabDatevFileInfosRow = GetDatevFileInfo(DataCategory)

                ' The export name is "EXTF_", the input file's name, the row's file name ("/" as "_"),
                ' a timestamp and ".csv", so each input file gets its own export.
                ExportFile = Path.Combine(_Session.MandateSettings.MandateSettingsRow.ExportPath,
                                   String.Format("{0}_{1:yyyyMMdd-HH_mm_ss}{2}", "EXTF_" & Path.GetFileName(FileName) & "_" & DatevFileInfo.DatevFileName.Replace("/", "_"), Now, ".csv"))

                ' False overwrites any existing file of that name; the encoding matches the
                ' reader.
                oSW = New StreamWriter(ExportFile, False, oEnc)

                ' Datei erzeugen
                oSW.WriteLine(ResultFileHeader)
                LinesWritten = LinesWritten + 1

                ' The column header is written as read; only the header line and the data lines
                ' may have been replaced by CheckAndMapFileContents.
                oSW.WriteLine(ColumnHeader)
                LinesWritten = LinesWritten + 1

                For Each DataLine As String In DataLines
                    oSW.WriteLine(DataLine)
                    LinesWritten = LinesWritten + 1
                Next

                ' Read and written counts can differ, because data lines dropped for a '-1'
                ' mapping are read but not written.
                _Session.Log.AddLogEntry(LogTypes.Info, "Datei: " & FileName & vbNewLine &
                  "Die Datei wurde erfolgreich umgewandelt." & vbNewLine &
                  "Gelesene Zeilen: " & LinesRead.ToString & vbNewLine &
                  "Geschriebene Zeilen: " & LinesWritten.ToString & vbNewLine &
                  "Umgewandelte Datei: " & ExportFile)
            Else
                ' Check nicht OK
                FileMapped = False
            End If
        Catch ex As Exception
            ' The catch does not rethrow, so Convert sees only FileMapped = False and leaves the
            ' input in place.
            FileMapped = False

            ' ExportFile stays Nothing until the export name is built, so failures during reading
            ' or checking skip the delete.
            If ExportFile IsNot Nothing AndAlso File.Exists(ExportFile) Then
                File.Delete(ExportFile)
            End If

            _Session.Log.AddLogEntry(LogTypes.Failure, "Datei: " & FileName & vbNewLine &
                                     "Beim Umwandeln der Datei ist ein schwerer Fehler aufgetreten." & vbNewLine &
                                     "Verständigen Sie die ixnovia-Kundenbetreuung." & vbNewLine & vbNewLine &
                                     "Details:" & vbNewLine &
                                     ex.Message)
        Finally
            ' Both streams are released here whatever the outcome; oSW is still Nothing when no
            ' export file was opened.
            If oSR IsNot Nothing Then
                oSR.Close()
                oSR.Dispose()
                oSR = Nothing
            End If

            If oSW IsNot Nothing Then
                oSW.Close()
                oSW.Dispose()
                oSW = Nothing
            End If
        End Try

        ' Nothing when the check failed or the failure came before the export name was built.
        Result.ExportFileName = ExportFile
        Result.LinesRead = LinesRead
        Result.LinesWritten = LinesWritten
        Result.FileMapped = FileMapped

        Return Result
    End Function

    ''' <summary>
    ''' Checks the header against the mandate settings and, when account mapping is on, translates
    ''' the account and booking-key columns of every data line. Returns True only if nothing failed.
    ''' Then fileHeader is rewritten and, with mapping on, dataLines is replaced by the mapped
    ''' lines. On False both ByRef arguments keep their input values, missing mappings have been
    ''' handed to the session's account mappings and failures are logged.
    ''' </summary>
    Protected Friend Function CheckAndMapFileContents(ByRef fileHeader As String, ByRef columnHeader As String, ByRef dataLines As List(Of String)) As Boolean
        Dim FileOk As Boolean = True

        ' Gathers each account without a mapping row together with the distinct booking keys seen
        ' for it, so all gaps of one file are reported in a single run.
        Dim MissingAccountMappings As Dictionary(Of String, List(Of String)) =
                New Dictionary(Of String, List(Of String))

        Dim FileHeaderFields As String() = fileHeader.Split(New String() {";"}, StringSplitOptions.None)

        ' 1. Kopfzeile prüfen und ggf. korrigieren.
        With _Session.MandateSettings.MandateSettingsRow
            ' Sachkontenlänge prüfen.
            Dim DatevOldImpersonalAccountsLength As Integer = CType(FileHeaderFields(13), Integer)
            ' A header length of 0 is filled from the settings; any other value must equal the
            ' setting. E.g. with a setting of 4, header 0 becomes '4', 4 passes and 5 fails the
            ' file.
            If DatevOldImpersonalAccountsLength = 0 Then
                FileHeaderFields(13) = .OldImpersonalAccountsLength.ToString()
            ElseIf .OldImpersonalAccountsLength <> DatevOldImpersonalAccountsLength Then
                FileOk = False
                Dim ErrMsg As String = String.Format(My.Resources.Resources.errMandateFieldsDontMatchInputfile,
                                                     "Sachkontenlängen",
                                                     .OldImpersonalAccountsLength,
                                                     DatevOldImpersonalAccountsLength)
                _Session.Log.AddLogEntry(LogTypes.Failure, ErrMsg)
            End If

            ' '' and '0' count as unset, so the file keeps its own field 11; the same rule applies
            ' to the advisor number in field 10.
            If Not {"", "0"}.Contains(.MandateNo) Then
                FileHeaderFields(11) = .MandateNo
            End If

            If Not {"", "0"}.Contains(.DatevAdvisorNo) Then
                FileHeaderFields(10) = .DatevAdvisorNo
            End If

            ' Empty initials keep field 17 from the file.
            If .Initials <> "" Then
                FileHeaderFields(17) = .Initials
            End If

            ' Field 20 is always overwritten, from the LockingUp setting.
            If .LockingUp Then
                FileHeaderFields(20) = "1"
            Else
                FileHeaderFields(20) = "0"
            End If
        End With

        ' Datensätze prüfen und ggf. überleiten.
        If _Session.MandateSettings.MandateSettingsRow.DoAccountMapping Then
            ' Header field 2 is the data category; a non-integer value throws out to MapFile.
            Dim DataCategory As Integer = CType(FileHeaderFields(2), Integer)
            Dim DatevFileInfo As DataSession.tabDatevFileInfosRow = GetDatevFileInfo(DataCategory)

            ' Once the length check has failed, this test and all record processing below are
            ' skipped, so such a file reports only the header failure.
            If FileOk AndAlso (DatevFileInfo Is Nothing) Then
                FileOk = False
                Dim ErrMsg As String = "Die Zeile zur Datenkategorie " & DataCategory.ToString() & " konnte nicht " &
                                       "gefunden werden." & vbNewLine &
                                       "Bitte beachten Sie die anderen Meldungen zu dieser Datei im Protokoll und " &
                                       "verständigen Sie ggf. die ixnovia-Kundenbetreuung."
                _Session.Log.AddLogEntry(LogTypes.Failure, ErrMsg)
            End If

            Dim NewDataLines As List(Of String) = New List(Of String)

            ' Spaltenindizes bestimmen
            If FileOk Then
                ' Spaltenüberschriften aufsplitten.
                Dim ColumnHeaderFields As String() = columnHeader.Split(New String() {";"}, StringSplitOptions.None)
                ' GetColumnIndizes always returns all three keys, each with an empty list when no
                ' column is configured. The IsNot Nothing tests below therefore come down to Count
                ' > 0. It throws when a configured column is not found in the header.
                Dim SpecificColumns As Dictionary(Of NeededColumns, List(Of Integer)) =
                    GetColumnIndizes(ColumnHeaderFields, DatevFileInfo)

                ' Every line is processed even after a HasError result, so one run logs all
                ' mapping errors and collects all missing mappings of the file.
                For Each DataLine As String In dataLines
                    Dim IncludeInFile As Boolean = True

                    Dim DataLineFields As String() = DataLine.Split(New String() {";"}, StringSplitOptions.None)
                    Dim AccountMappingResult As GetMappingResult
                    Dim BookingKey As String = ""
                    If SpecificColumns(NeededColumns.BookingKey) IsNot Nothing AndAlso
                            SpecificColumns(NeededColumns.BookingKey).Count > 0 Then
                        ' Only the first index is used, and quotes are stripped, e.g. "40" gives
                        ' 40.
                        BookingKey = DataLineFields(SpecificColumns(NeededColumns.BookingKey)(0)).Replace("""", "")
                    End If

                    Dim BookingAccount As String = ""
                    If SpecificColumns(NeededColumns.BookingRelatedAccounts) IsNot Nothing AndAlso
                            SpecificColumns(NeededColumns.BookingRelatedAccounts).Count > 0 Then

                        BookingAccount = DataLineFields(SpecificColumns(NeededColumns.BookingRelatedAccounts)(0)).Replace("""", "")
                    End If

                    ' A blank account is not looked up; its booking key is written back with only
                    ' the quotes normalized.
                    If BookingAccount.Trim() <> "" Then
                        AccountMappingResult = GetAccountMapping(BookingAccount, BookingKey)
                        If AccountMappingResult.HasError Then
                            FileOk = False
                            ' This Continue For moves to the next data line, so the line is not
                            ' added; the lines are discarded anyway because FileOk is now False.
                            Continue For
                        Else
                            If Not AccountMappingResult.HasMapping Then
                                ' The key is the account as looked up, after any special trimming,
                                ' and each booking key is listed once. E.g. account 1200 seen with
                                ' keys 40, 40 and '' gives 1200 -> {40, ''}.
                                If Not MissingAccountMappings.ContainsKey(AccountMappingResult.AccountMapping) Then
                                    Dim NewList As List(Of String) = New List(Of String)
                                    NewList.Add(AccountMappingResult.BookingKeyMapping)
                                    MissingAccountMappings.Add(AccountMappingResult.AccountMapping, NewList)
                                ElseIf Not MissingAccountMappings(AccountMappingResult.AccountMapping).
                                                      Contains(AccountMappingResult.BookingKeyMapping) Then
                                    MissingAccountMappings(AccountMappingResult.AccountMapping).
                                            Add(AccountMappingResult.BookingKeyMapping)
                                End If
                            Else
                                ' A mapped booking key of '-1' clears the key, so the written
                                ' field becomes an empty quoted string.
                                If AccountMappingResult.BookingKeyMapping = "-1" Then
                                    BookingKey = ""
                                Else
                                    BookingKey = AccountMappingResult.BookingKeyMapping
                                End If

                                BookingAccount = AccountMappingResult.AccountMapping
                            End If
                        End If
                    End If

                    ' Konteninformationen in Zeile ersetzen.
                    Dim NewLine As New StringBuilder
                    ' Rebuilds the line field by field; fields outside the mapped columns are
                    ' copied as read.
                    For FieldIndex As Integer = 0 To DataLineFields.Count() - 1
                        Dim LineItemToAdd As String = DataLineFields(FieldIndex)

                        If SpecificColumns(NeededColumns.BookingKey) IsNot Nothing AndAlso
                                SpecificColumns(NeededColumns.BookingKey).Count > 0 AndAlso
                                SpecificColumns(NeededColumns.BookingKey)(0) = FieldIndex Then
                            ' The booking key is always written in quotes, mapped or not, e.g. the
                            ' stripped key 40 is written as "40".
                            LineItemToAdd = """" & BookingKey & """"
                        End If

                        If SpecificColumns(NeededColumns.BookingRelatedAccounts) IsNot Nothing AndAlso
                                SpecificColumns(NeededColumns.BookingRelatedAccounts).Count > 0 AndAlso
                                SpecificColumns(NeededColumns.BookingRelatedAccounts)(0) = FieldIndex Then
                            ' The account is written without quotes; a mapped value of '-1' drops
                            ' the whole line from the output.
                            LineItemToAdd = BookingAccount
                            If LineItemToAdd.Trim() = "-1" Then
                                IncludeInFile = False
                            End If
                        End If


                        ' Other account columns are mapped one field at a time with no booking
                        ' key. The field is passed as it stands, so it must parse as an integer or
                        ' GetAccountMapping throws.
                        If SpecificColumns(NeededColumns.OtherAccounts) IsNot Nothing AndAlso
                                SpecificColumns(NeededColumns.OtherAccounts).Count > 0 AndAlso
                                SpecificColumns(NeededColumns.OtherAccounts).Contains(FieldIndex) Then
                            Dim OtherAccountMappingResult As GetMappingResult = GetAccountMapping(LineItemToAdd, "")

                            If OtherAccountMappingResult.HasError Then
                                FileOk = False
                                ' This Continue For belongs to the field loop, so only this field
                                ' is left out of the rebuilt line; FileOk is False, so the lines
                                ' are discarded.
                                Continue For
                            Else
                                If Not OtherAccountMappingResult.HasMapping Then
                                    ' Missing mappings from other account columns are recorded
                                    ' once per account, with an empty booking key only.
                                    If Not MissingAccountMappings.ContainsKey(OtherAccountMappingResult.AccountMapping) Then
                                        Dim NewList As List(Of String) = New List(Of String)
                                        NewList.Add("")
                                        MissingAccountMappings.Add(OtherAccountMappingResult.AccountMapping, NewList)
                                    End If
                                Else
                                    LineItemToAdd = OtherAccountMappingResult.AccountMapping

                                    If LineItemToAdd.Trim() = "-1" Then
                                        IncludeInFile = False
                                    End If
                                End If
                            End If
                        End If

                        NewLine.Append(LineItemToAdd).Append(";")
                    Next
                    ' Removes the trailing ';'; Split always yields at least one field, so there
                    ' is always one to remove.
                    NewLine.Length -= 1

                    If IncludeInFile Then
                        NewDataLines.Add(NewLine.ToString())
                    End If
                Next

                ' Any missing mapping fails the whole file, even if every other account mapped;
                ' the gaps go to the session's account mappings as one set.
                If MissingAccountMappings.Count > 0 Then
                    FileOk = False
                    _Session.AccountMappings.CreateNewMappings(MissingAccountMappings)
                    _Session.Log.AddLogEntry(LogTypes.Failure,
                                             "Die Datei wurde nicht umgewandelt, da nicht alle Kontenüberleitungen für Sachkonten vorhanden waren." & vbNewLine &
                                             "Ergänzen Sie die Überleitungen für Sachkonten und starten Sie den Vorgang erneut.")
                End If
            End If

            ' Field 13 switches to the new impersonal account length only when all lines mapped,
            ' so the written header matches the account numbers in the lines.
            If FileOk Then
                FileHeaderFields(13) = _Session.MandateSettings.MandateSettingsRow.NewImpersonalAccountsLength.ToString()
                ' Lines with a '-1' mapping are not in NewDataLines, so MapFile can write fewer
                ' lines than it read.
                dataLines = NewDataLines
            End If
        End If

        ' Applies the header corrections, also when account mapping is off; a failed file keeps
        ' its original header text.
        If FileOk Then
            Dim NewFileHeader As New StringBuilder
            For Each HeaderField As String In FileHeaderFields
                NewFileHeader.Append(HeaderField).Append(";")
            Next
            ' Drops the trailing ';', e.g. fields a, b and c give 'a;b;c'.
            NewFileHeader.Length -= 1
            fileHeader = NewFileHeader.ToString()
        End If

        Return FileOk
    End Function

    ''' <summary>
    ''' Turns the comma-separated column names in the file-info row into header positions, compared
    ''' trimmed and case-insensitive. For each kind, the number of header matches must equal the
    ''' number of configured names. So with one configured name, a missing column or one appearing
    ''' twice throws. E.g. other columns ' A , B' against the header 'Date;a;b' give indices 1 and
    ''' 2.
    ''' </summary>
    Private Function GetColumnIndizes(ByVal ColumnHeaderLineFields As String(), ByVal DatevFileInfo As DataSession.tabDatevFileInfosRow) As Dictionary(Of NeededColumns, List(Of Integer))
        Dim SpecificColumns As Dictionary(Of NeededColumns, List(Of Integer)) =
            New Dictionary(Of NeededColumns, List(Of Integer))

        ' All three keys are always present, so callers can index the dictionary without a key
        ' check.
        SpecificColumns.Add(NeededColumns.BookingKey, New List(Of Integer))
        SpecificColumns.Add(NeededColumns.BookingRelatedAccounts, New List(Of Integer))
        SpecificColumns.Add(NeededColumns.OtherAccounts, New List(Of Integer))

        ' BU-Schlüssel prüfen.
        Dim BookingKeyColumn As String() = DatevFileInfo.BookingKeyColumn.Split(
                                               New String() {","}, StringSplitOptions.RemoveEmptyEntries)
        If BookingKeyColumn IsNot Nothing AndAlso BookingKeyColumn.Count > 0 Then
            ' At most one booking-key column may be configured; likewise at most one related
            ' account column below.
            If BookingKeyColumn.Count > 1 Then
                Throw New ApplicationException("Für die Datei wurde mehr als eine BU-Schlüssel-Spalte angegeben.")
            End If

            For Each BookingKeyColumnString As String In BookingKeyColumn
                For CurrentColumnIndex As Integer = 0 To ColumnHeaderLineFields.Count - 1
                    If ColumnHeaderLineFields(CurrentColumnIndex).Trim().ToLower() = BookingKeyColumnString.Trim().ToLower Then
                        SpecificColumns(NeededColumns.BookingKey).Add(CurrentColumnIndex)
                    End If
                Next
            Next

            ' Prüfen, ob alle angegebenen Spalten gefunden wurden.
            If SpecificColumns(NeededColumns.BookingKey).Count <> BookingKeyColumn.Count Then
                Throw New ApplicationException("Die Anzahl der BU-Schlüssel-Spalten In der Datei passt nicht zur " &
                                               "Anzahl der In der FileInfo hinterlegten Spaltennamen.")
            End If
        End If

        ' Konten-Spalte prüfen.
        Dim BookingKeyRelatedAccountColumn As String() = DatevFileInfo.BookingKeyRelatedAccountColumn.Split(
                                                             New String() {","}, StringSplitOptions.RemoveEmptyEntries)
        If BookingKeyRelatedAccountColumn IsNot Nothing AndAlso BookingKeyRelatedAccountColumn.Count > 0 Then
            If BookingKeyRelatedAccountColumn.Count > 1 Then
                Throw New ApplicationException("Für die Datei wurde mehr als eine Konto-Spalte, die zur " &
                                               "BU-Schlüssel-Spalte gehört, angegeben.")
            End If

            For Each AccountColumn As String In BookingKeyRelatedAccountColumn
                For CurrentColumnIndex As Integer = 0 To ColumnHeaderLineFields.Count - 1
                    If ColumnHeaderLineFields(CurrentColumnIndex).Trim().ToLower() = AccountColumn.Trim().ToLower Then
                        SpecificColumns(NeededColumns.BookingRelatedAccounts).Add(CurrentColumnIndex)
                    End If
                Next
            Next

            ' Prüfen, ob alle angegebenen Spalten gefunden wurden.
            If SpecificColumns(NeededColumns.BookingRelatedAccounts).Count <> BookingKeyRelatedAccountColumn.Count Then
                Throw New ApplicationException("Die Anzahl der Konto-Nr.-Spalten zur BU-Schlüssel-Spalte In der Datei passt nicht " &
                                               "zur Anzahl der In der FileInfo hinterlegten Spaltennamen.")
            End If
        End If

        ' Weitere Konten-Spalten prüfen.
        Dim OtherAccountColumns As String() = DatevFileInfo.OtherAccountColumns.Split(
                                                  New String() {","}, StringSplitOptions.RemoveEmptyEntries)
        ' Any number of other account columns may be configured, and each must be found.
        If OtherAccountColumns IsNot Nothing AndAlso OtherAccountColumns.Count > 0 Then
            For Each AccountColumn As String In OtherAccountColumns
                For CurrentColumnIndex As Integer = 0 To ColumnHeaderLineFields.Count - 1
                    If ColumnHeaderLineFields(CurrentColumnIndex).Trim().ToLower() = AccountColumn.Trim().ToLower() Then
                        SpecificColumns(NeededColumns.OtherAccounts).Add(CurrentColumnIndex)
                    End If
                Next
            Next

            ' Prüfen, ob alle angegebenen Spalten gefunden wurden.
            If SpecificColumns(NeededColumns.OtherAccounts).Count <> OtherAccountColumns.Count Then
                Throw New ApplicationException("Die Anzahl der übrigen Konto-Nr.-Spalten In der Datei passt nicht " &
                                               "zur Anzahl der In der FileInfo hinterlegten Spaltennamen.")
            End If
        End If

        Return SpecificColumns
    End Function

    ''' <summary>
    ''' Translates one account number and its booking key through the mapping table and the mandate
    ''' settings. HasError means the result must not be used, and the reason is logged. Otherwise,
    ''' HasMapping False means no row exists for an impersonal account. Blank accounts pass
    ''' unchanged, and non-integer accounts throw.
    ''' </summary>
    Friend Function GetAccountMapping(ByVal accountToMap As String, ByVal bookingKey As String) As GetMappingResult
        Dim ProcessSucceeded As Boolean = True

        Dim isImpersonalAccount As Boolean

        Dim OldImpersonalAccountsLength As Integer = _Session.MandateSettings.MandateSettingsRow.OldImpersonalAccountsLength
        Dim OldImpersonalAccountsLengthCorrected As Integer = _Session.MandateSettings.MandateSettingsRow.OldImpersonalAccountsLengthCorrected()
        Dim NewImpersonalAccountsLength As Integer = _Session.MandateSettings.MandateSettingsRow.NewImpersonalAccountsLength

        ' Decided before any trimming: with an old length of 4, '1200' is impersonal and '10000'
        ' personal.
        isImpersonalAccount = accountToMap.Trim.Length <= OldImpersonalAccountsLength

        Dim Result As New GetMappingResult
        Result.AccountMapping = accountToMap
        Result.BookingKeyMapping = bookingKey
        Result.HasMapping = False
        Result.HasError = False

        ' Konto nicht belegt -> Ok.
        If String.IsNullOrWhiteSpace(accountToMap) Then
            ' Blank counts as mapped, so callers write it back unchanged and record no missing
            ' mapping.
            Result.HasMapping = True
            Return Result
        Else
            ' Ist das Konto eine Zahl?
            Dim tmp As Integer = 0
            ' TryParse accepts surrounding spaces and a sign, but not quotes or values beyond the
            ' Integer range; those throw here.
            If Not Integer.TryParse(accountToMap, tmp) Then
                Throw New ApplicationException("Beim Konto '" & accountToMap & "' handelt es sich nicht um eine Zahl.")
            End If

            ' Opel CDK
            If _Session.MandateSettings.MandateSettingsRow.SpecialAccountHandling = SpecialAccountHandling.OpelCDK Then
                ' The trimmed account replaces accountToMap, so the lookup and any padding use it;
                ' isImpersonalAccount still reflects the untrimmed length.
                Result = GetAccountForOpelCDK(Result, isImpersonalAccount)
                If Result.HasError Then
                    ProcessSucceeded = False
                Else
                    accountToMap = Result.AccountMapping
                End If

            End If

            If ProcessSucceeded Then
                Dim MappingRow As DataSession.tabAccountMappingsRow = GetMappingRow(accountToMap, bookingKey)
                If MappingRow Is Nothing Then
                    ' kein Mapping gefunden.
                    If isImpersonalAccount Then
                        ' AccountMapping still holds the looked-up account, which the caller uses
                        ' as the key of the missing mapping.
                        Result.HasMapping = False
                    Else
                        ' Personenkonten-Mapping
                        Result.HasMapping = True
                        ' Personal accounts without a row are mapped by rule. The result must be
                        ' one digit longer than the new impersonal length, e.g. 5 digits for a new
                        ' length of 4.
                        Result.AccountMapping = GetPersonalAccountMapping(accountToMap)

                        If Result.AccountMapping.Length <> NewImpersonalAccountsLength + 1 Then
                            ' HasMapping stays True here; callers test HasError first, so the
                            ' value is not written.
                            Result.HasError = True
                            _Session.Log.AddLogEntry(LogTypes.Failure,
                                                     String.Format(My.Resources.Resources.errPersonalAccountAutoMappingInvalid,
                                                                   accountToMap, NewImpersonalAccountsLength + 1, Result.AccountMapping))
                        End If
                    End If
                Else
                    Result.HasMapping = True
                    If isImpersonalAccount Then
                        ' Neue Sachkontenlänge prüfen.
                        ' Mapping auffüllen.
                        If MappingRow.NewAccount.Trim() <> "" Then
                            Result.AccountMapping = MappingRow.NewAccount.Trim()
                        Else
                            ' E.g. a corrected old length of 4 and a new length of 6 turn 1200
                            ' into 120000. Equal lengths leave it unchanged, and a shorter new
                            ' length is an error.
                            Dim ZerosToAdd As Integer = NewImpersonalAccountsLength - OldImpersonalAccountsLengthCorrected

                            If ZerosToAdd > 0 Then
                                Result.AccountMapping &= New String("0"c, ZerosToAdd)
                            ElseIf ZerosToAdd < 0 Then
                                Result.HasError = True
                                _Session.Log.AddLogEntry(LogTypes.Failure,
                                                         String.Format(My.Resources.Resources.errNewImpersonalAccountLengthSmallerThanOlder,
                                                                       NewImpersonalAccountsLength, OldImpersonalAccountsLengthCorrected))
                            End If
                        End If

                        ' Any result longer than the new length is rejected, an explicit
                        ' NewAccount included.
                        If Result.AccountMapping.Length > NewImpersonalAccountsLength Then
                            Result.HasError = True
                            _Session.Log.AddLogEntry(LogTypes.Failure,
                                                     String.Format(My.Resources.Resources.errImpersonalAccountMappingInvalid,
                                                                   accountToMap, NewImpersonalAccountsLength, Result.AccountMapping))
                        End If
                    Else
                        ' A personal account row must carry the full new number, as there is no
                        ' padding on this path.
                        Result.AccountMapping = MappingRow.NewAccount.Trim()

                        If Result.AccountMapping.Length <> NewImpersonalAccountsLength + 1 Then
                            Result.HasError = True
                            _Session.Log.AddLogEntry(LogTypes.Failure,
                                                     String.Format(My.Resources.Resources.errPersonalAccountMappingInvalid,
                                                                   MappingRow.OldAccount, NewImpersonalAccountsLength + 1, Result.AccountMapping))
                        End If
                    End If

                    ' The key is replaced only when the line had one and the row names a new one;
                    ' otherwise the caller's key is kept.
                    If bookingKey <> "" Then
                        If MappingRow.NewBookingKey.Trim() <> "" Then
                            Result.BookingKeyMapping = MappingRow.NewBookingKey.Trim()
                        End If
                    End If
                End If
            End If

            Return Result
        End If
    End Function

    ''' <summary>
    ''' Finds the mapping row for an account, with an empty booking key looked up as '0'. A row with
    ''' a specific old key is preferred over one with an empty old key, which matches any key.
    ''' Descending string order puts '40' ahead of '', for example. The account is compared as an
    ''' integer, so '0120' and '120' find the same row.
    ''' </summary>
    Private Function GetMappingRow(ByVal accountToMap As String, ByVal bookingKey As String) As DataSession.tabAccountMappingsRow
        Dim LookupBookingKey As String = bookingKey

        If LookupBookingKey = "" Then
            LookupBookingKey = "0"
        End If

        Dim MappingRows As EnumerableRowCollection(Of DataSession.tabAccountMappingsRow) =
        _Session.DataSet.tabAccountMappings.Where(
            Function(CurrentRow As DataSession.tabAccountMappingsRow)
                ' A row matches when it is live, its trimmed OldBookingKey is empty or equals the
                ' lookup key, and its OldAccount equals the number. The CType throws for a value
                ' that is not a number.
                Return Not {DataRowState.Deleted, DataRowState.Detached}.Contains(CurrentRow.RowState) AndAlso
                       {"", LookupBookingKey.Trim}.Contains(CurrentRow.OldBookingKey.Trim()) AndAlso
                       CurrentRow.OldAccount = CType(accountToMap, Integer)
            End Function)

        ' Aus den Zeilen das mit dem spezifischsten BU-Schlüssel heraussuchen
        ' (Die als String höchste Kombi)
        Return MappingRows.OrderByDescending(Function(CurrentRow As DataSession.tabAccountMappingsRow) CurrentRow.OldBookingKey).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Builds a personal account number by the mandate's rule when no mapping row exists:
    ''' unchanged, padded with zeros on the right, or raised by a constant. An unknown mode is
    ''' logged and thrown, which ends the file's mapping in MapFile's catch.
    ''' </summary>
    Private Function GetPersonalAccountMapping(ByVal accountToMap As String) As String
        With _Session.MandateSettings.MandateSettingsRow
            Select Case .PersonalAccountMode
                Case PersonalAccountMappingMode.NoMapping ' 1:1
                    Return accountToMap
                Case PersonalAccountMappingMode.PadWithZeros ' Auffüllen mit 0
                    Dim Result As String = accountToMap
                    ' E.g. a corrected old length of 4 and a new length of 6 turn 12345 into
                    ' 1234500; a zero or negative difference leaves the number unchanged.
                    Dim ZerosToAdd As Integer = .NewImpersonalAccountsLength - .OldImpersonalAccountsLengthCorrected()

                    If ZerosToAdd > 0 Then
                        Result = Result & New String("0"c, ZerosToAdd)
                    End If

                    Return Result
                Case PersonalAccountMappingMode.AddConstantValue ' Aufaddieren
                    ' Numeric addition, e.g. 10000 plus 50000 gives 60000; the caller checks the
                    ' resulting length.
                    Dim Result As Integer = CType(accountToMap, Integer) + .AddValueForPersonalAccount
                    Return Result.ToString
                Case Else
                    Dim ErrorMessage As String = String.Format(My.Resources.Resources.errInvalidValue,
                                                               "Überleitung Personenkonten",
                                                               .PersonalAccountMode)
                    _Session.Log.AddLogEntry(LogTypes.Failure, ErrorMessage)

                    Throw New ApplicationException(ErrorMessage)
            End Select
        End With
    End Function

    ''' <summary>
    ''' Strips one padding zero in this special account handling mode. Impersonal accounts lose a
    ''' leading zero ('01200' becomes '1200'), and personal accounts lose a trailing zero ('123450'
    ''' becomes '12345'). If that zero is absent, HasError is set and logged. The structure arrives
    ''' by value, so the caller sees the change only through the return value.
    ''' </summary>
    Protected Friend Function GetAccountForOpelCDK(ByVal mappingResult As GetMappingResult, ByVal isImpersonalAccount As Boolean) As GetMappingResult
        Dim AccountMapping As String = mappingResult.AccountMapping

        If isImpersonalAccount Then
            ' Sachkonto
            If AccountMapping.StartsWith("0") Then
                mappingResult.AccountMapping = AccountMapping.Substring(1)
                mappingResult.HasError = False
            Else
                mappingResult.HasError = True
                _Session.Log.AddLogEntry(LogTypes.Failure,
                                         String.Format(My.Resources.Resources.errCannotTrimZeroForImpersonalAccount,
                                                       AccountMapping))
            End If
        Else
            ' Personenkonto
            If AccountMapping.EndsWith("0") Then
                mappingResult.AccountMapping = AccountMapping.Substring(0, AccountMapping.Length - 1)
                mappingResult.HasError = False
            Else
                mappingResult.HasError = True
                _Session.Log.AddLogEntry(LogTypes.Failure,
                                         String.Format(My.Resources.Resources.errCannotTrimZeroForPersonalAccount,
                                                       AccountMapping))
            End If
        End If

        Return mappingResult
    End Function

    ''' <summary>
    ''' Result of GetAccountMapping; a value type, so each assignment copies it.
    ''' </summary>
    Friend Structure GetMappingResult
        ''' <summary>
        ''' True when the account may be written: blank, found in a row, or mapped by the personal
        ''' account rule.
        ''' </summary>
        Dim HasMapping As Boolean
        Dim HasError As Boolean

        ''' <summary>
        ''' Mapped account, or the looked-up account when HasMapping is False; '-1' makes the caller
        ''' drop the line.
        ''' </summary>
        Dim AccountMapping As String
        ''' <summary>
        ''' Mapped booking key; '-1' makes the caller clear the key.
        ''' </summary>
        Dim BookingKeyMapping As String
    End Structure

    ''' <summary>
    ''' Per-file outcome of MapFile; Convert reads only FileMapped.
    ''' </summary>
    Private Structure MapFileResult
        Dim FileMapped As Boolean
        Dim ExportFileName As String
        Dim LinesRead As Integer
        Dim LinesWritten As Integer
    End Structure

    ''' <summary>
    ''' Keys of the column-index dictionary built by GetColumnIndizes.
    ''' </summary>
    Private Enum NeededColumns
        BookingKey = 0
        BookingRelatedAccounts = 1
        OtherAccounts = 2
    End Enum
End Class
