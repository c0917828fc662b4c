Imports Ixnovia.Application.fenveRix

''' <summary>
''' The licence check against the licence server's stand-in, which refuses every customer. The
''' licence file lies beside the program (here the test output folder) and is removed afterwards.
''' </summary>
<Collection("Program data")>
Public Class LicenceTests
    Implements IDisposable

    ''' <summary>
    ''' False opens no mandate session. These tests need only the Converter and its Licencer.
    ''' </summary>
    Private ReadOnly Data As New TestMandate(False)
    ''' <summary>
    ''' Shared, so the folder is computed once from the assembly that holds Licencer.
    ''' </summary>
    Private Shared ReadOnly AppFolder As String = IO.Path.GetDirectoryName(GetType(Licencer).Assembly.Location)
    Private ReadOnly LicFile As String = IO.Path.Combine(AppFolder, "fenveRix.LIC")

    ''' <summary>A licence file as Licencer.ReadLicfile reads it: "name;number", encrypted.</summary>
    Private Function NewFile(Text As String) As String
        ' A GUID name keeps each file unique inside the test mandate's folder. That folder, and
        ' the file with it, is deleted when Data is disposed.
        Dim FileName As String = IO.Path.Combine(Data.Folder, Guid.NewGuid.ToString("N") & ".LIC")
        IO.File.WriteAllText(FileName, Text)
        Return FileName
    End Function

    Private ReadOnly Property Licencer As Licencer
        Get
            Return Data.Converter.Licencer
        End Get
    End Property

    <Fact>
    Public Sub WithoutLicenceFileTheStartAsksForOne()
        ' With no fenveRix.LIC beside the assembly, the test expects GetLicence to throw
        ' NoLicenceFileFoundException after ReadParams.
        Licencer.ReadParams()
        Assert.Throws(Of Licencer.NoLicenceFileFoundException)(Sub() Licencer.GetLicence(""))
    End Sub

    <Fact>
    Public Sub AReadableLicenceIsRefusedByTheServer()
        ' Encrypted with the converter's own CSSLayer, the file decrypts and customer number 1234
        ' is read. The refusal therefore comes from the server answer, message 61.
        Dim Readable As String = NewFile(oblaDor.Strings.EncryptString(Data.Converter.CSSLayer, """Example"";1234"))
        Dim Result As GetLicenceResult = Licencer.GetNewLicence(Readable)
        Assert.False(Result.LicenceIsValid)
        Assert.Equal(61, Result.MessageID)
        Assert.Equal(1234, Licencer.CustomerNo)
        ' After that refusal, GetLicence reports an unknown customer rather than a missing file.
        Assert.Throws(Of Licencer.UnknownCustomerException)(Sub() Licencer.GetLicence(""))
    End Sub

    <Fact>
    Public Sub AForeignFileIsRefusedAndTheFormerPutBack()
        ' A prior licence file with known content lets the test check that a refused file leaves
        ' it unchanged and leaves no backup behind.
        IO.File.WriteAllText(LicFile, "former")
        ' Encrypted under a different key, the file cannot be read, which gives message 54.
        Dim Result As GetLicenceResult = Licencer.GetNewLicence(NewFile(oblaDor.Strings.EncryptString("other key", "X;1")))
        Assert.Equal(54, Result.MessageID)
        Assert.Equal("Die Lizenzdatei ist ungültig.", Result.MessageToShow)
        Assert.Equal("former", IO.File.ReadAllText(LicFile))
        Assert.False(IO.File.Exists(IO.Path.Combine(AppFolder, "fenveRixBackup.lic")))
    End Sub

    <Fact>
    Public Sub InvalidAndExpiredBridgingCodesAreRefused()
        ' The setter checks the code at once. Text that does not decrypt throws the invalid
        ' exception, and a code decrypting to a time one day past throws the time-exceeded one.
        ' Neither turns on BypassLicencing.
        Assert.Throws(Of LicenceBridgingCodeIsInvalidException)(Sub() Licencer.LicenceBridgingCode = "garbage")
        Dim Expired As String = oblaDor.Strings.EncryptString("oblaDor.Strings", Now.AddDays(-1).ToString)
        Assert.Throws(Of LicenceBridgingCodeTimeExceededException)(Sub() Licencer.LicenceBridgingCode = Expired)
        Assert.False(Licencer.BypassLicencing)
    End Sub

    <Fact>
    Public Sub DialogChecksThePortAndStoresThePasswordEncrypted()
        Using Dialog As New dlgLicenceInfo(Licencer)
            Dialog.Show()
            Dialog.TextBoxProxyPort.Text = "10000"
            ' 10000 lies one above the range 0 to 9999, which message 57 reports through its two
            ' MsgParams.
            Dim Result As ValidateResult = Licencer.Validate(Dialog.TextBoxProxyPort)
            Assert.Equal(57, Result.MessageID)
            Assert.Equal({"0", "9999"}, Result.MsgParams)
            Dialog.TextBoxProxyPort.Text = "8080"
            Dialog.TextBoxProxyPassword.Text = "geheim"
            ' OK commits the bound values. The row then holds the port as a number and the
            ' password only encrypted, readable again with CSSLayer.
            Dialog.OK_Button.PerformClick()
        End Using
        Assert.Equal(8080, Licencer.LicenceSettingsRow.ProxyPort)
        Assert.Equal("geheim", oblaDor.Strings.DecryptString(Data.Converter.CSSLayer, Licencer.LicenceSettingsRow.ProxyPassword))
    End Sub

    <Fact>
    Public Sub DialogCancelDiscardsTheEditsOfLoadedSettings()
        ' Saving, disposing and then Init on a fresh Converter makes the settings row come from
        ' saved data, so Cancel is tested on loaded settings.
        Data.Converter.Save(False, True)
        Data.Converter.Dispose()
        Using Again As New Converter()
            Again.Init()
            Using Dialog As New dlgLicenceInfo(Again.Licencer)
                Dialog.Show()
                Dialog.TextBoxProxyIP.Text = "other"
                ' WriteValue pushes the text into the row at once. Cancel must therefore undo a
                ' change already in the data, and the empty ProxyIP afterwards shows that it did.
                Dialog.TextBoxProxyIP.DataBindings(0).WriteValue()
                Dialog.Cancel_Button.PerformClick()
            End Using
            Assert.Equal("", Again.Licencer.LicenceSettingsRow.ProxyIP)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete does not throw when the file is absent, so tests that never wrote a licence
        ' file also end here. Data.Dispose then restores DataPath and removes the folder.
        IO.File.Delete(LicFile)
        Data.Dispose()
    End Sub

End Class
