Imports System.Timers


''' <summary>
''' Collects the splash texts from an IrenbeZo and shows frmSplash modally from inside its
''' constructor, so creating an instance blocks until the splash closes.
''' </summary>
Public Class renbeZo

#Region "Felder"
    Private _SplashScreen As frmSplash = Nothing
    Private _IdekodiSplashObject As IrenbeZo = Nothing
    ''' <summary>
    ''' Zero means no timer: the splash then closes only on a key press or mouse click.
    ''' </summary>
    Private _AutoCloseSeconds As Integer = 0
    Private _ProductName As String = ""
    Private _SerialNo As String = ""
    Private _ProgramVersion As String = ""
    Private _DataBaseVersion As String = ""
    Private _Licenceinfo As String = ""
    Private _Manufacturer As String = ""
#End Region


#Region "Constructor"
    ''' <summary>
    ''' Initialisiert ein Objekt der Klasse renbeZo
    ''' </summary>
    ''' <param name="IdekodiSplashObject">Übergabeobjekt, welches die notwendigen Informationen zur Verfügung stellt.</param>
    Public Sub New(ByVal IdekodiSplashObject As IrenbeZo)
        ' Passes zero, which the form treats as "do not close automatically".
        Init(IdekodiSplashObject, 0)
    End Sub


    ''' <summary>
    ''' Initialisiert ein Objekt der Klasse renbeZo
    ''' </summary>
    ''' <param name="IdekodiSplashObject">Übergabeobjekt, welches die notwendigen Informationen zur Verfügung stellt.</param>
    ''' <param name="AutoCloseSeconds">Gibt die Periode in Sekunden an, nach der sich der Splash Screen selbstständig schließen soll.</param>
    Public Sub New(ByVal IdekodiSplashObject As IrenbeZo, ByVal AutoCloseSeconds As Integer)
        ' Zero is reserved for the constructor without a timeout, so an explicit period must be
        ' positive.
        If AutoCloseSeconds <= 0 Then
            Throw New ApplicationException("Es wurde ein ungültiger Wert für die AutoCloseSeconds eingegeben.")
        End If
        Init(IdekodiSplashObject, AutoCloseSeconds)
    End Sub

#End Region


#Region "Methoden"
    ''' <summary>
    ''' Initialisiert das Splahscreen Objekt
    ''' </summary>
    Private Sub Init(ByVal IdekodiSplashObject As IrenbeZo, ByVal AutoCloseSeconds As Integer)
        _IdekodiSplashObject = IdekodiSplashObject
        _AutoCloseSeconds = AutoCloseSeconds

        If Not _IdekodiSplashObject Is Nothing Then
            _ProductName = _IdekodiSplashObject.ProductName
            _SerialNo = _IdekodiSplashObject.SerialNo
            _ProgramVersion = _IdekodiSplashObject.ProgramVersion.VersionString
            _Licenceinfo = _IdekodiSplashObject.LicenceInfo
            ' Release text is appended only when it is not blank, and then untrimmed; e.g.
            ' "24.3.5" with "Beta" gives "24.3.5 - Beta".
            If _IdekodiSplashObject.ReleaseInfo.Trim.Length > 0 Then
                _ProgramVersion = _ProgramVersion & " - " & _IdekodiSplashObject.ReleaseInfo
            End If
        Else
            Throw New ArgumentException("Das übergebene Objekt ist Nothing.")
        End If

        ' No database version yields an empty string, which the form uses to hide that label.
        If Not _IdekodiSplashObject.DataBaseVersion Is Nothing Then
            _DataBaseVersion = _IdekodiSplashObject.DataBaseVersion.VersionString
        Else
            _DataBaseVersion = ""
        End If

        ' Blank values, including whitespace only, throw here before any window is shown.
        If _ProductName.Trim.Length = 0 Then
            Throw New ApplicationException("Es wurde kein Produktname angegeben.")
        End If

        If _SerialNo.Trim.Length = 0 Then
            Throw New ApplicationException("Es wurde keine Seriennummer angegeben.")
        End If

        If _ProgramVersion.Trim.Length = 0 Then
            Throw New ArgumentException("Es wurde keine Programmversion angegeben.")
        End If

        _Manufacturer = "Muster Software GmbH" & vbNewLine & _
            "Beispielweg 1" & vbNewLine & _
            "12345 Musterstadt" & vbNewLine & vbNewLine & _
            "Telefon: 0000 / 000 000 - 00" & vbNewLine & _
            "Telefax: 0000 / 000 000 - 01" & vbNewLine & vbNewLine & _
            "Email: info@muster-software.example" & vbNewLine & _
            "www.muster-software.example"

        'Anzeigen des Splash Screens und schließen
        _SplashScreen = New frmSplash(Me)
        ' All fields must be set before this point, because the form reads them back through the
        ' properties once it is shown.
        _SplashScreen.ShowDialog()
        _SplashScreen.Close()
        ' ShowDialog does not dispose the form, so it is released here.
        _SplashScreen.Dispose()

    End Sub

#End Region


#Region "Properties"
    ''' <summary>
    ''' Liefert den Namen des Produktes
    ''' </summary>
    Public ReadOnly Property ProductName() As String
        Get
            Return _ProductName
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Seriennummer eines Produktes
    ''' </summary>
    Public ReadOnly Property SerialNo() As String
        Get
            Return _SerialNo
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Version des Programms
    ''' </summary>
    Public ReadOnly Property ProgramVersion() As String
        Get
            Return _ProgramVersion
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Datenbankversion des Produktes
    ''' </summary>
    Public ReadOnly Property DataBaseVersion() As String
        Get
            Return _DataBaseVersion
        End Get
    End Property


    Public ReadOnly Property LicenceInfo() As String
        Get
            Return _Licenceinfo
        End Get
    End Property


    ''' <summary>
    ''' Liefert die Adresse des Herstellers.
    ''' </summary>
    Public ReadOnly Property Manufacturer() As String
        Get
            Return _Manufacturer
        End Get
    End Property


    ''' <summary>
    ''' Liefert die Zeit, ab dem das Formular sich schließt.
    ''' </summary>
    Public ReadOnly Property AutoCloseSeconds() As Integer
        Get
            Return _AutoCloseSeconds
        End Get
    End Property


#End Region


End Class
