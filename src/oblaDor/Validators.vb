Imports System.Text.RegularExpressions

Namespace Validators

    ''' <summary>
    ''' Message numbers of the calling program's Messenger for the general validator messages.
    ''' </summary>
    Public Enum GeneralMsgID
        Tablecondition = 101
        InputIsNotOptional = 102
        AdvisorNoCondition = 103
        InitialsOfJob = 104
        DirectoryAbsent = 105
        AllowedAccountLength = 106
        DateIsInvalid = 107
    End Enum

    Public Enum GeneralMessage
        ''' <summary>No message number; the caller reads the validator's ErrorText.</summary>
        WITHOUT_ERRORTEXTS = -1
    End Enum

    ''' <summary>
    ''' A blank value passes only when EmptyAllowed is set; any other value goes to Check
    ''' untrimmed. GeneralMessage is the message number the caller shows on failure.
    ''' </summary>
    Public MustInherit Class Validator
        Protected _FieldName As String

        Public Sub New(FieldName As String)
            _FieldName = FieldName
        End Sub

        Public Property GeneralMessage As Integer
        Public Property EmptyAllowed As Boolean = False

        Public Function Validate(Value As String) As Boolean
            If Value Is Nothing OrElse Value.Trim.Length = 0 Then Return EmptyAllowed
            Return Check(Value)
        End Function

        Protected MustOverride Function Check(Value As String) As Boolean
    End Class

    ''' <summary>
    ''' The value must convert to BasicType (current culture) and lie within the bounds. Zero is
    ''' decided by ZeroAllowed alone, whatever the bounds say.
    ''' </summary>
    Public Class IntegerValidator
        Inherits Validator

        Public Sub New(FieldName As String)
            MyBase.New(FieldName)
        End Sub

        Public Property BasicType As Type = GetType(Long)
        Public Property LowerBound As Long = Long.MinValue
        Public Property UpperBound As Long = Long.MaxValue
        Public Property ZeroAllowed As Boolean = False

        Protected Overrides Function Check(Value As String) As Boolean
            Dim Number As Long
            Try
                Number = CLng(Convert.ChangeType(Value, BasicType))
            Catch ex As Exception
                Return False
            End Try
            If Number = 0 Then Return ZeroAllowed
            Return Number >= LowerBound AndAlso Number <= UpperBound
        End Function
    End Class

    ''' <summary>MaxLength 0 means no limit.</summary>
    Public Class StringValidator
        Inherits Validator

        Public Sub New(FieldName As String)
            MyBase.New(FieldName)
        End Sub

        Public Property MaxLength As Integer = 0

        Protected Overrides Function Check(Value As String) As Boolean
            Return MaxLength = 0 OrElse Value.Length <= MaxLength
        End Function
    End Class

    ''' <summary>The value must name an existing directory.</summary>
    Public Class PathValidator
        Inherits Validator

        Public Sub New(FieldName As String)
            MyBase.New(FieldName)
        End Sub

        Protected Overrides Function Check(Value As String) As Boolean
            Return IO.Directory.Exists(Value)
        End Function
    End Class

    ''' <summary>
    ''' An EU VAT id: the first two characters are the country's EU code (Greece: EL), the rest
    ''' must fit that country's format exactly (capitals, no blanks). EUCountryCodeISO2 gets the
    ''' EU code on success, ErrorText says why it failed.
    ''' </summary>
    Public Class UstIDValidator
        Inherits Validator

        Private Shared ReadOnly _Countries As New Countries.Countries
        Private Shared ReadOnly _Formats As New Dictionary(Of String, String) From {
            {"AT", "U\d{8}"}, {"BE", "[01]\d{9}"}, {"BG", "\d{9,10}"}, {"CY", "\d{8}[A-Z]"},
            {"CZ", "\d{8,10}"}, {"DE", "\d{9}"}, {"DK", "\d{8}"}, {"EE", "\d{9}"}, {"EL", "\d{9}"},
            {"ES", "[A-Z0-9]\d{7}[A-Z0-9]"}, {"FI", "\d{8}"}, {"FR", "[A-HJ-NP-Z0-9]{2}\d{9}"},
            {"GB", "\d{9}|\d{12}|GD\d{3}|HA\d{3}"}, {"HR", "\d{11}"}, {"HU", "\d{8}"},
            {"IE", "\d{7}[A-W][A-I]?|\d[A-Z+*]\d{5}[A-W]"}, {"IT", "\d{11}"}, {"LT", "\d{9}|\d{12}"},
            {"LU", "\d{8}"}, {"LV", "\d{11}"}, {"MT", "\d{8}"}, {"NL", "\d{9}B\d{2}"}, {"PL", "\d{10}"},
            {"PT", "\d{9}"}, {"RO", "\d{2,10}"}, {"SE", "\d{12}"}, {"SI", "\d{8}"}, {"SK", "\d{10}"}}

        Public Sub New(FieldName As String)
            MyBase.New(FieldName)
        End Sub

        Public Property EUCountryCodeISO2 As String = ""
        Public Property ErrorText As String = ""

        Protected Overrides Function Check(Value As String) As Boolean
            Dim Country As Countries.EUCountry = _Countries.OfType(Of Countries.EUCountry).FirstOrDefault(Function(c) c.CountryCodeEU = Left(Value, 2))
            EUCountryCodeISO2 = ""
            If Country Is Nothing Then
                ErrorText = "Unbekannte Länderkennung der USt-IdNr."
                Return False
            End If
            If Not _Formats.ContainsKey(Country.CountryCodeEU) OrElse
               Not Regex.IsMatch(Value.Substring(2), "^(" & _Formats(Country.CountryCodeEU) & ")$") Then
                ErrorText = "Die USt-IdNr. entspricht nicht dem Aufbau für " & Country.CountryName
                Return False
            End If
            ErrorText = ""
            EUCountryCodeISO2 = Country.CountryCodeEU
            Return True
        End Function
    End Class

End Namespace
