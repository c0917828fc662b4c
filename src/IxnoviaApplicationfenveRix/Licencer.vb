' Reads the customer licence from an encrypted file beside the executable, checks it against a
' remote authentication service, and installs replacement licence files with rollback. ReadLicfile
' fills the customer number and name when the object is constructed. Validate depends on those
' values and on the WebServices instance, which is built on first use and cached until
' GetNewLicence clears it. GetLicence and GetNewLicence turn Validate's exceptions into message
' texts, message IDs or GetLicenceFailedException. ReadParams supplies the service credentials; if
' it has not run when the service is first built, the service is created with empty ones. The
' class also validates licence settings fields, where only the proxy port is range-checked.
Imports oblaDor.Validators
Imports oblaDor.Web

Friend Class Licencer
    Implements IDisposable


    ''' <summary>
    ''' All three file names are resolved against My.Application.Info.DirectoryPath. The parameter
    ''' file is read as two encrypted lines, user first and password second.
    ''' </summary>
    Private Const CONVERTERPARAMFILENAME As String = "fenveRix_Param.DAT"
    Private Const CONVERTERLICFILENAME As String = "fenveRix.LIC"
    ''' <summary>
    ''' Holds the previous licence while a new one is validated. GetNewLicence deletes it on success
    ''' and copies it back on failure.
    ''' </summary>
    Private Const CONVERTERBACKUPLICFILENAME As String = "fenveRixBackup.lic"


