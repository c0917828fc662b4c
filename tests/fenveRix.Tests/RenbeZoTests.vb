Imports renbeZo

Public Class RenbeZoTests

    ''' <summary>
    ''' Name and Serial are settable fields so tests can blank them, while the other members return
    ''' fixed values.
    ''' </summary>
    Private Class SplashSource
        Implements IrenbeZo
        Public Name As String = "fenveRix"
        Public Serial As String = "4711"
        Public ReadOnly Property ProductName As String Implements IrenbeZo.ProductName
            Get
                Return Name
            End Get
        End Property
        Public ReadOnly Property SerialNo As String Implements IrenbeZo.SerialNo
            Get
                Return Serial
            End Get
        End Property
        Public ReadOnly Property ProgramVersion As ixnoviaVersionInfo Implements IrenbeZo.ProgramVersion
            Get
                ' This version combined with ReleaseInfo "Beta" gives the expected "24.3.5 -
                ' Beta".
                Return New ixnoviaVersionInfo(24, 3, 5)
            End Get
        End Property
        Public ReadOnly Property DataBaseVersion As ixnoviaVersionInfo Implements IrenbeZo.DataBaseVersion
            Get
                ' Nothing is expected to appear as an empty database version string.
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property ReleaseInfo As String Implements IrenbeZo.ReleaseInfo
            Get
                Return "Beta"
            End Get
        End Property
        Public ReadOnly Property LicenceInfo As String Implements IrenbeZo.LicenceInfo
            Get
                Return ""
            End Get
        End Property
    End Class

    <Fact>
    Public Sub VersionStringJoinsUnpadded()
        ' The parts are joined with dots and without padding.
        Assert.Equal("5.3.7", New ixnoviaVersionInfo(5, 3, 7).VersionString())
    End Sub

    <Theory>
    <InlineData(100, 1, 1)>
    <InlineData(24, 13, 1)>
    <InlineData(24, 1, 0)>
    Public Sub VersionOutOfRangeIsRefused(year As Integer, month As Integer, version As Integer)
        Assert.Throws(Of ApplicationException)(Function() New ixnoviaVersionInfo(year, month, version))
    End Sub

    <Fact>
    Public Sub SplashOpensAndClosesByItsTimer()
        ' The constructor returns only after the splash has closed, so the properties are read
        ' from a finished object.
        Dim splash As New renbeZo.renbeZo(New SplashSource(), 1)
        Assert.Equal("24.3.5 - Beta", splash.ProgramVersion)
        Assert.Equal("", splash.DataBaseVersion)
        ' While it waits for its timer, input is handled: closing it by hand ends the wait.
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        ' A WinForms Timer ticks only while messages are pumped. Its Tick firing inside the
        ' constructor shows the splash pumps messages while it waits. Elapsed time under 3 seconds
        ' shows the wait for 5 was cut short.
        Using Closer As New Timer With {.Interval = 300, .Enabled = True}
            ' The form is found by its type name. The ?. skips the close if no such form is open.
            AddHandler Closer.Tick, Sub() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "frmSplash")?.Close()
            splash = New renbeZo.renbeZo(New SplashSource(), 5)
        End Using
        Assert.InRange(Watch.Elapsed.TotalSeconds, 0, 3)
    End Sub

    <Fact>
    Public Sub SplashRefusesBlankValues()
        ' A whitespace name or an empty serial throws ApplicationException, while a missing source
        ' throws ArgumentException instead.
        Assert.Throws(Of ApplicationException)(Function() New renbeZo.renbeZo(New SplashSource() With {.Name = " "}, 1))
        Assert.Throws(Of ApplicationException)(Function() New renbeZo.renbeZo(New SplashSource() With {.Serial = ""}, 1))
        Assert.Throws(Of ArgumentException)(Function() New renbeZo.renbeZo(Nothing, 1))
    End Sub

End Class
