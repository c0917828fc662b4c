' Gathers the converter's shared constants in one Friend class: application and Abr numbers,
' record and file end markers, block and buffer sizes, table names, the field codes of the
' EDDEFibu and EVDFibu groups, and two enums. Nothing here holds state or runs code. Every member
' is a compile-time constant, so its value is copied into each use and a change takes effect only
' after a rebuild. The DE/DV and ED/EV groups declare largely the same values twice, once mostly
' untyped and once mostly typed as Byte, Char or String, so a change to one must be checked
' against its twin.
Option Explicit On
Option Strict On

Imports System.Windows.Forms.Form


Friend Class Declarations

#Region "Progradeklarationen"
    ''' <summary>
    ''' Untyped constants take their type from the literal, so these two are Integer values 11 and
    ''' 13.
    ''' </summary>
    Friend Const DatevAnwFibu = 11
    Friend Const DatevAnwStammdaten = 13

    ''' <summary>
    ''' These are kept as String so the leading zeros of "0099" and "0189" survive; as numbers they
    ''' would read 99 and 189.
    ''' </summary>
    Friend Const DatevAbrNrKontenStamm As String = "0099"
    Friend Const DatevAbrNrPersStamm As String = "0189"
    Friend Const DatevAbrNrZahlungsbedingungen As String = "1181"

    ''' <summary>
    ''' DatevSatzEnde "y" equals DEFibuSatzEnde and EDFibuSatzEnde below, but it is a String here
    ''' and a Char in the EDFibu group.
    ''' </summary>
    Friend Const DatevSatzEnde As String = "y"
    Friend Const DatevDateiEnde As String = "z"
    Friend Const DatevFuellZeichen As Integer = 0

    ''' <summary>
    ''' This is an untyped Integer. It is not a whole multiple of the 256-byte block sizes: 1500000
    ''' / 256 = 5859.375.
    ''' </summary>
    Friend Const maxBlockReadLen = 1500000
#End Region

#Region "EDDFibu-deklarationen"
    ''' <summary>
    ''' The members start at 1, so a default-initialised variable of this enum (0) matches no
    ''' member.
    ''' </summary>
    Public Enum EDDEBuchungsDatenSatzTypen
        Buchungssatz = 1
        MandantenSumme = 2
        PNSeitenWechsel = 3
    End Enum

    Friend Const EDDEBlockSize = 256

    ''' <summary>
    ''' 29 and 24 are the decimal forms of &amp;H1D and &amp;H18, the values of DEStammVorlaufbeginn
    ''' and DEStammKennungVorlaufNeu, so both names hold the same numbers.
    ''' </summary>
    Friend Const EDDEVorlaufBeginn = 29
    Friend Const EDDEKennungNeuerVorlauf = 24

    ''' <summary>
    ''' The DE names hold the same strings as the ED names below, and DVHeaderTableName is
    ''' "EVHeader" like EVHeaderTableName, so both groups name the same tables.
    ''' </summary>
    Friend Const DVHeaderTableName = "EVHeader"
    Friend Const DEHeaderTableName = "EDHeader"
    Friend Const DEHeaderFolgesaetzeTableName = "EDFolgesaetze"
    Friend Const DEBuchungsDatenTableName = "EDBuchungsdaten"
    Friend Const DEKontenStammDatenTableName = "EDKontenstammdaten"
    Friend Const DEPersonenStammDatenTableName = "Personenstammdaten"

    Friend Const DVFolgeSatzV = "V"
    Friend Const DVFolgesatzNV = "*"

    ''' <summary>
    ''' DEBlocSize, EDBlocSize and EDDEBlockSize are all 256, while DVBlocSize is 64 and EVBlocSize
    ''' is 128.
    ''' </summary>
    Friend Const DVBlocSize = 64
    Friend Const DEBlocSize = 256

    ''' <summary>
    ''' The untyped hex codes in this group are Integer and the untyped letters are String, unlike
    ''' the Byte and Char constants of the EDFibu group.
    ''' </summary>
    Friend Const DEFibuFeldEnde = &H1C
    Friend Const DEFibuSatzEnde = "y"

    Friend Const DEFibuUmsatzPlus = "+"
    Friend Const DEFibuUmsatzMinus = "-"

    Friend Const DEFibuGegenKonto = "a"

    Friend Const DEFibuBeleg1 = "b"
    Friend Const DEFibuBeleg2 = "c"

    Friend Const DEFibuDatum = "d"
    Friend Const DEFibuKonto = "e"
    Friend Const DEFibuKost1 = "f"
    Friend Const DEFibuKost2 = "g"
    Friend Const DEFibuSkonto = "h"

    ''' <summary>
    ''' Unlike the letter codes around them, these two are numeric. &amp;HBA equals EDFibuEUID,
    ''' while DEFibuWaehrungsKennzeichen "o" differs from EDFibuWaehrungsKennzeichen &amp;HB3.
    ''' </summary>
    Friend Const DEFibuBuchungsText = &H1E
    Friend Const DEFibuEUID = &HBA
    Friend Const DEFibuEUSteuersatz = "j"
    Friend Const DEFibuWaehrungsKennzeichen = "o"

    Friend Const DEFibuPNSeitenwechsel = "v"

    Friend Const DEFibuMandantenEndsummePlus = "x"
    Friend Const DEFibuMandantenEndsummeMinus = "w"

    Friend Const DEStammKz101 = "101"
    Friend Const DEStammVorlaufbeginn = &H1D
    Friend Const DEStammKennungVorlaufNeu = &H18

    Friend Const DEStammFeldEnde = &H1C
    Friend Const DEStammKennziffer = "t"
    Friend Const DEStammTextStart = &H1E
    Friend Const DEStammVerdichtungKorrektur = "u"

