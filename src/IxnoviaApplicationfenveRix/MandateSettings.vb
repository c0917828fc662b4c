' Wraps the single mandate-settings row in the session's dataset, checks its field values and
' tells the session when the mandate number, name or account-mapping flag change. The constructor
' builds one validator per field type and subscribes to the table's ColumnChanged event.
' `_EnableTabEvents` stays False until construction ends and is cleared while a change is being
' handled, so nested events are skipped. The public `Validate` overloads both end in the private
' `Validate(Value, DataColumnName)`, which picks the rule by column name. Dispose detaches the
' event handler.
Imports System.Windows.Forms
Imports oblaDor
Imports oblaDor.Validators

Friend Class MandateSettings
  Implements IDisposable

#Region " Constructor / destructor "

  Friend Sub New(Parent As Session)
    _Session = Parent
    _tabMandateSettings = _Session.DataSet.tabMandateSettings

    ' The handler is attached before `_EnableTabEvents` is set, so column changes made while the
    ' validators are still being built are ignored by the guard in the handler.
    AddHandler _tabMandateSettings.ColumnChanged, AddressOf _tabMandateSettings_ColumnChanged


    '  Validators erzeugen
    _MandateNoValidator = New IntegerValidator("Mandanten-Nr.")
    ' The mandate number must lie between 1 and 99999; both bounds are passed as message
    ' parameters when validation fails.
    With _MandateNoValidator
      .GeneralMessage = GeneralMsgID.Tablecondition
      .BasicType = GetType(Integer)
      .LowerBound = 1
      .UpperBound = 99999
      .EmptyAllowed = True
      .ZeroAllowed = True
    End With
    _MandateNameValidator = New StringValidator("Mandantenname")
    _MandateNameValidator.GeneralMessage = GeneralMsgID.InputIsNotOptional
    ' The advisor number range 1000 to 9999999 is reported through the `AdvisorNoCondition`
    ' message with both bounds as parameters.
    _DatevAdvisorNoValidator = New IntegerValidator("Berater-Nr.")
    With _DatevAdvisorNoValidator
      .GeneralMessage = GeneralMsgID.AdvisorNoCondition
      .BasicType = GetType(Integer)
      .LowerBound = 1000
      .UpperBound = 9999999
      .EmptyAllowed = True
      .ZeroAllowed = True
    End With
    _InitialsValidator = New StringValidator("Diktatkürzel")
    With _InitialsValidator
      .GeneralMessage = GeneralMsgID.InitialsOfJob
      .MaxLength = 2
    End With
    ' One path validator is shared by the import, export and archive path columns; each case
    ' supplies its own path label as the message parameter.
    _PathValidator = New PathValidator("Pfade")
    With _PathValidator
      .EmptyAllowed = False
      .GeneralMessage = GeneralMsgID.DirectoryAbsent
    End With
    _OldImpersonalAccountsLengthValidator = New IntegerValidator("Sachkonto")
    With _OldImpersonalAccountsLengthValidator
      .BasicType = GetType(Integer)
      .LowerBound = 4
      .UpperBound = 8
      .ZeroAllowed = False
      .EmptyAllowed = False
      .GeneralMessage = GeneralMsgID.AllowedAccountLength
    End With
    ' No lower bound is set here; `Validate` assigns it just before each check from the corrected
    ' old account length, and the value stays on the shared validator afterwards.
    _NewImpersonalAccountsLengthValidator = New IntegerValidator("Sachkonto")
    With _NewImpersonalAccountsLengthValidator
      .BasicType = GetType(Integer)
      .UpperBound = 8
      .ZeroAllowed = False
      .EmptyAllowed = False
      .GeneralMessage = GeneralMsgID.AllowedAccountLength
    End With
    _EnableTabEvents = True
  End Sub

#End Region

