' Maintains the session's account mapping table, whose rows translate an old account and old
' booking key into a new account and new booking key. Rows come from three sources: the default
' property with ID -1, bulk creation from a dictionary of needed account/key combinations, or a
' wholesale copy of another mandate's table through a temporary XML file. Validation works at
' three levels (the whole table, one row, one edit control), and each level ends in the per-value
' Validate. That method recomputes the validator bounds from the mandate settings on every call.
' It also carries _isImpersonalAccount from one call to the next, so an old account must be
' validated before its new account.
Imports oblaDor.Validators

Friend Class AccountMappings
    Private _Session As Session = Nothing
    ''' <summary>
    ''' Shared by the old and new booking key checks, with bounds fixed at 0 to 9999 by the
    ''' constructor.
    ''' </summary>
    Private _BookingKeyValidator As IntegerValidator = Nothing
    ''' <summary>
    ''' Its upper bound is not set in the constructor; the per-value Validate assigns it from the
    ''' mandate settings on every call.
    ''' </summary>
    Private _OldAccountsLengthValidator As IntegerValidator = Nothing
    ''' <summary>
    ''' Both bounds of this validator and of the personal one are overwritten on every call of the
    ''' per-value Validate, so the constructor's lower bounds do not last.
    ''' </summary>
    Private _NewAccountsLengthValidatorImpersonal As IntegerValidator = Nothing
    Private _NewAccountsLengthValidatorPersonal As IntegerValidator = Nothing
    ''' <summary>
    ''' Its bounds are assigned only in the AddValueForPersonalAccount branch of the per-value
    ''' Validate, and only while the mode is AddConstantValue.
    ''' </summary>
    Private _AddValueForPersonalAccountValidator As IntegerValidator = Nothing
    ''' <summary>
    ''' Set while validating OldAccount and read while validating NewAccount. It starts as True, so
    ''' a NewAccount checked before any OldAccount uses the impersonal range.
    ''' </summary>
    Private _isImpersonalAccount As Boolean = True

    Friend Sub New(ByVal Parent As Session)
        _Session = Parent

        _BookingKeyValidator = New IntegerValidator("BU-Schlüssel")
        With _BookingKeyValidator
            .BasicType = GetType(Integer)
            .LowerBound = 0
            .UpperBound = 9999
            .ZeroAllowed = True
            .EmptyAllowed = False
            .GeneralMessage = MessageID.BU_Key_Ungueltig
        End With

        _OldAccountsLengthValidator = New IntegerValidator("Altes Konto")
        With _OldAccountsLengthValidator
            .BasicType = GetType(Integer)
            .LowerBound = 0
            .ZeroAllowed = True
            .EmptyAllowed = False
            .GeneralMessage = MessageID.Konto_Ungueltig
        End With

        _NewAccountsLengthValidatorImpersonal = New IntegerValidator("Sachkonto")
        With _NewAccountsLengthValidatorImpersonal
            .BasicType = GetType(Integer)
            .LowerBound = 1
            .ZeroAllowed = True
            .EmptyAllowed = False
            .GeneralMessage = MessageID.Konto_Ungueltig
        End With

        _NewAccountsLengthValidatorPersonal = New IntegerValidator("Personenkonto")
        With _NewAccountsLengthValidatorPersonal
            .BasicType = GetType(Integer)
            .LowerBound = 1
            .ZeroAllowed = True
            .EmptyAllowed = False
            .GeneralMessage = MessageID.Konto_Ungueltig
        End With

        _AddValueForPersonalAccountValidator = New IntegerValidator("Additionswert")
        With _AddValueForPersonalAccountValidator
            .BasicType = GetType(Integer)
            .EmptyAllowed = True
            .GeneralMessage = MessageID.Additionswert_Ungueltig
        End With

    End Sub

    Friend ReadOnly Property Parent As Session
        Get
            Return _Session
        End Get
    End Property

    ''' <summary>
    ''' A new view is built on every access: no row filter, sorted by old account and then by old
    ''' booking key, and current rows only, so deleted rows are left out.
    ''' </summary>
    Friend ReadOnly Property AccountMappingsView As DataView
        Get
            Return New DataView(_Session.DataSet.tabAccountMappings, "", "OldAccount, OldBookingKey", DataViewRowState.CurrentRows)
        End Get
    End Property

    ''' <summary>
    ''' ID -1 creates, adds and returns a blank row. Any other ID is looked up by the table's
    ''' primary key, and an ApplicationException is thrown when no row has that ID.
    ''' </summary>
    Default Friend Overloads ReadOnly Property AccountMappingRow(ByVal AccountMappingID As Integer) As DataSession.tabAccountMappingsRow
        Get
            Dim ARow As DataSession.tabAccountMappingsRow = Nothing

            Select Case AccountMappingID
                Case -1 ' -1 entspricht Neuanlage einer Tabellenzeile 
                    Dim NewRow As DataSession.tabAccountMappingsRow = _Session.DataSet.tabAccountMappings.NewtabAccountMappingsRow
                    NewRow.OldAccount = 0
                    NewRow.OldBookingKey = ""
                    NewRow.NewAccount = ""
                    NewRow.NewBookingKey = ""

                    ' After AcceptChanges the added row counts as Unchanged rather than Added, so
                    ' change tracking on the table does not report it as new.
                    _Session.DataSet.tabAccountMappings.AddtabAccountMappingsRow(NewRow)
                    NewRow.AcceptChanges()
                    ARow = NewRow

                Case Else
                    Dim ExistingRow As DataSession.tabAccountMappingsRow
                    ExistingRow = _Session.DataSet.tabAccountMappings.FindByAccountMappingID(AccountMappingID)

                    If (ExistingRow Is Nothing) Then
                        Throw New ApplicationException("Die Zeile der Kontenüberleitung zur ID " & AccountMappingID.ToString & " konnte nicht gefunden werden.")
                    Else
                        ARow = ExistingRow
                    End If

            End Select

            Return ARow
        End Get
    End Property

    ' Sucht nach Konto/BU-Schlüsssel Kombinationen für die noch Überleitungen benötigt werden und erzeugt
    ' entsprechende Einträge
    Public Sub CreateNewMappings(ByVal NeededMappings As Dictionary(Of String, List(Of String)))

        ' Each dictionary key is an old account number as text and is converted with CInt, so a
        ' key that is not numeric throws an InvalidCastException.
        For Each BookingKeyByAccount In NeededMappings     ' Alle Konten

            For Each BookingKey In BookingKeyByAccount.Value ' Alle BU Schlüssel
                Dim FoundRowList As List(Of DataSession.tabAccountMappingsRow) = Nothing

                ' "0" and "" (after trimming) are treated as the same booking key: either one
                ' matches an existing row holding "" or "0". Any other key is compared untrimmed
                ' against OldBookingKey.
                Select Case BookingKey.Trim
                    Case "0", ""
                        ' Wenn kein BU Schlüssel, dann achte auf leer oder 0 Eintrag 
                        FoundRowList =
                                (From CurrentRow As DataSession.tabAccountMappingsRow In _Session.DataSet.tabAccountMappings
                                    Where (CurrentRow.RowState <> DataRowState.Deleted AndAlso
                                    CurrentRow.RowState <> DataRowState.Detached) AndAlso
                                    (CurrentRow.OldAccount = CInt(BookingKeyByAccount.Key) AndAlso (CurrentRow.OldBookingKey = "" OrElse CurrentRow.OldBookingKey = "0"))
                                ).ToList
                    Case Else
                        FoundRowList = (From CurrentRow As DataSession.tabAccountMappingsRow In _Session.DataSet.tabAccountMappings
                                      Where (CurrentRow.RowState <> DataRowState.Deleted AndAlso
                                        CurrentRow.RowState <> DataRowState.Detached) AndAlso
                                        (CurrentRow.OldAccount = CInt(BookingKeyByAccount.Key) AndAlso CurrentRow.OldBookingKey = BookingKey)
                                        ).ToList
                End Select


                ' Each new row is added to the table before the next query runs. A combination
                ' that appears twice in the input therefore produces only one row.
                If (FoundRowList Is Nothing) OrElse (FoundRowList.Count = 0) Then
                    ' Noch keine Zeile für diese Konto/BU-Schlüssel Kombi in Überleitungstabelle -> neue Überleitung anlegen.
                    Dim NewRow As DataSession.tabAccountMappingsRow = _Session.DataSet.tabAccountMappings.NewtabAccountMappingsRow()
                    NewRow.OldAccount = CInt(BookingKeyByAccount.Key)
                    ' The key is stored exactly as passed, without trimming.
                    NewRow.OldBookingKey = BookingKey
                    NewRow.NewAccount = ""
                    NewRow.NewBookingKey = ""
                    _Session.DataSet.tabAccountMappings.Rows.Add(NewRow)
                    NewRow.AcceptChanges()
                    _Session.Log.AddLogEntry(LogTypes.Info, "Neue Überleitung angelegt für Konto: " & BookingKeyByAccount.Key & ", BU-Schlüssel: " & BookingKey)
                End If
            Next
        Next

    End Sub

    Friend Sub CopyAccountMappings(ByVal MandateID As Integer)
        ' The second session loads the source mandate's data. The Using block disposes it when the
        ' copy ends, including when an exception is thrown.
        Using SourceSession As New Session(_Session.Parent, MandateID, False)

            ' Kopiere Überleitungen aus Quelltabelle
            Dim SourceFilename As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Work", "Kontenüberleitungen.xml") ' Workfile, wird nach Kopieren gelöscht

            ' Strukturverzeichnis erzeugen falls noch nicht existent
            If Not IO.Directory.Exists(IO.Path.GetDirectoryName(SourceFilename)) Then
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(SourceFilename))
            End If
            ' The source table is written to a work file under the application directory. That
            ' file is then read into this session's table.
            SourceSession.DataSet.tabAccountMappings.WriteXml(SourceFilename)

            If Not IO.File.Exists(SourceFilename) Then
                Throw New ApplicationException("Die Datei mit den zu kopierenden Kontenüberleitungen konnte nicht erzeugt werden." & vbCrLf & SourceFilename)
            Else
                Try
                    ' Clearing first leaves only the copied rows in the table. AcceptChanges then
                    ' marks every copied row as Unchanged.
                    _Session.DataSet.tabAccountMappings.Clear()
                    _Session.DataSet.tabAccountMappings.ReadXml(SourceFilename)
                    _Session.DataSet.tabAccountMappings.AcceptChanges()

                    ' The work file is deleted only when the read succeeds; if an exception is
                    ' rethrown, the file stays in place.
                    If IO.File.Exists(SourceFilename) Then
                        IO.File.Delete(SourceFilename)
                    End If
                Catch ex As Exception
                    Throw ex
                End Try

            End If

        End Using
    End Sub

    ''' <summary>
    ''' Only the Handler and Convert levels validate anything; any other level returns an empty
    ''' dictionary.
    ''' </summary>
    Friend Function Validate(ByVal ValidationLevel As ValidationLevel) As Dictionary(Of String, List(Of ValidateResult))
        Dim ValidationList As New Dictionary(Of String, List(Of ValidateResult))
        Select Case ValidationLevel
            Case fenveRix.ValidationLevel.Handler, fenveRix.ValidationLevel.Convert
                For Each MappingRow In _Session.DataSet.tabAccountMappings
                    ' RowError is reset for every row first, so a duplicate error left over from
                    ' an earlier run disappears once the duplicate is gone.
                    MappingRow.RowError = ""
                    If MappingRow.RowState <> DataRowState.Deleted AndAlso MappingRow.RowState <> DataRowState.Detached Then
                        ' The row-level Validate sets the column errors; the duplicate check below
                        ' adds a row error on top of them.
                        Dim RowResult As List(Of ValidateResult) = Validate(MappingRow)

                        ' Prüfe eindeutigkeit von Konto/BU-Schlüssel Kombination 
                        Dim FoundRowList As List(Of DataSession.tabAccountMappingsRow) _
                            = (From CurrentRow As DataSession.tabAccountMappingsRow In _Session.DataSet.tabAccountMappings
                                    Where (CurrentRow.RowState <> DataRowState.Deleted AndAlso
                                        CurrentRow.RowState <> DataRowState.Detached) AndAlso
                                        (CurrentRow.AccountMappingID <> MappingRow.AccountMappingID AndAlso
                                        CurrentRow.OldAccount = MappingRow.OldAccount AndAlso
                                        CurrentRow.OldBookingKey = MappingRow.OldBookingKey)
                               ).ToList
                        ' Both rows of a duplicate pair get this error, because each one finds the
                        ' other. Booking keys are compared exactly here, so "" and "0" do not
                        ' count as duplicates, although CreateNewMappings treats them as the same
                        ' key.
                        If Not FoundRowList Is Nothing AndAlso FoundRowList.Count > 0 Then
                            ' Konto/BU Kombo gibt es schon in anderer Zeile -> Fehler ausgeben
                            Dim Item As New ValidateResult
                            Item.IsValid = False
                            Item.MessageID = MessageID.Konto_BU_Kombination_mehrfach_vorhanden
                            RowResult.Add(Item)
                            MappingRow.RowError = Messenger.Message(MessageID.Konto_BU_Kombination_mehrfach_vorhanden).Text
                        End If

                        ' Rows without findings add no entry, so an empty dictionary means the
                        ' whole table passed.
                        If Not RowResult Is Nothing AndAlso RowResult.Count > 0 Then
                            Dim TableReference As String = "Überleitung für Konto: " & MappingRow.OldAccount.ToString & ", Bu-Schlüssel.: " & MappingRow.OldBookingKey.ToString
                            ' Duplicate rows produce the same key text, so their results are
                            ' merged into one entry. For example, two rows for account 1200 and
                            ' key "5" both map to "Überleitung für Konto: 1200, Bu-Schlüssel.: 5",
                            ' and the second row's list also takes on the first row's results.
                            If ValidationList.ContainsKey(TableReference) Then
                                RowResult.AddRange(ValidationList.Item(TableReference))
                            End If
                            ValidationList.Item(TableReference) = RowResult
                        End If
                    End If ' Deleted oder Detached
                Next
        End Select
        Return ValidationList
    End Function

    Friend Function Validate(ByVal AccountMappingRow As DataSession.tabAccountMappingsRow) As List(Of ValidateResult)
        Dim ValidationList As New List(Of ValidateResult)

        ' ClearErrors removes the column errors and the RowError from earlier runs before every
        ' column is checked again.
        AccountMappingRow.ClearErrors()
        ' Columns are visited in table order, which decides whether OldAccount sets
        ' _isImpersonalAccount before NewAccount reads it. Every column needs a case in the
        ' per-value Validate, or that method throws.
        For C As Integer = 0 To _Session.DataSet.tabAccountMappings.Columns.Count - 1
            Dim DataColumn As DataColumn = _Session.DataSet.tabAccountMappings.Columns(C)
            ' A DBNull cell becomes an empty string through ToString.
            Dim vResult As ValidateResult = Validate(AccountMappingRow.Item(DataColumn).ToString, DataColumn.ColumnName)
            If Not vResult.IsValid Then
                ' The column error shows the message text filled in with the parameters the
                ' per-value Validate supplies, such as the allowed bounds.
                AccountMappingRow.SetColumnError(DataColumn.ColumnName, Messenger.Message(vResult.MessageID).Text(vResult.MsgParams))
                ValidationList.Add(vResult)
            End If
        Next

        Return ValidationList
    End Function

    ' Führt eine Detailvalidierung auf einem speziellen Control aus
    Friend Function Validate(ByVal c As Control, ByVal AccountMappingID As Integer) As ValidateResult
        Dim Result As ValidateResult
        Result.IsValid = True
        Result.MessageID = -1
        Result.MsgParams = Nothing
        Result.LogicObject = Me

        ' A missing control, or one that is neither a TextBox nor a ComboBox, throws instead of
        ' returning an invalid result.
        If c Is Nothing Then
            Throw New ApplicationException("Leeres Control übergeben.")
        ElseIf TypeOf c IsNot TextBox AndAlso TypeOf c IsNot ComboBox Then
            Throw New ApplicationException("Nicht unterstütztes Control")
        End If

        Dim tValue As String = ""
        If TypeOf c Is TextBox Then
            tValue = CType(c, TextBox).Text
        End If
        If TypeOf c Is ComboBox Then
            ' A ComboBox is read through SelectedValue, not its text. With nothing selected, the
            ' value becomes an empty string.
            tValue = CType(c, ComboBox).SelectedValue?.ToString()
            If tValue Is Nothing Then tValue = ""
        End If

        Dim tColumnName As String = ""
        tColumnName = Universal.GetControlDataProperty(c)

        ' A new account is range-checked by its own row's old account, found by the ID passed.
        If tColumnName = "NewAccount" Then
            Dim MappingRow As DataSession.tabAccountMappingsRow = _Session.DataSet.tabAccountMappings.FindByAccountMappingID(AccountMappingID)
            ' The result of this call is discarded; it runs only to set _isImpersonalAccount. If
            ' no row has the ID, the flag keeps its previous value.
            If MappingRow IsNot Nothing Then Validate(MappingRow.OldAccount.ToString, "OldAccount")
        End If

        Result = Validate(tValue, tColumnName)

        Return Result
    End Function

    ' Validiert einzelnes Feld oder ein ganzes TabellenRow auf inhaltliche Regeln
    ' Wird direkt aufgerufen, wenn nur ein einzelnes Feld validiert werden soll
    Protected Friend Function Validate(ByVal Value As String, ByVal DataColumnName As String) As ValidateResult
        Dim ValidateResult As ValidateResult
        ValidateResult.IsValid = True
        ValidateResult.MessageID = -1
        ValidateResult.MsgParams = Nothing
        ValidateResult.LogicObject = Me

        ' Hole Einstellungen aus Mandanteneinstellungen wegen Kontenlängen
        Dim SettingsRow As DataSession.tabMandateSettingsRow = _Session.MandateSettings.MandateSettingsRow

        ' Korrigiere evtl. falsche Kontenlängen, die durch das Alte Modul entstehen konnten.
        _OldAccountsLengthValidator.UpperBound = CInt(10 ^ (SettingsRow.OldImpersonalAccountsLengthCorrected + 1)) - 1
        _NewAccountsLengthValidatorImpersonal.LowerBound = 1
        ' With a new impersonal length of 4, impersonal accounts must lie between 1 and 9999.
        _NewAccountsLengthValidatorImpersonal.UpperBound = CInt(10 ^ (SettingsRow.NewImpersonalAccountsLength)) - 1
        ' With the same length of 4, personal accounts must lie between 10000 and 99999, that is,
        ' exactly one digit longer.
        _NewAccountsLengthValidatorPersonal.LowerBound = CInt(10 ^ (SettingsRow.NewImpersonalAccountsLength))
        _NewAccountsLengthValidatorPersonal.UpperBound = CInt(10 ^ (SettingsRow.NewImpersonalAccountsLength + 1)) - 1

        Select Case DataColumnName
            ' The ID column and an empty column name are accepted without any check.
            Case "AccountMappingID", ""
            Case "OldAccount"
                If Not _OldAccountsLengthValidator.Validate(Value) Then
                    ValidateResult.IsValid = False
                    ValidateResult.MessageID = _OldAccountsLengthValidator.GeneralMessage
                    ValidateResult.MsgParams = {_OldAccountsLengthValidator.LowerBound.ToString, _OldAccountsLengthValidator.UpperBound.ToString, "zu ersetzende"}
                End If
                ' NewAccount validation reads this flag, so OldAccount must be validated before
                ' NewAccount on the same instance. In Validate(row) that depends on the table's
                ' column order; Validate(control) first validates the old account of its row.
                ' Example: with a corrected length of 4, "1200" counts as impersonal and "12000"
                ' as personal.
                _isImpersonalAccount = (Value.Length <= SettingsRow.OldImpersonalAccountsLengthCorrected)

            Case "OldBookingKey"
                ' A blank old booking key is accepted; any other value must be an integer from 0
                ' to 9999. The "#,0" format adds group separators according to the current
                ' culture.
                If _
                    Not (Value.Trim = "") AndAlso
                    Not _BookingKeyValidator.Validate(Value) _
                Then
                    ValidateResult.IsValid = False
                    ValidateResult.MessageID = _BookingKeyValidator.GeneralMessage
                    ValidateResult.MsgParams = {_BookingKeyValidator.LowerBound.ToString("#,0"), _BookingKeyValidator.UpperBound.ToString("#,0"), "zu ersetzender"}
                End If

            Case "NewAccount"
                Dim useValidator As IntegerValidator
                Dim ExcludeValues As String()
                ' "-1" is exempt for both kinds of account, while an empty value is exempt only
                ' for impersonal ones, so a personal account needs a non-empty new account.
                If _isImpersonalAccount Then
                    useValidator = _NewAccountsLengthValidatorImpersonal
                    ExcludeValues = {"", "-1"}
                Else
                    useValidator = _NewAccountsLengthValidatorPersonal
                    ExcludeValues = {"-1"}
                End If

                If Not (ExcludeValues.Contains(Value.Trim)) AndAlso Not useValidator.Validate(Value) Then
                    ValidateResult.IsValid = False
                    ValidateResult.MessageID = useValidator.GeneralMessage
                    ValidateResult.MsgParams = {useValidator.LowerBound.ToString("#,0"), useValidator.UpperBound.ToString("#,0"), "zu verwendende"}
                End If

            Case "NewBookingKey"
                ' A blank new booking key and "-1" are both exempt from the range check.
                If _
                    Not (Value.Trim = "" OrElse Value.Trim = "-1") AndAlso
                    Not _BookingKeyValidator.Validate(Value) _
                Then
                    ValidateResult.IsValid = False
                    ValidateResult.MessageID = _BookingKeyValidator.GeneralMessage
                    ValidateResult.MsgParams = {_BookingKeyValidator.LowerBound.ToString, _BookingKeyValidator.UpperBound.ToString, "zu verwendender"}
                End If

            Case "PersonalAccountMode"
                ' Checked only when account mapping is switched on. If the old and new impersonal
                ' lengths are equal, only NoMapping is accepted; otherwise only AddConstantValue
                ' or PadWithZeros is. The value is compared as the text of the enum's integer.
                If SettingsRow.DoAccountMapping Then
                    If SettingsRow.OldImpersonalAccountsLengthCorrected = SettingsRow.NewImpersonalAccountsLength Then
                        If Value <> CInt(PersonalAccountMappingMode.NoMapping).ToString Then
                            ValidateResult.IsValid = False
                            ValidateResult.MessageID = MessageID.Anzeige_GlobalText
                            ValidateResult.MsgParams = {"Nicht automatisch überleiten"}
                        End If
                    Else
                        If Value <> CInt(PersonalAccountMappingMode.AddConstantValue).ToString AndAlso Value <> CInt(PersonalAccountMappingMode.PadWithZeros).ToString Then
                            ValidateResult.IsValid = False
                            ValidateResult.MessageID = MessageID.Anzeige_GlobalText
                            ValidateResult.MsgParams = {"Mit Nullen ergänzen, Wert aufaddieren"}
                        End If
                    End If
                End If
            Case "AddValueForPersonalAccount"
                If SettingsRow.DoAccountMapping AndAlso SettingsRow.PersonalAccountMode = PersonalAccountMappingMode.AddConstantValue Then
                    ' The bounds map the old personal range onto the new one. For example, with an
                    ' old length of 4 and a new length of 5, the lower bound 10^5 - 10^4 = 90000
                    ' moves 10000 to 100000, and the upper bound 10^6 - 10^5 = 900000 moves 99999
                    ' to 999999.
                    _AddValueForPersonalAccountValidator.LowerBound = CInt(10 ^ SettingsRow.NewImpersonalAccountsLength - 10 ^ SettingsRow.OldImpersonalAccountsLengthCorrected)
                    _AddValueForPersonalAccountValidator.UpperBound = CInt(10 ^ (SettingsRow.NewImpersonalAccountsLength + 1) - 10 ^ (SettingsRow.OldImpersonalAccountsLengthCorrected + 1))
                    If Not _AddValueForPersonalAccountValidator.Validate(Value) Then
                        ValidateResult.IsValid = False
                        ValidateResult.MessageID = _AddValueForPersonalAccountValidator.GeneralMessage
                        ValidateResult.MsgParams = {_AddValueForPersonalAccountValidator.LowerBound.ToString("#,0"), _AddValueForPersonalAccountValidator.UpperBound.ToString("#,0"), "zu verwendende"}
                    End If
                End If
            ' SpecialAccountHandling is accepted without any check.
            Case "SpecialAccountHandling"
            Case Else
                ' A column with no case here makes both the row-level and the table-level
                ' validation throw, so a new column in the table needs its own case.
                Throw New ApplicationException("Unbekanntes Feld " & DataColumnName & " in Validierung AccountMappings.")
        End Select

        Return ValidateResult
    End Function

End Class