#Region "Declarations"

    Private _Converter As Converter = Nothing

    Private _CustomerNo As Int32 = 0
    Private _CustomerName As String = ""

    ''' <summary>
    ''' Overwritten with the server's time on each successful authentication call in Validate.
    ''' </summary>
    Private _CurrentServerDateTime As DateTime

    Private _WebServices As WebServices = Nothing
    Private _ixnoviaWebServiceUser As String = ""
    Private _ixnoviaWebServicePassword As String = ""

    ''' <summary>
    ''' Written only by the LicenceBridgingCode setter, so it keeps the DateTime default until a
    ''' valid code has been set.
    ''' </summary>
    Private _BypassLicencingDateTime As DateTime


#End Region

    Friend Sub New(ByVal Converter As Converter)
        MyBase.New()
        _Converter = Converter

        ' The port must be an integer from 0 to 9999 and may not be empty. On failure,
        ' Validate(Value, DataColumnName) reports GeneralMessage 57 with the two bounds as message
        ' parameters.
        _IxnoviaProxyPortValidator = New IntegerValidator("ProxyPort")
        With _IxnoviaProxyPortValidator
            .BasicType = GetType(Integer)
            .GeneralMessage = 57
            .LowerBound = 0L
            .UpperBound = 9999L
            .EmptyAllowed = False
            .ZeroAllowed = True
        End With

        ' Runs at construction so that CustomerNo is already filled when Validate is first called.
        ReadLicfile()
    End Sub

    Friend ReadOnly Property Parent() As Converter
        Get
            Return _Converter
        End Get
    End Property

    Friend ReadOnly Property LicenceSettingsRow As DataBase.tabLicenceSettingsRow
        Get
            ' Only the first row of tabLicenceSettings is used, and that row must exist.
            Return Parent.DataSet.tabLicenceSettings.Rows(0)
        End Get
    End Property


    Friend ReadOnly Property CustomerNo() As Integer
        Get
            Return _CustomerNo
        End Get
    End Property

    Friend ReadOnly Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
    End Property

    Private _LicenceIsToIgnore As Boolean = False

    Friend Property IsToIgnore() As Boolean
        Get
            Return _LicenceIsToIgnore
        End Get
        Set(ByVal Value As Boolean)
            _LicenceIsToIgnore = Value
        End Set
    End Property

    ''' <summary>
    ''' With Update True the service gets no proxy and a fixed 30000 timeout; with False it gets the
    ''' configured proxy and ixnoviaWebServicesTimeout. Whichever argument creates the instance
    ''' first decides its setup, because later calls return the cached object regardless of the
    ''' argument until _WebServices is reset to Nothing.
    ''' </summary>
    Default Friend ReadOnly Property WebServices(ByVal Update As Boolean) As WebServices
        Get

            Select Case Update
                Case True
                    If _WebServices Is Nothing Then
                        _WebServices = New WebServices( _
                            CustomerNo, Parent.SerialNo, Parent.ProgramVersion.VersionString, IxnoviaWebServiceUser, IxnoviaWebServicePassword, _
                            Nothing, 30000)
                    End If
                Case Else
                    If _WebServices Is Nothing Then
                        Dim NewProxy As System.Net.WebProxy = Nothing
                        ' A proxy is used only when ProxyIP is not blank; the port comes from the
                        ' same settings row.
                        If LicenceSettingsRow.ProxyIP.Trim.Length > 0 Then
                            NewProxy = New System.Net.WebProxy(LicenceSettingsRow.ProxyIP.Trim, LicenceSettingsRow.ProxyPort)
                            ' The stored proxy password is decrypted with the parent's CSSLayer,
                            ' and the literal marker "leer" is treated as no password.
                            Dim ProxyPassword As String = oblaDor.Strings.DecryptString(Parent.CSSLayer, LicenceSettingsRow.ProxyPassword.Trim)
                            If ProxyPassword = "leer" Then ProxyPassword = ""
                            ' A credential is attached if either part is non-empty. For example, a
                            ' blank user name with password "x" still yields a credential that has
                            ' an empty user name.
                            If LicenceSettingsRow.ProxyUserName.Trim.Length > 0 Or ProxyPassword.Length > 0 Then
                                Dim Credential As New System.Net.NetworkCredential(LicenceSettingsRow.ProxyUserName, ProxyPassword)
                                NewProxy.Credentials = Credential
                            End If
                        End If
                        _WebServices = New WebServices( _
                            CustomerNo, Parent.SerialNo, Parent.ProgramVersion.VersionString, IxnoviaWebServiceUser, IxnoviaWebServicePassword, _
                            NewProxy, LicenceSettingsRow.ixnoviaWebServicesTimeout)
                    End If
            End Select

            Return _WebServices
        End Get
    End Property

    Private _ByPassLicencing As Boolean = False

    Friend Property BypassLicencing() As Boolean
        Get
            Return _ByPassLicencing
        End Get
        Set(ByVal Value As Boolean)
            _ByPassLicencing = Value
        End Set
    End Property


    Friend ReadOnly Property ByPassLicencingUntilDateTime() As System.DateTime
        Get
            Return _BypassLicencingDateTime
        End Get
    End Property

    ''' <summary>
    ''' The code must decrypt with DecryptStringSimple and then parse as a date under the current
    ''' culture; failing either step throws LicenceBridgingCodeIsInvalidException. A date earlier
    ''' than Now throws LicenceBridgingCodeTimeExceededException. Only a date in the future is
    ''' stored.
    ''' </summary>
    Friend WriteOnly Property LicenceBridgingCode() As String
        Set(ByVal Value As String)
            Dim BridgingCodeDateTime As DateTime
            Try
                Value = oblaDor.Strings.DecryptStringSimple(Value)
            Catch ex As Exception
                Throw New LicenceBridgingCodeIsInvalidException
            End Try

            If Not DateTime.TryParse(Value, BridgingCodeDateTime) Then
                Throw New LicenceBridgingCodeIsInvalidException
            End If

            If BridgingCodeDateTime < Now() Then
                Throw New LicenceBridgingCodeTimeExceededException
            End If
            _BypassLicencingDateTime = BridgingCodeDateTime
        End Set
    End Property


    Private ReadOnly Property IxnoviaWebServiceUser() As String
        Get
            Return _ixnoviaWebServiceUser
        End Get
    End Property

    Private ReadOnly Property IxnoviaWebServicePassword() As String
        Get
            Return _ixnoviaWebServicePassword
        End Get
    End Property

    ''' <summary>
    ''' Reads only the first two lines of the parameter file and decrypts them after the reader is
    ''' closed. Any failure, including a missing file, is rethrown as ApplicationException carrying
    ''' the original message, and the reader is closed on both paths.
    ''' </summary>
    Friend Sub ReadParams()
        Dim sr As IO.StreamReader = Nothing
        Dim Filename As String

        Try
            Filename = My.Application.Info.DirectoryPath & "\" & CONVERTERPARAMFILENAME
            sr = New IO.StreamReader(Filename)
            _ixnoviaWebServiceUser = sr.ReadLine
            _ixnoviaWebServicePassword = sr.ReadLine
            sr.Close()
            sr.Dispose()

            _ixnoviaWebServiceUser = oblaDor.Strings.DecryptString(Parent.CSSLayer, _ixnoviaWebServiceUser)
            _ixnoviaWebServicePassword = oblaDor.Strings.DecryptString(Parent.CSSLayer, _ixnoviaWebServicePassword)

        Catch Ex As Exception
            If sr IsNot Nothing Then
                sr.Close()
                sr.Dispose()
            End If

            Throw New ApplicationException("Fehler beim Einlesen der Parameter-Datei: " & vbNewLine & Ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Returned by Validate; the dates keep the DateTime default and the version stays empty unless
    ''' authentication succeeds.
    ''' </summary>
    Friend Structure ValidateResult
        Public LimitDate As DateTime
        Public LimitVersion As String
        Public ServerDateDateTime As DateTime
    End Structure

    Friend Class NoLicenceFileFoundException
        Inherits ApplicationException

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    Friend Class NoLicInfoAvailableException
        Inherits ApplicationException

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    Friend Class WebAuthentificationException
        Inherits ApplicationException

        Friend Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
    End Class

    Friend Class UnknownCustomerException
        Inherits ApplicationException

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' Private because only Validate throws it, and only GetLicence and GetNewLicence inside this
    ''' class test for it.
    ''' </summary>
    Private Class LicenceFileDamagedException
        Inherits ApplicationException

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    Friend Class LicenceDateExceededException
        Inherits ApplicationException

        Private MyExperationDate As DateTime

        Friend Sub New(ByVal ExpirationDate As DateTime)
            MyBase.New()
            MyExperationDate = ExpirationDate
        End Sub

        Friend ReadOnly Property ExpirationDate() As DateTime
            Get
                Return MyExperationDate
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Reports failure by throwing, never through the result. The checks run in this order: a
    ''' missing customer (damaged file or no information), a failing service call (wrapped in
    ''' WebAuthentificationException), an unknown customer, and an exceeded date (which carries
    ''' ValidToDate). The limits are returned only when all checks pass.
    ''' </summary>
    Friend Function Validate() As ValidateResult
        Dim ReturnValue As ValidateResult
        Dim MaxVersion As String = ""
        Dim LimitDate As DateTime

        ReturnValue.LimitDate = LimitDate
        ReturnValue.ServerDateDateTime = LimitDate
        ReturnValue.LimitVersion = ""

        If CustomerNo <= 0 Then
            If _LicFileIsDamaged Then
                Throw New LicenceFileDamagedException
            Else
                Throw New NoLicInfoAvailableException
            End If
        End If


        If _CustomerNo > 0 Then
            Dim AuthentificateCustomerResult As WebServices.AuthentificateCustomerResult
            Try
                ' Uses the proxy-aware instance (argument False), so proxy settings take effect
                ' only if no Update True call created the service earlier.
                AuthentificateCustomerResult = WebServices(False).AuthentificateCustomer

                _CurrentServerDateTime = AuthentificateCustomerResult.ServerDateTime
                If AuthentificateCustomerResult.ValidToVersion.Trim.Length > 0 Then
                    ' The version is normalised by converting it to a version and back through
                    ' oblaDor.Versioning. A blank ValidToVersion leaves MaxVersion empty.
                    MaxVersion = oblaDor.Versioning.ConvertVersionToString(oblaDor.Versioning.ConvertStringToVersion(AuthentificateCustomerResult.ValidToVersion))
                End If

            Catch ex As Exception
                Throw New WebAuthentificationException(ex.Message)
            End Try

            ' These checks sit outside the Try, so these exceptions reach callers as their own
            ' types rather than as WebAuthentificationException.
            If AuthentificateCustomerResult.UnKnown Then
                Throw New UnknownCustomerException
            End If

            If AuthentificateCustomerResult.ValidToDateExceeded Then
                Throw New LicenceDateExceededException(AuthentificateCustomerResult.ValidToDate)
            End If

            ReturnValue.LimitDate = AuthentificateCustomerResult.ValidToDate
            ReturnValue.LimitVersion = MaxVersion
            ReturnValue.ServerDateDateTime = AuthentificateCustomerResult.ServerDateTime
        Else
            Throw New NoLicInfoAvailableException
        End If

        Return ReturnValue
    End Function


    ''' <summary>
    ''' Lets Validate tell a file that failed to decrypt or convert apart from an absent or empty
    ''' one.
    ''' </summary>
    Private _LicFileIsDamaged As Boolean = False


    ''' <summary>
    ''' Decrypts the first line and expects exactly two ';'-separated fields: a name with quote
    ''' characters removed, then an integer number. For example, a decrypted line "Example";12 gives
    ''' the name Example and the number 12. A missing file or a blank first line leaves the number
    ''' at 0 without marking the file damaged.
    ''' </summary>
    Friend Sub ReadLicfile()
        Dim Filename As String
        Dim sr As IO.StreamReader = Nothing
        Dim CryptedText As String
        Dim UnCryptedText As String
        Dim seperator(0) As Char

        ' Reset first so a customer from an earlier read cannot survive a failed re-read;
        ' GetNewLicence calls this repeatedly.
        _CustomerName = ""
        _CustomerNo = 0
        _LicFileIsDamaged = False

        Try
            Filename = My.Application.Info.DirectoryPath & "\" & CONVERTERLICFILENAME

            CryptedText = ""
            If IO.File.Exists(Filename) Then
                sr = New IO.StreamReader(Filename)
                CryptedText = sr.ReadLine
                sr.Close()
                sr.Dispose()
            End If
            If Not CryptedText Is Nothing AndAlso CryptedText.Trim.Length > 0 Then
                UnCryptedText = oblaDor.Strings.DecryptString(Parent.CSSLayer, CryptedText)

                seperator(0) = System.Convert.ToChar(";")
                Dim SplitText() As String = UnCryptedText.Split(seperator)
                ' Any other field count, such as three fields, is ignored: the number stays 0 and
                ' the file is not flagged as damaged.
                If SplitText.Length = 2 Then
                    _CustomerName = SplitText(0).Replace("""", "")
                    _CustomerNo = System.Convert.ToInt32(SplitText(1))
                End If
            End If

        Catch Ex As Exception
            _LicFileIsDamaged = True
            If Not sr Is Nothing Then
                sr.Close()
                sr.Dispose()
            End If
            _CustomerName = ""
            _CustomerNo = 0
        End Try
    End Sub

    ''' <summary>
    ''' LicenceIsValid becomes True only when Validate succeeds and a non-empty file name was
    ''' passed. On success with an empty name, the result stays False with an empty name.
    ''' </summary>
    Friend Function GetLicence(ByVal TriedLicenceFileName As String) As GetLicenceResult
        Dim ReturnValue As New GetLicenceResult

        ReturnValue.LicenceIsValid = False
        ReturnValue.TriedLicenceFileName = ""

        Try
            Dim ValidateResult As ValidateResult = Validate()

            If TriedLicenceFileName.Length > 0 Then
                ReturnValue.LicenceIsValid = True
                ReturnValue.TriedLicenceFileName = TriedLicenceFileName
            End If
        Catch Ex As Exception
            Dim IsToThrow As Boolean = False
            Dim ThrowMessage As String = ""
            ' When there is no licence information and no file name, NoLicenceFileFoundException
            ' is thrown. With a file name, GetLicenceFailedException carries the licInvalid text
            ' that names the file.
            If TypeOf Ex Is NoLicInfoAvailableException Then
                IsToThrow = True
                If TriedLicenceFileName.Length = 0 Then
                    ThrowMessage = Converter.Messenger.Message( _
                        Messenger.MessageIDs.licPath).Text()
                    Throw New NoLicenceFileFoundException
                Else
                    ThrowMessage = Converter.Messenger.Message( _
                        Messenger.MessageIDs.licInvalid).Text(TriedLicenceFileName)
                End If
            End If
            ' A damaged file also sets IsToIgnore before GetLicenceFailedException is thrown with
            ' the licFileDamaged text.
            If TypeOf Ex Is LicenceFileDamagedException Then
                IsToThrow = True
                ThrowMessage = Converter.Messenger.Message( _
                    Messenger.MessageIDs.licFileDamaged).Text()
                IsToIgnore = True
            End If

            If IsToThrow AndAlso ThrowMessage <> "" Then
                Throw New GetLicenceFailedException(ThrowMessage)
            ElseIf Not IsToThrow Then
                ' Exceptions of every other type, such as web, unknown-customer or expiry errors,
                ' propagate unchanged.
                Throw Ex
            End If
        End Try

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Validation failures are reported through MessageID and MessageToShow, not by throwing. The
    ''' steps are: back up the current licence, copy the new file over it, re-read it, drop the
    ''' cached service, then validate. Success deletes the backup; failure restores it and re-reads
    ''' the licence.
    ''' </summary>
    Friend Function GetNewLicence(ByVal NewLicenceFileName As String) As GetLicenceResult
        Dim ReturnValue As New GetLicenceResult
        Dim IsValid As Boolean = True
        Dim MessageToShow As String = ""
        Dim MessageID As Int32 = 0

        ReturnValue.LicenceIsValid = True
        ReturnValue.TriedLicenceFileName = NewLicenceFileName
        ReturnValue.MessageID = 0
        ReturnValue.MessageToShow = ""

        If Not IO.File.Exists(NewLicenceFileName) Then
            IsValid = False
            MessageToShow = Converter.Messenger.Message( _
                                Messenger.MessageIDs.licWrongFile).Text()
            MessageID = Messenger.MessageIDs.licWrongFile
        End If


        If IsValid Then
            Dim ConverterLicFileName As String = My.Application.Info.DirectoryPath & "\" & Licencer.CONVERTERLICFILENAME
            Dim ConverterBackupLicFileName As String = My.Application.Info.DirectoryPath & "\" & Licencer.CONVERTERBACKUPLICFILENAME

            If IO.File.Exists(ConverterLicFileName) Then
                IO.File.Copy(ConverterLicFileName, ConverterBackupLicFileName, True)
            End If
            IO.File.Copy(NewLicenceFileName, ConverterLicFileName, True)
            ReadLicfile()
            ' The service receives CustomerNo in its constructor, so a new instance is needed for
            ' the freshly read number.
            _WebServices = Nothing  'sonst wird die Lizenz bei der Validierung nicht gezogen
            Try
                Validate()
                If IO.File.Exists(ConverterBackupLicFileName) Then
                    IO.File.Delete(ConverterBackupLicFileName)
                End If
            Catch Ex As Exception

                IsValid = False
                Dim NewExeptionCaught As Boolean = False

                ' A damaged file maps to licInvalid and missing customer data to licNoLicInfo.
                If TypeOf Ex Is LicenceFileDamagedException Then
                    NewExeptionCaught = True
                    MessageToShow = Converter.Messenger.Message( _
                            Messenger.MessageIDs.licInvalid).Text()
                    MessageID = Messenger.MessageIDs.licInvalid

                End If
                If TypeOf Ex Is NoLicInfoAvailableException Then
                    NewExeptionCaught = True
                    MessageToShow = Converter.Messenger.Message( _
                            Messenger.MessageIDs.licNoLicInfo).Text()
                    MessageID = Messenger.MessageIDs.licNoLicInfo
                End If

                ' Anything else, such as service errors, an unknown customer or an expired date,
                ' maps to licUnknownError with the exception message inserted.
                If Not NewExeptionCaught Then
                    MessageToShow = Converter.Messenger.Message( _
                        Messenger.MessageIDs.licUnknownError).Text( _
                               Ex.Message)
                    MessageID = Messenger.MessageIDs.licUnknownError
                End If

            End Try

            ' When no earlier licence existed there is no backup, so the rejected file stays
            ' installed.
            If Not IsValid Then
                If IO.File.Exists(ConverterBackupLicFileName) Then
                    IO.File.Copy(ConverterBackupLicFileName, ConverterLicFileName, True)
                    IO.File.Delete(ConverterBackupLicFileName)
                    ReadLicfile()
                End If
            End If

        End If

        ReturnValue.LicenceIsValid = IsValid
        ReturnValue.MessageToShow = MessageToShow
        ReturnValue.MessageID = MessageID
        ReturnValue.TriedLicenceFileName = NewLicenceFileName

        ' IsToIgnore is cleared only on success; after a failure it keeps its previous value.
        If ReturnValue.LicenceIsValid Then
            IsToIgnore = False
        End If

        Return ReturnValue
    End Function


    Private _IxnoviaProxyPortValidator As IntegerValidator

    Private _DisposedValue As Boolean = False

    ''' <summary>
    ''' Accepts only TextBox controls; Nothing or any other control type throws
    ''' ApplicationException. TextBoxProxyPassword is mapped to its column by name, and every other
    ''' text box gets its column from Universal.GetControlDataProperty.
    ''' </summary>
    Friend Function Validate(ByVal c As Windows.Forms.Control) As Global.Ixnovia.Application.fenveRix.ValidateResult
        Dim ReturnValue As Global.Ixnovia.Application.fenveRix.ValidateResult

        With ReturnValue
            .IsValid = True
            .MessageID = -1
            .MsgParams = Nothing
            .LogicObject = Me
        End With

        If c Is Nothing Then
            Throw New ApplicationException("Leeres Control übergeben.")
        End If

        If Not TypeOf c Is System.Windows.Forms.TextBox Then
            Throw New ApplicationException("Nicht unterstütztes Control")
        End If

        Dim tb As System.Windows.Forms.TextBox = CType(c, System.Windows.Forms.TextBox)

        Dim Value As String = tb.Text
        Dim DataColumnName As String = ""

        Select Case tb.Name
            Case "TextBoxProxyPassword"
                DataColumnName = "ProxyPassword"
            Case Else
                DataColumnName = Universal.GetControlDataProperty(c)
        End Select

        ReturnValue = Validate(Value, DataColumnName)

        Return ReturnValue
    End Function


    ''' <summary>
    ''' Known columns other than ProxyPort are always accepted, and an unknown column throws. For
    ''' example, "70000" for ProxyPort exceeds 9999, giving MessageID 57 with parameters {"0",
    ''' "9999"}.
    ''' </summary>
    Private Function Validate(ByVal Value As String, ByVal DataColumnName As String) As Global.Ixnovia.Application.fenveRix.ValidateResult
        Dim ReturnValue As Global.Ixnovia.Application.fenveRix.ValidateResult

        With ReturnValue
            .IsValid = True
            .MessageID = -1
            .MsgParams = Nothing
            .LogicObject = Me
        End With

        Select Case DataColumnName
            Case "ixnoviaWebServicesTimeout", "ProxyIP", "ProxyUserName", "ProxyPassword"
            Case "ProxyPort"
                If Not _IxnoviaProxyPortValidator.Validate(Value) Then
                    ReturnValue.IsValid = False
                    ReturnValue.MessageID = System.Convert.ToInt32(_IxnoviaProxyPortValidator.GeneralMessage)
                    ReturnValue.MsgParams = _
                            New String() {_IxnoviaProxyPortValidator.LowerBound.ToString, _
                            _IxnoviaProxyPortValidator.UpperBound.ToString}
                End If
            Case Else
                Throw New ApplicationException("Unbekanntes Feld " & DataColumnName & " in Validierung Licencer.")
        End Select

        Return ReturnValue
    End Function


    ''' <summary>
    ''' Holds nothing to release; only the disposed flag is set.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me._DisposedValue Then
            If disposing Then
            End If
        End If
        Me._DisposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
