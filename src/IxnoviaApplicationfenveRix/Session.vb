' Manages one mandate's working session. The full constructor loads that mandate's XML database
' into a DataSession through oblaDor.xmlDBManager, calls its auto-backup, checks the version, and
' turns manager exceptions into session exceptions. Settings, account mappings and the log are
' created lazily on first access and dropped on Dispose. Convert validates the licence, the
' settings and the mappings, then sends .csv files from the import path to AccountMapper and every
' other file to MailingMapper, sums their counts and appends the mandate settings to the log. Save
' and DeleteDataSet act only while a writable, undeleted manager exists.
Imports System.IO

Friend Class Session
    Implements IDisposable

    ''' <summary>
    ''' Raised only through OnMandateSettingsChanged, which packs the mandate number, name and
    ''' account-mapping flag into the event args.
    ''' </summary>
    Friend Event MandateSettingsChanged(sender As Object, e As SettingsChangedEventArgs)
    ''' <summary>
    ''' Raised at the end of a Convert run that passed all checks, after the summary entry is
    ''' logged.
    ''' </summary>
    Friend Event FilesConverted(sender As Object)


    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used, while CreateDataBase and Convert
    ''' read members of it.
    ''' </summary>
    Private _Converter As Converter = Nothing
    ''' <summary>
    ''' Nothing until the full constructor assigns it, and again after DeleteDataSet or Dispose;
    ''' Save and DeleteDataSet test for this.
    ''' </summary>
    Private _XMLDBManager As oblaDor.xmlDBManager = Nothing
    Private _DataSet As DataSession = Nothing
    ''' <summary>
    ''' -1 marks a session built without a mandate.
    ''' </summary>
    Private _MandateID As Integer = -1
    Private _MandateSettings As MandateSettings = Nothing
    Private _AccountMappings As AccountMappings = Nothing
    Private _Log As Log = Nothing
    ''' <summary>
    ''' Also stops the lazy properties from creating new objects.
    ''' </summary>
    Private _DisposedValue As Boolean = False ' Dient zur Erkennung redundanter Aufrufe
    Private _EnableProgressForms As Boolean = True

    ''' <summary>
    ''' Every failure leaves as a session exception except a user abort, which is rethrown.
    ''' </summary>
    Friend Sub New(Parent As Converter, MandateID As Integer, EnableProgressForms As Boolean)
        ' These stay empty if the mandate lookup fails, so the error messages then get an empty
        ' name and number.
        Dim MandateNo As String = ""
        Dim MandateName As String = ""

        _Converter = Parent
        _MandateID = MandateID
        _EnableProgressForms = EnableProgressForms
        Try
            _DataSet = New DataSession

            ' FindByMandateID returns Nothing for an unknown ID; the member access then throws and
            ' lands in the general Catch below.
            With Parent.DataSet.tabMandateList.FindByMandateID(MandateID)
                MandateNo = .MandateNo
                MandateName = .MandateName
                ' CreateDataBase is passed as the fill callback; the version string here must
                ' match the one it writes and the one checked below.
                _XMLDBManager = New oblaDor.xmlDBManager("Software\ixnovia\fenveRix\Settings",
                                                                 _DataSet,
                                                                 MandateID.ToString & ".XML",
                                                                 "18.1.1",
                                                                 "fenveRix.V1-DataLock.XML",
                                                                 AddressOf Me.CreateDataBase,
                                                                 Nothing)
                With _XMLDBManager
                    ' These are set before Load, so they are already in place when loading runs.
                    .LoadWhenLocked = False
                    .ThrowExceptionWhenLocked = False
                    .EnableProgressForms = EnableProgressForms
                    .CreateIfDoesntExist = True
                    .MinimumShowTime = 1000
                End With


                _XMLDBManager.Load()
                ' The backup name is set after Load and before AutoBackUp is called.
                _XMLDBManager.AutoBackupFileName = MandateID.ToString & "_SIC.XML"
                _XMLDBManager.AutoBackUp()

                ' An ApplicationException thrown here falls to the general Catch, which closes the
                ' manager and reports message 8 with this text and the stack trace.
                If Me.DataBaseVersion <> "18.1.1" Then
                    Throw New ApplicationException("Datenbankversion der Session " & Me.DataBaseVersion &
                                                   " weicht von der angeforderen Datenbankversion 18.1.1 ab.")
                End If
            End With
        Catch ex As oblaDor.xmlDBManager.DataBaseIsLockedException
            ' The specific manager exceptions map to fixed messages, filled with the mandate name
            ' and number where the message takes them.
            Throw New MandateLockedException()
        Catch ex As oblaDor.xmlDBManager.DataBaseCanNotLockException
            Throw New SessionInitFailedException(Converter.Messenger.Message(5).Text(MandateName, MandateNo))
        Catch ex As oblaDor.xmlDBManager.DataBaseCanNotUnlockException
            Throw New SessionInitFailedException(Converter.Messenger.Message(6).Text(MandateName, MandateNo))

        Catch ex As oblaDor.xmlDBManager.DataBaseCreateException
            Throw New SessionInitFailedException(Converter.Messenger.Message(7).Text())

        Catch ex As oblaDor.xmlDBManager.UserAbortedException
            ' A user abort reaches the caller unwrapped.
            Throw ex

        Catch ex As Exception
            ' The data loaded before the failure is unlocked again.
            _XMLDBManager?.Close()
            ' The original message and stack trace go in as the third text parameter.
            Throw New SessionInitFailedException(
                Converter.Messenger.Message(8).Text(MandateName, MandateNo, ex.Message & ControlChars.NewLine & ex.StackTrace))
        End Try
    End Sub

    ''' <summary>
    ''' Builds only an empty DataSession with no manager and no Converter, so Save and DeleteDataSet
    ''' do nothing and MandateID stays -1.
    ''' </summary>
    Friend Sub New()
        _DataSet = New DataSession()
    End Sub

    Friend ReadOnly Property Parent As Converter
        Get
            Return _Converter
        End Get
    End Property

    ''' <summary>
    ''' Created on first access and then cached; after Dispose the field is Nothing and the flag
    ''' blocks re-creation, so Nothing is returned.
    ''' </summary>
    Friend ReadOnly Property MandateSettings As MandateSettings
        Get
            If Not _DisposedValue AndAlso _MandateSettings Is Nothing Then
                _MandateSettings = New MandateSettings(Me)
            End If

            Return _MandateSettings
        End Get
    End Property

    ''' <summary>
    ''' Same lazy caching, which stops after disposal, as MandateSettings.
    ''' </summary>
    Friend ReadOnly Property AccountMappings As AccountMappings
        Get
            If Not _DisposedValue AndAlso _AccountMappings Is Nothing Then
                _AccountMappings = New AccountMappings(Me)
            End If

            Return _AccountMappings
        End Get
    End Property

    ''' <summary>
    ''' Same lazy caching, which stops after disposal, as MandateSettings.
    ''' </summary>
    Friend ReadOnly Property Log As Log
        Get
            If Not _DisposedValue AndAlso _Log Is Nothing Then
                _Log = New Log(Me)
            End If

            Return _Log
        End Get
    End Property

    Friend ReadOnly Property DataSet As DataSession
        Get
            Return _DataSet
        End Get
    End Property

    ''' <summary>
    ''' Reads the first row of the version table, trimmed; an empty table makes Rows(0) throw.
    ''' </summary>
    Friend ReadOnly Property DataBaseVersion As String
        Get
            Return _DataSet.tabDataBaseVersion.Rows(0).Item("Version").ToString.Trim
        End Get
    End Property

    Friend ReadOnly Property MandateID As Integer
        Get
            Return _MandateID
        End Get
    End Property

    Friend Property EnableProgressForms As Boolean
        Get
            Return _EnableProgressForms
        End Get
        Set(value As Boolean)
            ' Stored even without a manager; Save applies the stored value again before each save.
            _EnableProgressForms = value
            If _XMLDBManager IsNot Nothing Then
                _XMLDBManager.EnableProgressForms = _EnableProgressForms
            End If
        End Set
    End Property

    ''' <summary>
    ''' Other objects call this to broadcast a settings change; handlers receive this session as the
    ''' sender.
    ''' </summary>
    Friend Sub OnMandateSettingsChanged(MandateNo As String, MandateName As String, doAccountMapping As Boolean)
        RaiseEvent MandateSettingsChanged(Me, New SettingsChangedEventArgs(MandateNo, MandateName, doAccountMapping))
    End Sub

    ''' <summary>
    ''' Each failed check logs a Failure entry and clears CanConvert, but the later checks still
    ''' run, so one call reports every blocking problem; the counts stay zero when no mapper runs.
    ''' </summary>
    Friend Function Convert() As ConvertResult
        Dim FilesForMailingMapper As IEnumerable(Of String)
        Dim CanConvert As Boolean = True
        Dim ValidationResult As Dictionary(Of String, List(Of ValidateResult)) = Nothing

        ' Convert is the implicit return variable; its fields are summed from the mappers below.
        Convert.FilesMapped = 0
        Convert.FilesRead = 0
        Convert.FilesWithWarning = 0

        ' Überprüfen, ob Datei konvertiert werden kann (z.B. neue Datei vorhanden, Kontenüberleitungen ok und so
        ' Wenn neue Dateien vorhanden, Datei mit Debitoren/Kreditoren finden
        Me.Log.Clear()
        ' The log was cleared just above, so it holds only this run's entries.
        If _Converter.Licencer.IsToIgnore Then
            CanConvert = False
            Me.Log.AddLogEntry(LogTypes.Failure, "Ohne gültige Lizenz können keine Dateien konvertiert werden." & ControlChars.NewLine &
                                                 "Wenden Sie sich an die ixnovia-Kundenbetreuung.")
        End If

        If Not _MandateSettings.Validate(ValidationLevel.Convert) Then
            CanConvert = False
            Me.Log.AddLogEntry(LogTypes.Failure, "Die Mandanten-Einstellungen sind fehlerhaft." & ControlChars.NewLine &
                                                 "Bitte korrigieren Sie die fehlerhaften Angaben und starten Sie die Umwandlung erneut.")
        End If

        Dim FilesToRead() As String

        ' Mapping validation runs only for mandates that map accounts; the result is a dictionary
        ' from a text key to that key's list of results.
        If _MandateSettings.MandateSettingsRow.DoAccountMapping Then
            ValidationResult = Me.AccountMappings.Validate(ValidationLevel.Convert)
            If ValidationResult IsNot Nothing AndAlso ValidationResult.Count > 0 Then
                CanConvert = False
                With ValidationResult.GetEnumerator
                    While .MoveNext
                        With .Current
                            ' For each key a general Failure entry is written, then one entry that
                            ' joins the key with every result's text on separate lines; for
                            ' example, a key with two results gives a three-line entry.
                            Me.Log.AddLogEntry(LogTypes.Failure,
                                               "Die Kontenüberleitungen sind fehlerhaft." & ControlChars.NewLine &
                                               "Beachten Sie die nachfolgenden Meldungen hierzu und beseitigen Sie die Fehler im Konverter.")
                            Dim ErrorMessage As String = .Key
                            With .Value.GetEnumerator()
                                While .MoveNext
                                    With .Current
                                        ' Each result's MessageID selects the message, and
                                        ' MsgParams fills it.
                                        ErrorMessage = ErrorMessage & ControlChars.NewLine &
                                                       Converter.Messenger.Message(.MessageID).Text(.MsgParams)
                                    End With
                                End While
                            End With
                            Me.Log.AddLogEntry(LogTypes.Failure, ErrorMessage)
                        End With
                    End While
                End With
            End If
        End If

        If CanConvert Then
            ' Directory.GetFiles lists only files directly in the import path; subfolders are not
            ' searched.
            FilesToRead = Directory.GetFiles(_MandateSettings.MandateSettingsRow.ImportPath)
            If FilesToRead Is Nothing OrElse FilesToRead.Count = 0 Then
                CanConvert = False
                Me.Log.AddLogEntry(LogTypes.Failure,
                                   "Im Importpfad " & ControlChars.CrLf &
                                   _MandateSettings.MandateSettingsRow.ImportPath & ControlChars.CrLf &
                                   "befinden sich keine Dateien zum umwandeln.")
            End If
        End If

        If CanConvert Then
            Dim FilesToConvert As IEnumerable(Of String) =
                    (From f As String In FilesToRead Where Path.GetFileName(f).ToLower Like "*.csv").ToList
            ' Every listed file that isn't a .csv goes to the mailing mapper; for example, a.CSV
            ' and b.txt split into {a.CSV} and {b.txt}.
            FilesForMailingMapper = From f In FilesToRead Where Not FilesToConvert.Contains(f)
            If FilesToConvert.Any Then
                ' The account mapper adds only its read and mapped counts; it adds nothing to
                ' FilesWithWarning.
                With New AccountMapper(Me).Convert(FilesToConvert.ToArray())
                    Convert.FilesRead += .FilesRead
                    Convert.FilesMapped += .FilesMapped
                End With
            End If

            If FilesForMailingMapper.Any Then
                ' Only the mailing mapper supplies the warning count.
                With New MailingMapper(Me).Convert(FilesForMailingMapper)
                    Convert.FilesRead += .FilesRead
                    Convert.FilesMapped += .FilesMapped
                    Convert.FilesWithWarning += .FilesWithWarning
                End With
            End If

            ' The totals cover both mappers: 3 csv files read and 2 mapped, plus 1 other file read
            ' and mapped, give 4 and 3.
            Me.Log.AddLogEntry(LogTypes.Info,
                               "Anzahl der eingelesenen Dateien: " & Convert.FilesRead.ToString & ControlChars.NewLine &
                               "Anzahl der verarbeiteten Dateien: " & Convert.FilesMapped.ToString)
            ' Fires whenever the checks passed, even if no file was mapped.
            RaiseEvent FilesConverted(Me)
        End If

        ' The settings listing is appended only to a run that passed the checks.
        If CanConvert Then
            AddMandateSettingsToLogFile()

        End If
    End Function

    ''' <summary>
    ''' Reads a text log as code page 1252 and writes it through alteTor.alteTor to a PDF named by
    ''' replacing .txt with .pdf, so log.txt gives log.pdf.
    ''' </summary>
    Protected Friend Sub PrintLogFileAsPdf(logFileName As String)
        Dim pdfManager As alteTor.alteTor
        Dim logFileContent As String
        Dim pdfFileName As String

        pdfManager = New alteTor.alteTor()
        logFileContent = File.ReadAllText(logFileName, Text.Encoding.GetEncoding(1252))
        pdfFileName = logFileName.Replace(".txt", ".pdf")
        pdfManager.CreatePDFFromString(logFileContent, pdfFileName)
    End Sub

    ''' <summary>
    ''' Writes one Info entry per setting from the session's settings row, then, when account
    ''' mapping is on, a table of every live mapping row.
    ''' </summary>
    Protected Friend Sub AddMandateSettingsToLogFile()
        Dim txt As String
        With (_MandateSettings.MandateSettingsRow)
            Me.Log.AddLogEntry(LogTypes.Info, "Mandanteneinstellungen:" & ControlChars.NewLine &
                                "-----------------------------------------------------------")
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Mandanten-Name:         {0}", .MandateName))
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Mandanten-Nr:           {0}", .MandateNo))
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Berater-Nr:             {0}", .DatevAdvisorNo))
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Diktatkürzel:           {0}", .Initials))
            Dim txtLockingUp As String

            ' The Boolean is shown as ja or nein.
            If .LockingUp Then txtLockingUp = "ja" Else txtLockingUp = "nein"
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Festschreibung:         {0}", txtLockingUp))
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Beginn Wirtschaftsjahr: {0:dd.MM.yyyy}", .FiscalYear))
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Sachkontenlänge:        {0}", .OldImpersonalAccountsLength))
            If .DoAccountMapping Then
                ' Old and new lengths appear only for mandates that map accounts.
                Me.Log.AddLogEntry(LogTypes.Info, String.Format("Alte Sachkontenlänge:   {0}", .OldImpersonalAccountsLength))
                Me.Log.AddLogEntry(LogTypes.Info, String.Format("Neue Sachkontenlänge:   {0}", .NewImpersonalAccountsLength))
            End If
            ' The note about adjusted account numbers is added only for this special
            ' account-handling mode.
            If .SpecialAccountHandling = SpecialAccountHandling.OpelCDK Then
                txt = "Für den Import aus dem Warenwirtschaftssystem Opel CDK wurde "
                txt = txt & ControlChars.NewLine &
                    "folgende Anpassung der Kontennummern durchgeführt:"
                txt = txt & ControlChars.NewLine &
                    "Bei Sachkonten wurde vorne eine 0 entfernt."
                txt = txt & ControlChars.NewLine &
                    "Bei Personenkonten wurde hinten eine 0 entfernt."
                Me.Log.AddLogEntry(LogTypes.Info, txt)
            End If
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Importpfad:             {0}", .ImportPath))
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Exportpfad:             {0}", .ExportPath))
            Me.Log.AddLogEntry(LogTypes.Info, String.Format("Archivpfad:             {0}", .ArchivePath))

            If .DoAccountMapping Then
                Me.Log.AddLogEntry(LogTypes.Info,
                                   "Kontenüberleitungen:" & ControlChars.NewLine &
                                   "-----------------------------------------------------------")

                txt = "Automatische Überleitung Personenkonten: " & ControlChars.NewLine
                ' Each personal-account mode gets its own text; a value not listed leaves only the
                ' heading.
                Select Case .PersonalAccountMode
                    Case PersonalAccountMappingMode.NoMapping
                        txt = txt & "Keine automatische Überleitung"
                    Case PersonalAccountMappingMode.PadWithZeros
                        txt = txt & "Rechts mit Nullen ergänzen auf Sachkontenlänge + 1"
                    Case PersonalAccountMappingMode.AddConstantValue
                        txt = txt & "Wert aufaddieren: " & .AddValueForPersonalAccount.ToString
                End Select
                Me.Log.AddLogEntry(LogTypes.Info, txt)
                ' The header and the rows share one format: accounts right-aligned in 10
                ' characters and keys left-aligned in 12, each indented by four spaces; account
                ' 1200 prints as six spaces and then 1200.
                Me.Log.AddLogEntry(LogTypes.Info,
                                   String.Format("    {0,10}  {1,-12}  {2,10}  {3,-12}",
                                                 "altes", "alter", "neues", "neuer") &
                                   ControlChars.NewLine &
                                   String.Format("    {0,10}  {1,-12}  {2,10}  {3,-12}",
                                                 "Konto", "BU-Schlüssel", "Konto", "BU-Schlüssel"))
                ' Deleted and detached rows are skipped because their current field values can't
                ' be read; the rest are sorted by old account, then by old booking key.
                For Each MappingRow As DataSession.tabAccountMappingsRow In _
                        (From m As DataSession.tabAccountMappingsRow In Me.DataSet.tabAccountMappings
                         Where Not {DataRowState.Deleted, DataRowState.Detached}.Contains(m.RowState)
                         Select m
                         Order By m.OldAccount, m.OldBookingKey)

                    Me.Log.AddLogEntry(LogTypes.Info,
                                       String.Format("    {0,10}  {1,-12}  {2,10}  {3,-12}",
                                                     MappingRow.OldAccount, MappingRow.OldBookingKey,
                                                     MappingRow.NewAccount, MappingRow.NewBookingKey))
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns archivePath joined with a folder named for today's year and month as yyyy-MM,
    ''' creating that folder when missing, so archived files group by month.
    ''' </summary>
    Protected Friend Function GetArchivePathWithDate(archivePath As String) As String
        Dim directoryNameWithYearAndMonth,
            archivePathWithYearAndMonth As String

        directoryNameWithYearAndMonth = Date.Today.ToString("yyyy-MM")
        archivePathWithYearAndMonth = System.IO.Path.Combine(archivePath, directoryNameWithYearAndMonth)
        If Not System.IO.Directory.Exists(archivePathWithYearAndMonth) Then
            System.IO.Directory.CreateDirectory(archivePathWithYearAndMonth)
        End If
        GetArchivePathWithDate = archivePathWithYearAndMonth
    End Function

    ''' <summary>
    ''' Fill callback for a new database; it reads _Converter and _MandateID, which the constructor
    ''' sets before creating the manager.
    ''' </summary>
    Friend Sub CreateDataBase(DataSetToFill As System.Data.DataSet)
        Dim DataSetToCreate As DataSession = DirectCast(DataSetToFill, DataSession)

        With DataSetToCreate.tabDataBaseVersion
            .Clear()
            ' Writes the version that the constructor checks, so a newly created database passes
            ' that check.
            .AddtabDataBaseVersionRow("18.1.1")
            .AcceptChanges()
        End With

        ' Name and number come from the parent's mandate list; the lengths start at 0 and the
        ' paths empty.
        Dim mandateListRow As DataBase.tabMandateListRow = _Converter.DataSet.tabMandateList.FindByMandateID(_MandateID)
        With DataSetToCreate.tabMandateSettings
            Dim newMandateSettingsrow As DataSession.tabMandateSettingsRow

            .Clear()
            newMandateSettingsrow = .NewtabMandateSettingsRow
            With newMandateSettingsrow
                .MandateID = mandateListRow.MandateID
                .MandateName = mandateListRow.MandateName
                .MandateNo = mandateListRow.MandateNo
                .OldImpersonalAccountsLength = 0
                .NewImpersonalAccountsLength = 0
                .ImportPath = ""
                .ExportPath = ""
                .ArchivePath = ""
            End With
            .AddtabMandateSettingsRow(newMandateSettingsrow)
            ' AcceptChanges marks the seeded row unchanged.
            newMandateSettingsrow.AcceptChanges()
        End With

        ' Seeds nine fixed file-info rows with IDs 0 to 8.
        With DataSetToCreate.tabDatevFileInfos
            .Clear()
            .AddtabDatevFileInfosRow(0, "AnlagBS", 63, "", "",
                                     "Kontonummer,KontonummerSoll,KontonummerHaben")
            .AddtabDatevFileInfosRow(1, "LerndatBK", 71, "BU-Schlüssel", "Gegenkonto", "Bankverbindung")
            .AddtabDatevFileInfosRow(2, "LerndatKA", 72, "BU-Schlüssel", "Gegenkonto", "Kassenkonto")
            .AddtabDatevFileInfosRow(3, "LerndatRE", 73, "BU-Schlüssel", "Sachkonto", "")
            .AddtabDatevFileInfosRow(4, "WiederkehrBuchungen", 65, "BU-Schlüssel", "Gegenkonto (ohne BU-Schlüssel)", "Kontonummer")
            .AddtabDatevFileInfosRow(5, "Buchungsstapel", 21, "BU-Schlüssel", "Gegenkonto (ohne BU-Schlüssel)", "Konto")
            .AddtabDatevFileInfosRow(6, "Sachkontenbeschriftungen", 20, "", "", "Konto")
            .AddtabDatevFileInfosRow(7, "Debitoren/Kreditoren", 16, "", "", "Konto")
            .AddtabDatevFileInfosRow(8, "Zahlungsbedinungen", 46, "", "", "")
        End With
    End Sub

    ''' <summary>
    ''' Saves only through a manager that exists, isn't read-only and isn't deleted; otherwise the
    ''' call does nothing.
    ''' </summary>
    Friend Sub Save(ByVal Emergency As Boolean)
        Dim DoSave As Boolean = True

        If _XMLDBManager Is Nothing Then DoSave = False
        If DoSave AndAlso _XMLDBManager.IsReadonly Then DoSave = False
        If DoSave AndAlso _XMLDBManager.IsDeleted Then DoSave = False

        If DoSave Then
            ' Applying the session flag here covers a change made while no manager existed.
            _XMLDBManager.EnableProgressForms = _EnableProgressForms
            _XMLDBManager.Save(Emergency)
        End If
    End Sub

    ''' <summary>
    ''' After deleting, the manager is closed, disposed and cleared, which turns later Save,
    ''' DeleteDataSet and Dispose calls into no-ops for it.
    ''' </summary>
    Friend Sub DeleteDataSet()
        Dim DoDelete As Boolean = True

        If _XMLDBManager Is Nothing Then DoDelete = False
        If DoDelete AndAlso _XMLDBManager.IsReadonly Then DoDelete = False
        If DoDelete AndAlso _XMLDBManager.IsDeleted Then DoDelete = False

        If DoDelete Then
            _XMLDBManager.Delete()
            _XMLDBManager.Close()
            _XMLDBManager.Dispose()
            _XMLDBManager = Nothing
        End If
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' A second call does nothing; the cached objects are only dropped, and the manager is
        ' closed but not disposed.
        If Not _DisposedValue Then
            If disposing Then
                If _XMLDBManager IsNot Nothing Then
                    _XMLDBManager.Close()
                    _XMLDBManager = Nothing
                End If

                If _MandateSettings IsNot Nothing Then
                    _MandateSettings = Nothing
                End If
                If _AccountMappings IsNot Nothing Then
                    _AccountMappings = Nothing
                End If
                If _Log IsNot Nothing Then
                    _Log = Nothing
                End If
            End If
        End If
        ' Set on every call, so the lazy properties return Nothing from here on.
        _DisposedValue = True
    End Sub

    ' Diese Codezeile fügt Visual Basic hinzu, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in dispose(disposing As Boolean) weiter oben ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
