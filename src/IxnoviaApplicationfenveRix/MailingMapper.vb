
''' <summary>
''' Converts input files to CSV exports, choosing the converter by the first two letters of the file
''' name, and counts the outcomes. Convert takes a single file, a folder or a list of names, and
''' every path ends in ConvertFile. ConvertFile sends ED files to ConvertKNEFile and DE files to
''' ConvertOBEFile, which reads the file, transfers it into a DataBaseKNE and then runs the same
''' export. EV and DV files, and names it does not recognise, are not converted. ConvertFile also
''' updates the shared counters, moves each file that did not end in Error to the archive folder and
''' writes one summary log entry per file. The most recently read datasets are kept in fields so
''' they can be inspected after a run.
''' </summary>
Friend Class MailingMapper
    ''' <summary>
    ''' Set only by the Session constructor. The public list overload of Convert reads its settings
    ''' from it, and each DatevCsvWriter receives it; after the ILog constructor it is Nothing.
    ''' </summary>
    Private _session As Session = Nothing
    Private _log As ILog = Nothing
    ''' <summary>
    ''' These counters are reset only by the file-or-folder Convert; calls through the list
    ''' overloads add to them without resetting.
    ''' </summary>
    Private _CountFilesOK As Integer

    Private _CountFilesError As Integer
    ''' <summary>
    ''' Overwritten for each converted file, so it only holds the dataset from the last conversion.
    ''' </summary>
    Private _LastDatasetKNE As DataBaseKNE
    Private _LastDatasetOBE As DataBaseOBE

    '------------------------------------------------------------------------------------
    Friend Sub New(log As ILog)
        _log = log
    End Sub

    Friend Sub New(parent As Session)
        _session = parent
        _log = parent.Log
    End Sub

    '' damit darüber z.B. das Löschen des Logs durchführbar ist
    Friend ReadOnly Property Log As ILog
        Get
            Return _log
        End Get
    End Property

    Public ReadOnly Property CountFilesOK As Integer
        Get
            Return _CountFilesOK
        End Get
    End Property

    Public ReadOnly Property CountFilesError As Integer
        Get
            Return _CountFilesError
        End Get
    End Property

    Public ReadOnly Property LastDatasetKNE As DataBaseKNE

        Get
            Return _LastDatasetKNE
        End Get
    End Property

    Public ReadOnly Property LastDatasetOBE As DataBaseOBE

        Get
            Return _LastDatasetOBE
        End Get
    End Property

    '------------------------------------------------------------------------------------

    Public Function Convert(fullFilenameOrFoldername As String, targetFolder As String, archiveFolder As String, fiscalYearStart As Date) As ConvertResult

        '' Initialisierung
        _CountFilesOK = 0
        _CountFilesError = 0

        '' Fallauswahl: Einzeldatei oder Ordner
        If System.IO.File.Exists(fullFilenameOrFoldername) Then
            ' The ResultLevel is not used here; the outcome is read afterwards from the counters.
            ConvertFile(fullFilenameOrFoldername, targetFolder, archiveFolder, fiscalYearStart)
        ElseIf System.IO.Directory.Exists(fullFilenameOrFoldername) Then
            ConvertFolder(fullFilenameOrFoldername, targetFolder, archiveFolder, fiscalYearStart)
        Else
            '' weder das Eine noch das Andere: Fehlermeldung und Abbruch
            _CountFilesError += 1
            ' A path that is neither a file nor a folder counts as one error file, giving
            ' FilesRead 1 and FilesMapped 0.
            _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errDatevFileNotFound, fullFilenameOrFoldername))
        End If
        '' Statistik und Ergebnis
        _log.AddLogEntry(LogTypes.Info, String.Format(My.Resources.infoProcessedTotal, CountFilesOK, CountFilesError))

        ' Built only from the counters. For example, a folder with three matching files, one of
        ' which fails, gives FilesRead 3 and FilesMapped 2; FilesWithWarning is not filled here.
        Return New ConvertResult With {.FilesRead = CountFilesOK + CountFilesError, .FilesMapped = CountFilesOK}
    End Function

    Public Function Convert(fullFilenames As IEnumerable(Of String)) As ConvertResult
        '' vom Session aus aufzurufen (Alleineintritt)

        '' Parameter aus der Session zusammenbauen
        With _session.MandateSettings.MandateSettingsRow
            ' The target folder, fiscal year start and archive path come from the mandate settings
            ' row; the archive path is passed through GetArchivePathWithDate before use.
            Dim TargetFolder = .ExportPath
            Dim FiscalYearStart = .FiscalYear
            Dim ArchiveFolder = .ArchivePath
            ArchiveFolder = _session.GetArchivePathWithDate(ArchiveFolder)

            Return Convert(fullFilenames, TargetFolder, ArchiveFolder, FiscalYearStart)

        End With
    End Function

    ''' <summary>
    ''' OK and Warning both count as mapped, and Warning also counts toward FilesWithWarning; Error
    ''' only raises FilesRead. For example, OK, Warning and Error give FilesRead 3, FilesMapped 2
    ''' and FilesWithWarning 1.
    ''' </summary>
    Private Function Convert(fullFilenames As IEnumerable(Of String), targetFolder As String, archiveFolder As String, fiscalYearStart As Date) As ConvertResult

        Dim Result = New ConvertResult()
        '' Initialisierung
        Result.FilesRead = 0
        Result.FilesMapped = 0
        For Each CurrentName In fullFilenames
            Result.FilesRead += 1
            Select Case ConvertFile(CurrentName, targetFolder, archiveFolder, fiscalYearStart)
                Case ResultLevel.OK
                    Result.FilesMapped += 1
                Case ResultLevel.Warning
                    Result.FilesMapped += 1
                    Result.FilesWithWarning += 1
            End Select
        Next
        Return Result
    End Function

    Private Function ConvertFolder(foldername As String, targetFolder As String, archiveFolder As String, fiscalYearStart As Date) As Boolean

        Dim Result = True
        '' Fehlermeldung, wenn Ordner nicht da oder leer
        '' Dateien einzeln durcharbeiten

        ' Zuerst die Files aufsammeln
        Dim files = System.IO.Directory.GetFiles(foldername)
        ' The whole file name is upper-cased and matched with Like, where each ? stands for
        ' exactly one character. "ed00001" matches ED?????, but "ED0001" and "DE001.TXT" do not.
        ' Every name that passes therefore starts with ED, DE, EV or DV.
        Dim FilesToMap As IEnumerable(Of String) = files.Where(Function(f)
                                                                   Dim Name = IO.Path.GetFileName(f).ToUpper()
                                                                   Return Name Like "EV??" OrElse
                                                                           Name Like "ED?????" OrElse
                                                                           Name Like "DV??" OrElse
                                                                           Name Like "DE???"
                                                               End Function).ToList()

        If FilesToMap.Count > 0 Then
            Dim ConvertResult = Me.Convert(FilesToMap, targetFolder, archiveFolder, fiscalYearStart)
            ' Returns False as soon as any file ended in Error.
            If ConvertResult.FilesMapped < ConvertResult.FilesRead Then
                Result = False
            End If

        Else
            ' A folder with no matching files counts as one error file.
            Result = False
            _CountFilesError += 1
            _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errNoDatevFilesInFolder, foldername))
        End If

        Return Result
    End Function

    Private Function ConvertFile(fullFilename As String, targetFolder As String, archiveFolder As String, fiscalYearStart As Date) As ResultLevel
        '' Steuerung: jeweiligen Konverter rufen und passende Logging-Einträge machen
        Dim Result = ResultLevel.OK

        Dim TargetFilename As String = Nothing


        Dim IsManagementInfoEv = False
        Dim IsUnknown = False
        Dim FileName = System.IO.Path.GetFileName(fullFilename)
        ' A name shorter than two characters cannot be checked for a prefix and is treated as
        ' unknown.
        If FileName.Length < 2 Then
            IsUnknown = True
        Else
            ' Only the first two characters decide, without regard to case, so "ed1" is still sent
            ' to the KNE converter.
            Select Case FileName.Substring(0, 2).ToUpper()
                Case "ED"
                    Result = Me.ConvertKNEFile(fullFilename, targetFolder, archiveFolder, fiscalYearStart, TargetFilename)
                Case "DE"
                    Result = ConvertOBEFile(fullFilename, targetFolder, archiveFolder, fiscalYearStart, TargetFilename)
                Case "EV", "DV"
                    ' EV and DV files are not converted; TargetFilename stays Nothing, and that
                    ' value goes into the info message.
                    IsManagementInfoEv = True
                Case Else
                    IsUnknown = True
            End Select
        End If

        '' Fehler und Warnungen hat der Mapper selber protokolliert
        If Result <= ResultLevel.Warning Then
            _CountFilesOK += 1
            ' The file is archived before the log entry is written. If the move throws, the
            ' exception leaves ConvertFile with the OK counter already raised.
            MoveFileToArchiveFolder(fullFilename, archiveFolder)
            If IsManagementInfoEv Then
                _log.AddLogEntry(LogTypes.Info, String.Format(My.Resources.infoProcessedManagementFile, fullFilename, TargetFilename))
            ElseIf IsUnknown Then
                ' An unknown file is reported to the caller as Warning, so the list overload
                ' counts it as both mapped and warned.
                Result = ResultLevel.Warning
                _log.AddLogEntry(LogTypes.Warning, String.Format(My.Resources.warningProcessedUnknownFile, fullFilename))
            Else
                If Result = ResultLevel.Warning Then
                    _log.AddLogEntry(LogTypes.Warning, String.Format(My.Resources.infoProcessedFileWarning, fullFilename, TargetFilename))
                Else
                    _log.AddLogEntry(LogTypes.Info, String.Format(My.Resources.infoProcessedFileOK, fullFilename, TargetFilename))
                End If
            End If
        Else
            ' A file that ended in Error is not archived and stays where it was.
            _CountFilesError += 1
            _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errProcessedFileError, fullFilename))
        End If
        Return Result
    End Function

    ''' <summary>
    ''' targetFilename is set only when the export ends at OK or Warning.
    ''' </summary>
    Private Function ConvertKNEFile(fullFilename As String, targetFolder As String, archiveFolder As String, fiscalYearStart As Date, ByRef targetFilename As String) As ResultLevel
        Dim Result = ResultLevel.OK
        Dim MyDatabase As New DataBaseKNE
        ' The reader writes its own error details to the same log; the entry below adds only a
        ' summary line.
        Dim Reader As New KNERead(_log)
        Dim sourceFilename = System.IO.Path.GetFileName(fullFilename)

        '' 1. Lesen
        If Reader.ReadEDFile(fullFilename, MyDatabase) <> Declarations.ReadReturnValue.ReadOK Then
            '' Fehler protokolliert der Reader selber
            Result = ResultLevel.Error
            _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errErrorReadingKneFile, fullFilename))
        End If

        '' Vorhalt für Testausgaben
        _LastDatasetKNE = MyDatabase

        '' 2. Schreiben, wenn erfolgreich gelesen
        If Result <= ResultLevel.Warning Then
            Dim writer As New DatevCsvWriter(_session, _log)
            ' Universal.Max of the read level and the writer's level decides the result, which is
            ' then checked against Warning again.
            Result = Universal.Max(Result, writer.ExportToCsv(MyDatabase, sourceFilename, targetFolder, fiscalYearStart))
            If Result <= ResultLevel.Warning Then
                targetFilename = writer.TargetFilename
            Else
                '' ggf. Kosmetik
                Result = ResultLevel.Error
            End If
        End If
        Return Result
    End Function

    Private Function ConvertOBEFile(fullFilename As String, targetFolder As String, archiveFolder As String, fiscalYearStart As Date, ByRef targetFilename As String) As ResultLevel
        Dim Result = ResultLevel.OK
        Dim MyDatabaseOBE As New DataBaseOBE
        Dim Reader As New OBERead(_log)
        Dim MyDatabaseKNE As New DataBaseKNE
        Dim sourceFilename = System.IO.Path.GetFileName(fullFilename)

        '' step 1: read data file
        If Reader.ReadDEFile(fullFilename, MyDatabaseOBE) <> Declarations.ReadReturnValue.ReadOK Then
            '' Fehler protokolliert der Reader selber
            Result = ResultLevel.Error
            ' Even after a failed read, the dataset is still copied into _LastDatasetOBE below so
            ' it can be inspected.
            _log.AddLogEntry(LogTypes.Failure, String.Format(My.Resources.errErrorReadingObeFile, fullFilename))
        End If

        '' Vorhalt für Testausgaben „in flagranti“
        _LastDatasetOBE = CType(MyDatabaseOBE.Copy(), DataBaseOBE)

        '' step 2 (if successful): transfer OBE -> KNE
        If Result <= ResultLevel.Warning AndAlso Not New ObeToKneTransferer(_log).TransferObeToKne(MyDatabaseOBE, MyDatabaseKNE) Then
            Result = ResultLevel.Error
        End If
        '' Vorhalt (analog zu ED-Datei)
        _LastDatasetKNE = MyDatabaseKNE

        '' step 3 (if successful): export
        If Result <= ResultLevel.Warning Then
            Dim exporter As New DatevCsvWriter(_session, _log)

            ' Same export step as for ED files, using the transferred DataBaseKNE.
            Result = Universal.Max(Result, exporter.ExportToCsv(MyDatabaseKNE, sourceFilename, targetFolder, fiscalYearStart))
            If Result <= ResultLevel.Warning Then
                targetFilename = exporter.TargetFilename
            Else
                ' Any level above Warning is reduced to Error.
                Result = ResultLevel.Error
            End If
        End If
        Return Result
    End Function

    ''' <summary>
    ''' When archiveFolder is empty or Nothing, the input file stays where it is.
    ''' </summary>
    Private Sub MoveFileToArchiveFolder(fullFilename As String, archiveFolder As String)
        '' Verschieben der Eingabedatei in Archiv-Ordner (USt.-Tabelle etc. interessiert nicht)
        If Not String.IsNullOrEmpty(archiveFolder) Then
            ' A timestamp goes in before the extension: "DE001.txt" becomes
            ' "DE001_yyyyMMdd-HH_mm_ss.txt", and "ED00001" gets no extension.
            Dim ArchiveFileName = System.IO.Path.Combine(archiveFolder,
                                                         $"{IO.Path.GetFileNameWithoutExtension(fullFilename)}_{Now:yyyyMMdd-HH_mm_ss}{IO.Path.GetExtension(fullFilename)}")
            ' A copy archived within the same second is deleted, because File.Move throws when the
            ' target already exists.
            If IO.File.Exists(ArchiveFileName) Then
                IO.File.Delete(ArchiveFileName)
            End If
            IO.File.Move(fullFilename, ArchiveFileName)
        End If
    End Sub

End Class