#Region "Private declarations"
  Private _Session As Session = Nothing
  Private _tabMandateSettings As DataSession.tabMandateSettingsDataTable = Nothing
  Private _MandateNoValidator As IntegerValidator = Nothing
  Private _MandateNameValidator As StringValidator = Nothing
  Private _PathValidator As PathValidator = Nothing
  Private _OldImpersonalAccountsLengthValidator As IntegerValidator = Nothing
  Private _NewImpersonalAccountsLengthValidator As IntegerValidator = Nothing
  Private _DatevAdvisorNoValidator As IntegerValidator = Nothing
  Private _InitialsValidator As StringValidator = Nothing
  ''' <summary>
  ''' Gate for the ColumnChanged handler: False during construction and while the handler itself
  ''' runs, so changes made from `OnMandateSettingsChanged` do not trigger it again.
  ''' </summary>
  Private _EnableTabEvents As Boolean = False
#End Region

#Region "Properties"

  Friend ReadOnly Property Parent As Session
    Get
      Return _Session
    End Get
  End Property

  ''' <summary>
  ''' Only the first row of the table is used. An empty table makes the `Rows(0)` indexer throw, so
  ''' at least one row must exist before this property or `Validate` is used.
  ''' </summary>
  Friend ReadOnly Property MandateSettingsRow As DataSession.tabMandateSettingsRow
    Get
      Return DirectCast(_Session.DataSet.tabMandateSettings.Rows(0), DataSession.tabMandateSettingsRow)
    End Get
  End Property

#End Region

#Region "Data handling events"

  ''' <summary>
  ''' Runs a chain of guards: the gate flag, a missing row, a deleted or detached row, and a column
  ''' outside the three watched ones. Only a change that passes all four reaches the session.
  ''' </summary>
  Private Sub _tabMandateSettings_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)

    Dim ContinueWithEvent As Boolean = True

    If Not _EnableTabEvents Then
      ContinueWithEvent = False
    End If
    If ContinueWithEvent Then
      If e.Row Is Nothing Then
        ContinueWithEvent = False
      End If
    End If
    If ContinueWithEvent Then
      ' Current field values of a deleted row cannot be read, so such rows are filtered out before
      ' `CurrentRow` fields are accessed below.
      If e.Row.RowState = DataRowState.Deleted Or e.Row.RowState = DataRowState.Detached Then
        ContinueWithEvent = False
      End If
    End If
    '
    '  Handling der Spalten, die einen Event ausloesen
    '
    If ContinueWithEvent Then
      Select Case e.Column.ColumnName
        ' An empty Case keeps `ContinueWithEvent` True for these three columns; every other column
        ' ends handling.
        Case _tabMandateSettings.MandateNoColumn.ColumnName,
             _tabMandateSettings.MandateNameColumn.ColumnName,
             _tabMandateSettings.DoAccountMappingColumn.ColumnName

        Case Else
          ContinueWithEvent = False
      End Select
    End If
    '
    '  Aenderungen durchgehen
    '
    If ContinueWithEvent Then
      _EnableTabEvents = False
      ' The session is notified only when row 0's current value differs from `e.ProposedValue`.
      ' Boxed values are compared with `Equals`, so Integer 5 against Integer 5 counts as
      ' unchanged.
      If Not _tabMandateSettings.Rows(0)(e.Column, DataRowVersion.Current).Equals(e.ProposedValue) Then
        Select Case e.Column.ColumnName
          Case _tabMandateSettings.MandateNoColumn.ColumnName,
               _tabMandateSettings.MandateNameColumn.ColumnName,
               _tabMandateSettings.DoAccountMappingColumn.ColumnName

            Dim CurrentRow As DataSession.tabMandateSettingsRow = DirectCast(e.Row, DataSession.tabMandateSettingsRow)
            ' All three watched values are passed from the changed row, not just the column that
            ' changed.
            _Session.OnMandateSettingsChanged(CurrentRow.MandateNo, CurrentRow.MandateName, CurrentRow.DoAccountMapping)

        End Select
      End If
      _EnableTabEvents = True
    End If
  End Sub

#End Region