#End Region

#Region "EVDFibu-deklarationen"
    Friend Const EVHeaderTableName = "EVHeader"
    Friend Const EDHeaderTableName = "EDHeader"
    Friend Const EDHeaderFolgesaetzeTableName = "EDFolgesaetze"
    Friend Const EDBuchungsDatenTableName = "EDBuchungsdaten"
    Friend Const EDKontenStammDatenTableName = "EDKontenstammdaten"
    Friend Const EDPersonenStammDatenTableName = "Personenstammdaten"

    Friend Const EVFolgeSatzV = "V"
    Friend Const EVFolgesatzNV = "*"

    ''' <summary>
    ''' EVBlocSize is 128 where DVBlocSize is 64, so the two header groups do not share a block
    ''' size.
    ''' </summary>
    Friend Const EVBlocSize = 128
    Friend Const EDBlocSize = 256

    Friend Const EDFibuVorlaufVersionsKennung As Byte = &HB5
    Friend Const EDFibuFeldEnde As Byte = &H1C
    Friend Const EDFibuSatzEnde As Char = "y"c

    Friend Const EDFibuUmsatzPlus As Char = "+"c
    Friend Const EDFibuUmsatzMinus As Char = "-"c
    Friend Const EDFibuBuchungsschluessel As Char = "l"c

    Friend Const EDFibuGegenKonto As Char = "a"c

    ''' <summary>
    ''' Here Beleg1/Beleg2 and Kost1/Kost2 are the byte codes &amp;HBD/&amp;HBE and
    ''' &amp;HBB/&amp;HBC, where the DEFibu group uses the letters b, c, f and g.
    ''' </summary>
    Friend Const EDFibuBeleg1 As Byte = &HBD
    Friend Const EDFibuBeleg2 As Byte = &HBE

    Friend Const EDFibuDatum As Char = "d"c
    Friend Const EDFibuKonto As Char = "e"c
    Friend Const EDFibuKost1 As Byte = &HBB
    Friend Const EDFibuKost2 As Byte = &HBC
    Friend Const EDFibuKostMenge As Char = "k"c

    Friend Const EDFibuSkonto As Char = "h"c

    Friend Const EDFibuBuchungsText As Byte = &H1E
    Friend Const EDFibuEUID As Byte = &HBA
    Friend Const EDFibuEUSteuersatz As Char = "j"c
    Friend Const EDFibuWaehrungsKennzeichen As Byte = &HB3
    Friend Const EDFibuBasisWaehrungsbetrag As Char = "m"c
    Friend Const EDFibuWaehrungskennzeichenBasisWaehrung As Byte = &HB4
    Friend Const EDFibuWaehrungskurs As Char = "n"c

    ''' <summary>
    ''' "g" and "f", the DEFibu letters for Kost2 and Kost1, are declared reserved in this group.
    ''' </summary>
    Friend Const EDFibuReserviert1 As Char = "g"c
    Friend Const EDFibuReserviert2 As Byte = &HB0
    Friend Const EDFibuReserviert3 As Byte = &HB1
    Friend Const EDFibuReserviert4 As Byte = &HB2
    Friend Const EDFibuReserviert5 As Char = "f"c
    Friend Const EDFibuReserviert6 As Char = "p"c
    Friend Const EDFibuReserviert7 As Char = "q"c

    Friend Const EDFibuZusatzInfoArt As Byte = &HB7
    Friend Const EDFibuZusatzInfoInhalt As Byte = &HB8

    Friend Const EDFibuPNSeitenwechsel As Char = "v"c

    Friend Const EDFibuMandantenEndsummePlus As Char = "x"c
    Friend Const EDFibuMandantenEndsummeMinus As Char = "w"c

    ''' <summary>
    ''' This group repeats the DEStamm values and adds EDStammVorlaufVersionsKennung &amp;HB6, one
    ''' above EDFibuVorlaufVersionsKennung &amp;HB5.
    ''' </summary>
    Friend Const EDStammKz101 = "101"
    Friend Const EDStammVorlaufbeginn = &H1D
    Friend Const EDStammKennungVorlaufNeu = &H18
    Friend Const EDStammVorlaufVersionsKennung = &HB6

    Friend Const EDStammFeldEnde = &H1C
    Friend Const EDStammKennziffer As String = "t"
    Friend Const EDStammTextStart = &H1E
    Friend Const EDStammVerdichtungKorrektur = "u"

#End Region
    ''' <summary>
    ''' Zero marks success and both failures are negative, so a caller can test the sign as well as
    ''' compare members.
    ''' </summary>
    Friend Enum ReadReturnValue
        ReadOK = 0
        TypeMissMatch = -1
        ReadError = -2
    End Enum
End Class
