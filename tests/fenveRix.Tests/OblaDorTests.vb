Imports System.IO
Imports oblaDor
Imports oblaDor.Validators

Public Class OblaDorTests

    ''' <summary>
    ''' A key used only by these tests and removed at the end of the manager test.
    ''' </summary>
    Private Const KEYPATH As String = "Software\ixnovia\fenveRix.Tests"

    ' A manager on a fresh temp data folder; its DataSet has one table with one column.
    Private Shared Function NewManager(DataPath As String, Ds As DataSet) As xmlDBManager
        ' Each manager takes its data folder from DataPath under the key it is given, so the value
        ' is written before the manager is built.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KEYPATH).SetValue("DataPath", DataPath)
        Ds.Tables.Add("tabDataBaseVersion").Columns.Add("Version")
        ' The lambda adds a row holding the version to the first table, and the third manager
        ' later reads that row back. CreateIfDoesntExist lets Load start on an empty folder.
        Return New xmlDBManager(KEYPATH, Ds, "42.XML", "18.1.1", "Test-DataLock.XML",
                                Sub(d) d.Tables(0).Rows.Add("18.1.1"), Nothing) With {.CreateIfDoesntExist = True}
    End Function

    <Fact>
    Public Sub XmlDBManagerCreatesSavesAndRefusesLockedData()
        Dim DataPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Dim First As xmlDBManager = NewManager(DataPath, New DataSet)
        ' The first manager creates the data and holds the lock until Close.
        First.Load()

        Dim Second As xmlDBManager = NewManager(DataPath, New DataSet)
        ' While the first holds the lock, a second Load throws. With LoadWhenLocked it loads
        ' anyway, but read-only.
        Assert.Throws(Of xmlDBManager.DataBaseIsLockedException)(Sub() Second.Load())
        Second.LoadWhenLocked = True
        Second.Load()
        Assert.True(Second.IsReadonly)
        ' Close releases the lock, so the third manager loads writable and finds the saved version
        ' row.
        First.Close()

        Dim Ds As New DataSet
        Using Third As xmlDBManager = NewManager(DataPath, Ds)
            Third.Load()
            Assert.False(Third.IsReadonly)
            Assert.Equal("18.1.1", Ds.Tables(0).Rows(0)(0))
        End Using
        Directory.Delete(DataPath, True)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(KEYPATH)
    End Sub

    <Fact>
    Public Sub IntegerValidatorBoundsEmptyAndZero()
        ' Empty and zero pass here, even though 0 is below LowerBound 1. "1.000" fails because it
        ' is not a plain integer.
        Dim v As New IntegerValidator("Mandanten-Nr.") With {.BasicType = GetType(Integer), .LowerBound = 1, .UpperBound = 99999, .EmptyAllowed = True, .ZeroAllowed = True}
        Assert.True(v.Validate(""))
        Assert.True(v.Validate("0"))
        Assert.True(v.Validate("99999"))
        Assert.False(v.Validate("100000"))
        Assert.False(v.Validate("-1"))
        Assert.False(v.Validate("1.000"))
        v.EmptyAllowed = False
        v.ZeroAllowed = False
        ' After the changes, "-1" lies inside -5 to 99999 and passes, while blank and zero are
        ' refused.
        v.LowerBound = -5
        Assert.False(v.Validate(" "))
        Assert.False(v.Validate("0"))
        Assert.True(v.Validate("-1"))
    End Sub

    <Fact>
    Public Sub UstIDValidatorChecksTheCountryFormat()
        ' EUCountryCodeISO2 holds the prefix of the last valid number and is emptied on failure. A
        ' lower-case prefix and a non-EU prefix are both refused.
        Dim v As New UstIDValidator("") With {.GeneralMessage = GeneralMessage.WITHOUT_ERRORTEXTS}
        Assert.True(v.Validate("EL123456789"))
        Assert.Equal("EL", v.EUCountryCodeISO2)
        ' One digit short for the German format, so the number fails and the error text names the
        ' country.
        Assert.False(v.Validate("DE12345678"))
        Assert.Equal("", v.EUCountryCodeISO2)
        Assert.Contains("Deutschland", v.ErrorText)
        Assert.False(v.Validate("de123456789"))
        Assert.False(v.Validate("CH123456789"))
    End Sub

    <Fact>
    Public Sub VersionStringsLoseLeadingZeros()
        ' The parts are parsed as numbers, so leading zeros drop: "18.01.001" gives "18.1.1".
        Assert.Equal("18.1.1", Versioning.ConvertVersionToString(Versioning.ConvertStringToVersion("18.01.001")))
    End Sub

    <Fact>
    Public Sub EncryptedStringComesBackAndDamagedFails()
        Dim Crypted As String = oblaDor.Strings.EncryptString("Schicht", "Kunde;4711")
        Assert.Equal("Kunde;4711", oblaDor.Strings.DecryptString("Schicht", Crypted))
        ' The character at index 10 is swapped for "B" if it was "A", and for "A" otherwise, so
        ' the ciphertext always differs.
        Dim Damaged As String = Crypted.Substring(0, 10) & If(Crypted(10) = "A"c, "B", "A") & Crypted.Substring(11)
        ' Both the damaged text and the wrong key are expected to fail with CryptographicException
        ' rather than return wrong text.
        Assert.Throws(Of Security.Cryptography.CryptographicException)(Function() oblaDor.Strings.DecryptString("Schicht", Damaged))
        Assert.Throws(Of Security.Cryptography.CryptographicException)(Function() oblaDor.Strings.DecryptString("Andere", Crypted))
    End Sub

End Class