#Region "Main methods"

  ''' <summary>
  ''' Only the Import and Convert levels check anything; any other level returns True at once. Every
  ''' column is checked even after a failure, so each bad field gets its own column error text built
  ''' from the message ID and parameters.
  ''' </summary>
  Friend Function Validate(ValidationLevel As ValidationLevel) As Boolean

    Dim IsValid As Boolean = True

    Select Case ValidationLevel

      Case ValidationLevel.Import, ValidationLevel.Convert

        For ScanColumn As Integer = 0 To _Session.DataSet.tabMandateSettings.Columns.Count - 1
          Dim ScanDataColumn As DataColumn = _Session.DataSet.tabMandateSettings.Columns(ScanColumn)
          ' A DBNull field turns into an empty string here, so null values are checked as "".
          Dim ValidateResult As ValidateResult = Validate(MandateSettingsRow(ScanDataColumn).ToString(), ScanDataColumn.ColumnName)
          If Not ValidateResult.IsValid Then
            MandateSettingsRow.SetColumnError(ScanDataColumn.ColumnName, Converter.Messenger.Message(ValidateResult.MessageID).Text(ValidateResult.MsgParams))
            IsValid = False
          End If
        Next

    End Select
    Return IsValid

  End Function

  ''' <summary>
  ''' Accepts only a TextBox and throws for Nothing or any other control. The column to check is the
  ''' control's data property as returned by `Universal.GetControlDataProperty`.
  ''' </summary>
  Friend Function Validate(c As Control, MandateID As Integer) As ValidateResult

    ' Rückgabewert
    Dim Result As New ValidateResult

    ' Default-Werte setzen
    With Result
      .IsValid = True
      .MessageID = -1
      .MsgParams = Nothing
      .LogicObject = Me
    End With

    If c Is Nothing Then
      Throw New ApplicationException("Leeres Control übergeben.")
    End If
    If Not TypeOf c Is TextBox Then
      Throw New ApplicationException("Nicht unterstütztes Control")
    End If
    Dim Value As String = DirectCast(c, TextBox).Text
    Dim DataColumnName As String = ""
    DataColumnName = Universal.GetControlDataProperty(c)
    Result = Validate(Value, DataColumnName)
    Return Result
  End Function

  Private Function Validate(Value As String, DataColumnName As String) As ValidateResult

    '
    '  Rückgabewert
    '
    Dim Result As New ValidateResult

    '
    '  Default-Werte setzen
    '
    With Result
      .IsValid = True
      .MessageID = -1
      .MsgParams = Nothing
      .LogicObject = Me
    End With
    '
    '  Die Fehlermeldungen werden in den Feldvalidierungen nur teilweise parametrisiert.
    '
    Select Case DataColumnName

      ' These columns have no rule and always yield the default valid result.
      Case _tabMandateSettings.MandateIDColumn.ColumnName,
           _tabMandateSettings.LockingUpColumn.ColumnName,
           _tabMandateSettings.DoAccountMappingColumn.ColumnName

      Case _tabMandateSettings.MandateNoColumn.ColumnName

        If Not _MandateNoValidator.Validate(Value) Then
          Result.IsValid = False
          Result.MessageID = _MandateNoValidator.GeneralMessage
          ' For an input of 0 outside the allowed range, the message gets the parameters "1" and
          ' "99999".
          Result.MsgParams = {_MandateNoValidator.LowerBound.ToString(), _MandateNoValidator.UpperBound.ToString()}
        End If

      Case _tabMandateSettings.MandateNameColumn.ColumnName

        If Not _MandateNameValidator.Validate(Value) Then
          Result.IsValid = False
          Result.MessageID = _MandateNameValidator.GeneralMessage
        End If

      Case _tabMandateSettings.DatevAdvisorNoColumn.ColumnName

        If Not _DatevAdvisorNoValidator.Validate(Value) Then
          Result.IsValid = False
          Result.MessageID = _DatevAdvisorNoValidator.GeneralMessage
          Result.MsgParams = {_DatevAdvisorNoValidator.LowerBound.ToString(), _DatevAdvisorNoValidator.UpperBound.ToString()}
        End If

      Case _tabMandateSettings.InitialsColumn.ColumnName

        ' Empty initials skip the validator, so only non-empty input is held to the maximum
        ' length; the failure message receives "2".
        If Value <> "" Then
          If Not _InitialsValidator.Validate(Value) Then
            Result.IsValid = False
            Result.MessageID = _InitialsValidator.GeneralMessage
            Result.MsgParams = {_InitialsValidator.MaxLength.ToString()}
          End If
        End If

      Case _tabMandateSettings.ImportPathColumn.ColumnName

        If Not _PathValidator.Validate(Value) Then
          Result.IsValid = False
          Result.MessageID = _PathValidator.GeneralMessage
          Result.MsgParams = {"Importpfad"}
        End If

      Case _tabMandateSettings.ExportPathColumn.ColumnName

        If Not _PathValidator.Validate(Value) Then
          Result.IsValid = False
          Result.MessageID = _PathValidator.GeneralMessage
          Result.MsgParams = {"Exportpfad"}
        End If

      Case _tabMandateSettings.ArchivePathColumn.ColumnName

        If Not _PathValidator.Validate(Value) Then
          Result.IsValid = False
          Result.MessageID = _PathValidator.GeneralMessage
          Result.MsgParams = {"Archivpfad"}
        End If

      Case _tabMandateSettings.OldImpersonalAccountsLengthColumn.ColumnName

        If Not _OldImpersonalAccountsLengthValidator.Validate(Value) Then
          Result.IsValid = False
          Result.MessageID = _OldImpersonalAccountsLengthValidator.GeneralMessage
          Result.MsgParams = {_OldImpersonalAccountsLengthValidator.LowerBound.ToString(), _OldImpersonalAccountsLengthValidator.UpperBound.ToString()}
        End If

      Case _tabMandateSettings.NewImpersonalAccountsLengthColumn.ColumnName

        ' Only checked when account mapping is on. If the corrected old length is 6, the new
        ' length must lie between 6 and 8, and the message gets "6" and "8".
        If _Session.MandateSettings.MandateSettingsRow.DoAccountMapping Then
          _NewImpersonalAccountsLengthValidator.LowerBound = _Session.MandateSettings.MandateSettingsRow.OldImpersonalAccountsLengthCorrected()
          If Not _NewImpersonalAccountsLengthValidator.Validate(Value) Then
            Result.IsValid = False
            Result.MessageID = _NewImpersonalAccountsLengthValidator.GeneralMessage
            Result.MsgParams = {_NewImpersonalAccountsLengthValidator.LowerBound.ToString(), _NewImpersonalAccountsLengthValidator.UpperBound.ToString()}
          End If
        End If

      Case _tabMandateSettings.FiscalYearColumn.ColumnName

        Dim FiscalYear As Date = Date.MinValue
        ' The fiscal year must parse as a date in the current culture; an empty value fails.
        If Not DateTime.TryParse(Value, FiscalYear) Then
          Result.IsValid = False
          Result.MessageID = GeneralMsgID.DateIsInvalid
        End If

      Case _tabMandateSettings.PersonalAccountModeColumn.ColumnName,
        _tabMandateSettings.AddValueForPersonalAccountColumn.ColumnName,
        _tabMandateSettings.SpecialAccountHandlingColumn.ColumnName

        ' The mapping fields are checked by the account-mapping logic, whose result replaces the
        ' default one here. With mapping off they are always valid.
        If _Session.MandateSettings.MandateSettingsRow.DoAccountMapping Then
          Result = _Session.AccountMappings.Validate(Value, DataColumnName)
        End If

      ' Any column not listed above throws. The Import/Convert loop visits every table column, so
      ' a new column needs a case here.
      Case Else
        Throw New ApplicationException("Unbekanntes Feld " & DataColumnName & " in Validierung MandateSettings.")

    End Select

    Return Result

  End Function

#End Region

#Region "IDisposable Support"

  Private _DisposedValue As Boolean = False ' Dient zur Erkennung redundanter Aufrufe.

  ''' <summary>
  ''' Detaching the handler stops the shared table from calling this object after disposal. The flag
  ''' is set even when `disposing` is False, so later calls do nothing.
  ''' </summary>
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not _DisposedValue Then
      If disposing Then
        If Not _tabMandateSettings Is Nothing Then
          RemoveHandler _tabMandateSettings.ColumnChanged, AddressOf _tabMandateSettings_ColumnChanged
        End If
      End If
    End If
    _DisposedValue = True
  End Sub

  ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(disposing As Boolean) Bereinigungscode ein.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

#End Region

End Class
