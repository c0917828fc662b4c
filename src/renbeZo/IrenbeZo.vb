''' <summary>
''' Austauschklasse für das ixnovia SplashScreen Formular.
''' </summary>
Public Interface IrenbeZo

    ''' <summary>
    ''' Diese Eigenschaft liefert den Namen des zu verwendenden Produktes.
    ''' </summary>
    ReadOnly Property ProductName() As String

    ''' <summary>
    ''' Diese Eigenschaft liefert die Seriennummer.
    ''' </summary>
    ReadOnly Property SerialNo() As String

    ''' <summary>
    ''' Diese Eigenschaft liefert die Version des Programms.
    ''' </summary>
    ReadOnly Property ProgramVersion() As ixnoviaVersionInfo

    ''' <summary>
    ''' Diese Eigenschaft liefert die Version der Datenbank.
    ''' Theoretisch ist der Returnwert auf "" oder Nothing zu setzen.
    ''' </summary>
    ReadOnly Property DataBaseVersion() As ixnoviaVersionInfo


    ''' <summary>
    ''' Diese Eigenschaft liefert ein Releaseinformationstext.
    ''' </summary>
    ReadOnly Property ReleaseInfo() As String


    ''' <summary>
    ''' Liefert die Zusatzinformation zur Lizenz.
    ''' </summary>
    ReadOnly Property LicenceInfo() As String


End Interface
