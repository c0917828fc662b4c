''' <summary>
''' Enums for account-mapping modes, validation stages, result and log severities, special account
''' handling and numeric file-type codes; DateiTyp reuses the file-type values, so a cast between
''' the two keeps the number.
''' </summary>
Public Enum PersonalAccountMappingMode As Integer
    NoMapping = 0
    ''' <summary>
    ''' Implicitly 1, which makes AddConstantValue 2.
    ''' </summary>
    PadWithZeros
    AddConstantValue
End Enum

Friend Enum ValidationLevel
    ''' <summary>
    ''' -1 keeps None below the real stages, which count up from 0.
    ''' </summary>
    None = -1
    ValueCapture = 0
    Import = 1
    Convert = 2
    Handler = 3
End Enum

Friend Enum ResultLevel As Integer
    OK
    Warning
    [Error]
    Fail
End Enum

Public Enum SpecialAccountHandling As Integer
    None
    OpelCDK
End Enum

Public Enum LogTypes As Integer
    Info = 0
    Warning = 1
    Failure = 2
End Enum

Public Enum DatevFileType As Integer
    DatevDV = 10
    DatevDEFibu = 20
    DatevEDKontenstamm = 30
    DatevEDPersonenstamm = 31
    DatevEDZahlungsbedingungen = 32
    DatevDEKontenstamm = 40
    DatevDEPersonenstamm = 41
    DatevDEZahlungsbedingungen = 42
    DatevEV = 50
    DatevEDFibu = 60
    DatevFileUnknown = 80
    NoDatevFile = 99
End Enum

''' <summary>
''' OBE (DE) file types and the KNE (ED) types they become, with the values of DatevFileType.
''' </summary>
Friend Enum DateiTyp As Integer
    ''' <summary>
    ''' BNC casts to the file-type value 20, and EDE casts to 60.
    ''' </summary>
    BNC = DatevFileType.DatevDEFibu
    DEK = DatevFileType.DatevDEKontenstamm
    DEB = DatevFileType.DatevDEPersonenstamm
    DES = DatevFileType.DatevDEZahlungsbedingungen
    EDE = DatevFileType.DatevEDFibu
    EDK = DatevFileType.DatevEDKontenstamm
    EDB = DatevFileType.DatevEDPersonenstamm
    EDS = DatevFileType.DatevEDZahlungsbedingungen
End Enum
