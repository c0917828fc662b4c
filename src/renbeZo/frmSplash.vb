Imports System.Timers
Imports System.Threading

''' <summary>
''' Modal splash filled from a renbeZo; closes on a key press, a mouse click, or once the timer has
''' elapsed.
''' </summary>
Friend Class frmSplash

#Region "Felder"
    Private _renbeZoobject As renbeZo = Nothing
    Private WithEvents _Timer As Timers.Timer = New Timers.Timer
    ''' <summary>
    ''' Starts at 1; InitialiseTimer raises it to 2 and back to 1, and Elapsed brings it to 0,
    ''' releasing the wait.
    ''' </summary>
    Private _CloseWaitCondition As Threading.CountdownEvent = New Threading.CountdownEvent(1)
#End Region


#Region "Konstruktor"
    Protected Friend Sub New(ByVal ixnoviaObject As renbeZo)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        Me.Text = "Programminformationen"
        Me.CenterToScreen()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _renbeZoobject = ixnoviaObject
    End Sub
#End Region


#Region "Events"

    Private Sub frmSplash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the timer when the form closes by key or click.
        _Timer.Dispose()
    End Sub

    Private Sub frmSplash_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Me.Close()
    End Sub

    Private Sub frmSplash_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Me.Close()
    End Sub

    Private Sub frmSplash_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        LabelAdress.Text = _renbeZoobject.Manufacturer
        LabelProductName.Text = _renbeZoobject.ProductName
        LabelSerialNo.Text = _renbeZoobject.SerialNo
        LabelProgramVersion.Text = "Programm - Version: " & _renbeZoobject.ProgramVersion
        If _renbeZoobject.DataBaseVersion = "" Then
            LabelDataBaseVersion.Visible = False
        Else
            LabelDataBaseVersion.Visible = True
            LabelDataBaseVersion.Text = "Datenbank - Version: " & _renbeZoobject.DataBaseVersion
        End If
        LabelLicenceInfo.Visible = False
        If _renbeZoobject.LicenceInfo.Length > 0 Then
            LabelLicenceInfo.Visible = True
            LabelLicenceInfo.Text = _renbeZoobject.LicenceInfo
            Refresh()
        End If

        FitForm()
        InitialiseTimer()

    End Sub
#End Region

#Region "Methoden"
    ''' <summary>
    ''' Passt die Positionen der Labels an, wenn diese umbrechen.
    ''' </summary>
    Private Sub FitForm()

        ' 37 is the designed single-line height of the product name label; a name wrapped at the
        ' 700-pixel maximum width grows it, e.g. to 74, so everything below moves down 37.
        Dim DeltaHeight As Integer = Me.LabelProductName.Height - 37
        If DeltaHeight > 0 Then
            LabelSerialNo.Location = New Point(LabelSerialNo.Location.X, LabelSerialNo.Location.Y + DeltaHeight)
            LabelProgramVersion.Location = New Point(LabelProgramVersion.Location.X, LabelProgramVersion.Location.Y + DeltaHeight)
            LabelDataBaseVersion.Location = New Point(LabelDataBaseVersion.Location.X, LabelDataBaseVersion.Location.Y + DeltaHeight)
            LabelAdress.Location = New Point(LabelAdress.Location.X, LabelAdress.Location.Y + DeltaHeight)
            LabelLicenceInfo.Location = New Point(LabelLicenceInfo.Location.X, LabelLicenceInfo.Location.Y + DeltaHeight)

            Me.Height = Me.Height + DeltaHeight
        End If
    End Sub

    ''' <summary>
    ''' Initialisiert den Timer
    ''' </summary>
    Private Sub InitialiseTimer()
        ' Zero means no auto close; the form then stays until a key press or click.
        If _renbeZoobject.AutoCloseSeconds = 0 Then
            Exit Sub
        End If
        _Timer.Enabled = False
        _CloseWaitCondition.AddCount()
        _Timer.BeginInit()
        ' Seconds to milliseconds, e.g. 5 gives 5000.
        _Timer.Interval = _renbeZoobject.AutoCloseSeconds * 1000
        _Timer.EndInit()

        _Timer.AutoReset = True
        _Timer.Enabled = True
        _CloseWaitCondition.Signal()

        ' Waits inside the Shown handler until Elapsed signals from a thread pool thread, or a key
        ' or click has closed the form, whose FormClosing stops the timer; meanwhile input and
        ' painting are handled.
        Do Until _CloseWaitCondition.Wait(50) OrElse Not _Timer.Enabled
            Application.DoEvents()
        Loop
        Close()
    End Sub

#End Region
   
#Region "Event"
    Private Sub _Timer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _Timer.Elapsed
        ' Disabled first so that, with AutoReset on, no further Elapsed signals a count already at
        ' zero, which CountdownEvent rejects with an exception.
        _Timer.Enabled = False
        _CloseWaitCondition.Signal()
    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
#End Region
End Class
