' Holds reference data for countries: identifying codes, currency, federal states, a dated table
' of VAT rates and, for EU countries, dated delivery limits. A country gets all its values through
' its constructor. VATs wraps a list of VAT entries, each with a type, a start date and a
' percentage. The date lookups on Country and VATs choose, for each type, the entry with the
' latest start date that is not after the given day. EUCountry adds an EU code, works out lazily
' which VAT types occur, and picks a delivery limit by date. Only EUCountry's Dispose releases
' anything: its two lists.
Namespace Countries
    Public Class Country
        Implements IDisposable

        Private _CountryIsoCode3166Alpha2 As String = ""
        Private _CountryIsoCode3166Alpha3 As String = ""
        Private _CountryIsoCode3166IOC As String = ""
        Private _CountryCodeCar As String = ""
        Private _CountryOriginCode As String = ""
        Private _CountryName As String = ""
        Private _CountryCodeDatev As String = ""
        Private _CurrencyIsoCode4217 As String = ""

        ''' <summary>
        ''' Values are stored as given, with no checks. VATs and FederalStates are kept by
        ''' reference, so any later change a caller makes to those objects shows through the
        ''' properties.
        ''' </summary>
        Public Sub New(CountryName As String,
                       CountryIsoCode3166Alpha2 As String,
                       CountryIsoCode3166Alpha3 As String,
                       CountryIsoCode3166IOC As String,
                       CountryCodeDatev As String,
                       CountryCodeCar As String,
                       CountryCodeOrigin As String,
                       CurrencyIsoCode4217 As String,
                       VATs As VATs,
                       FederalStates As List(Of String))

            _CountryName = CountryName

            _CountryIsoCode3166Alpha2 = CountryIsoCode3166Alpha2
            _CountryIsoCode3166Alpha3 = CountryIsoCode3166Alpha3
            _CountryIsoCode3166IOC = CountryIsoCode3166IOC

            _CountryCodeDatev = CountryCodeDatev
            _CountryCodeCar = CountryCodeCar
            _CountryOriginCode = CountryCodeOrigin

            _CurrencyIsoCode4217 = CurrencyIsoCode4217
            _VATS = VATs

            _FederalStates = FederalStates

        End Sub

#Region "Properties"
        Public ReadOnly Property CountryName() As String
            Get
                Return _CountryName
            End Get
        End Property

        Public ReadOnly Property CountryIsoCode3166Alpha2() As String
            Get
                Return _CountryIsoCode3166Alpha2
            End Get
        End Property
        Public ReadOnly Property CountryIsoCode3166Alpha3() As String
            Get
                Return _CountryIsoCode3166Alpha3
            End Get
        End Property
        Public ReadOnly Property CountryIsoCode3166IOC() As String
            Get
                Return _CountryIsoCode3166IOC
            End Get
        End Property
        Public ReadOnly Property CountryCodeCar() As String
            Get
                Return _CountryCodeCar
            End Get
        End Property

        Public ReadOnly Property CountryCodeDatev() As String
            Get
                Return _CountryCodeDatev
            End Get
        End Property

        Public ReadOnly Property CountryCodeOrigin() As String
            Get
                Return _CountryOriginCode
            End Get
        End Property

        Public ReadOnly Property CurrencyIsoCode4217() As String
            Get
                Return _CurrencyIsoCode4217
            End Get
        End Property

        Public ReadOnly Property VATs() As VATs
            Get
                Return _VATS
            End Get
        End Property

        Public ReadOnly Property FederalStates() As List(Of String)
            Get
                Return _FederalStates
            End Get
        End Property

        ''' <summary>
        ''' Returns the Normal rate in force on Day. It keeps the Normal entries that start on or
        ''' before Day, sorts them latest start first, and converts the first one's Double
        ''' percentage to Decimal. Example: Normal entries of 16 from start A and 19 from a later
        ''' start B give 16 for a Day between A and B, 19 on or after B, and 0 before A. VATs must
        ''' be set, because Members is read without a null check.
        ''' </summary>
        Public Function GetNormalVATRate(Day As Date) As Decimal
            Dim MyResult As Decimal = 0

            Dim FoundVATs = (From v In _VATS.Members Where v.VATType = VAT.VATTypes.Normal AndAlso v.ValidFrom <= Day Order By v.ValidFrom Descending).ToList
            If FoundVATs IsNot Nothing AndAlso FoundVATs.Count > 0 Then
                MyResult = CDec(FoundVATs(0).Percentage)
            End If

            Return MyResult

        End Function
#End Region

        Private _VATS As VATs = Nothing

        Private _FederalStates As List(Of String) = Nothing


        Private _DisposedValue As Boolean = False        ' Dient zur Erkennung überflüssiger Aufrufe.
        ''' <summary>
        ''' In the base class this only marks the instance as disposed, since it owns nothing to
        ''' release. EUCountry overrides it to clear its lists.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not _DisposedValue Then
            End If
            _DisposedValue = True
        End Sub

        ''' <summary>
        ''' Replaces the whole rate table. GetNormalVATRate reads the new table straight away, but
        ''' an EUCountry keeps any UsedVATTypes list it has already cached.
        ''' </summary>
        Protected Friend Sub SetVATs(NewVATs As VATs)
            _VATS = NewVATs
        End Sub

#Region " IDisposable Support "
        ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Goes through the overridable overload, so on an EUCountry its list-clearing override
            ' is the code that runs.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

    Public Class EUCountry
        Inherits Country

        Private _CountryCodeEU As String
        Private _DeliverationLimits As List(Of EUDeliverationLimit) = Nothing

        Private _UsedVATTypes As List(Of VAT.VATTypes) = Nothing

        ''' <summary>
        ''' This flag is separate from the base class's private flag of the same name, so the
        ''' override tracks disposal on its own.
        ''' </summary>
        Private _DisposedValue As Boolean = False

        Public Sub New(CountryName As String,
                       CountryIsoCode3166Alpha2 As String,
                       CountryIsoCode3166Alpha3 As String,
                       CountryIsoCode3166IOC As String,
                       CountryCodeDatev As String,
                       CarCountrySymbol As String,
                       OriginCountrySymbol As String,
                       CountryCodeEU As String,
                       CurrencyIsoCode4217 As String,
                       VATs As VATs,
                       FederalStates As List(Of String))

            MyBase.New(CountryName, CountryIsoCode3166Alpha2, CountryIsoCode3166Alpha3, CountryIsoCode3166IOC, CountryCodeDatev, CarCountrySymbol, OriginCountrySymbol, CurrencyIsoCode4217, VATs, FederalStates)

            _CountryCodeEU = CountryCodeEU

            ' Starts as an empty list rather than Nothing, so callers can add limits through
            ' DeliverationLimits right after construction. Only Dispose sets it to Nothing.
            _DeliverationLimits = New List(Of EUDeliverationLimit)

        End Sub

        Public ReadOnly Property CountryCodeEU() As String
            Get
                Return _CountryCodeEU
            End Get
        End Property

        Public ReadOnly Property DeliverationLimits() As List(Of EUDeliverationLimit)
            Get
                Return _DeliverationLimits
            End Get
        End Property

        Public ReadOnly Property UsedVATTypes() As List(Of VAT.VATTypes)
            Get

                ' Built once, on first read, and cached after that. If VATs has no members the
                ' cache stays Nothing, so the check runs again on every read. A read after Dispose
                ' builds the list again from VATs.
                If _UsedVATTypes Is Nothing Then
                    If Me.VATs IsNot Nothing AndAlso Me.VATs.Members IsNot Nothing AndAlso Me.VATs.Members.Count > 0 Then
                        ' The types are sorted by their enum value and duplicates are removed, so
                        ' a type that has several dated entries appears once.
                        _UsedVATTypes =
                            (From CurrentVAT In Me.VATs.Members
                               Order By CurrentVAT.VATType).
                            Select(Function(CurrentVAT) CurrentVAT.VATType).
                            Distinct.ToList
                    End If
                End If

                Return _UsedVATTypes

            End Get
        End Property

        ''' <summary>
        ''' Returns the last entry in list order that matches, not the one with the latest start
        ''' date. The list is not sorted here, so the result depends on the order in which callers
        ''' added the limits. An empty list or a Nothing list gives Nothing.
        ''' </summary>
        Public Function DeliverationLimit(Day As Date) As EUDeliverationLimit

            Dim Result As EUDeliverationLimit = Nothing
            Dim ValidFrom As Date

            If _DeliverationLimits IsNot Nothing AndAlso _DeliverationLimits.Count > 0 Then

                For Each MyExistentDeliverationLimit As EUDeliverationLimit In _DeliverationLimits
                    ' ValidFrom is a local that is never assigned, so it holds the default Date
                    ' value. An entry whose start equals that default matches whatever Day is
                    ' passed.
                    If Day >= MyExistentDeliverationLimit.ValidFrom Or MyExistentDeliverationLimit.ValidFrom = ValidFrom Then
                        Result = MyExistentDeliverationLimit
                    End If
                Next

            End If

            Return Result

        End Function

        ''' <summary>
        ''' Empties and drops both lists, so DeliverationLimits returns Nothing afterwards. Once the
        ''' flag is set, repeat calls do nothing.
        ''' </summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If Not _DisposedValue Then
                If _UsedVATTypes IsNot Nothing Then
                    _UsedVATTypes.Clear()
                    _UsedVATTypes = Nothing
                End If
                If _DeliverationLimits IsNot Nothing Then
                    _DeliverationLimits.Clear()
                    _DeliverationLimits = Nothing
                End If
            End If
            _DisposedValue = True
        End Sub

    End Class

    Public Class EUDeliverationLimit

        Private _LimitAmountEUR As Decimal = 0D
        Private _ValidFrom As Date
        Private _LimitAmountCurrencyIsoCode4217 As Decimal = 0D
        Private _LimitCurrencyIsoCode4217 As String = ""

        Public Sub New(LimitAmountEUR As Decimal,
                       ValidFrom As Date,
                       LimitAmountCurrencyIsoCode4217 As Decimal,
                       LimitCurrencyIsoCode4217 As String)

            _LimitAmountEUR = LimitAmountEUR
            _ValidFrom = ValidFrom
            _LimitAmountCurrencyIsoCode4217 = LimitAmountCurrencyIsoCode4217
            _LimitCurrencyIsoCode4217 = LimitCurrencyIsoCode4217

        End Sub

        Public ReadOnly Property LimitAmountEUR() As Decimal
            Get
                Return _LimitAmountEUR
            End Get
        End Property
        Public ReadOnly Property LimitAmountCurrencyIsoCode4217() As Decimal
            Get
                Return _LimitAmountCurrencyIsoCode4217
            End Get
        End Property

        Public ReadOnly Property LimitCurrencyIsoCode4217() As String
            Get
                Return _LimitCurrencyIsoCode4217
            End Get
        End Property

        Public ReadOnly Property ValidFrom() As Date
            Get
                Return _ValidFrom
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A named rate table. Members exposes the live list itself, so callers can change it directly
    ''' as well as through Add.
    ''' </summary>
    Public Class VATs

        Private _Name As String
        Private _Vats As New List(Of VAT)

        Public Sub New()

        End Sub

        Public Sub New(Name As String)
            _Name = Name
        End Sub

        Public ReadOnly Property Members() As List(Of VAT)
            Get
                Return _Vats
            End Get
        End Property

        ''' <summary>
        ''' Only code in the same assembly can add rates through here. Entries are appended in call
        ''' order with no check for duplicates.
        ''' </summary>
        Friend Sub Add(VATType As VAT.VATTypes, ValidFrom As Date, Percentage As Double)
            _Vats.Add(New VAT(VATType, ValidFrom, Percentage))
        End Sub

        ''' <summary>
        ''' Returns one entry per VAT type: the one in force on CurrentDate. Entries that start
        ''' after that date are dropped first. Sorting by type and then by start date descending
        ''' puts each type's latest valid entry first in its group.
        ''' </summary>
        Public Function GetVATs(CurrentDate As Date) As List(Of VAT)

            Dim Result As New List(Of VAT)

            If Members IsNot Nothing AndAlso Members.Count > 0 Then

                Dim FoundVATS =
                    (From CurrentVAT In Members
                       Where CurrentVAT.ValidFrom <= CurrentDate
                       Order By CurrentVAT.VATType, CurrentVAT.ValidFrom Descending).ToList

                If FoundVATS IsNot Nothing AndAlso FoundVATS.Count > 0 Then

                    Dim LastAddedVat As VAT = Nothing

                    ' Takes an entry only when its type differs from the one taken before it.
                    ' Example: Normal 19 from B and Normal 16 from A, then Reduced1 7, gives
                    ' Normal 19 and Reduced1 7.
                    For Index As Integer = 0 To FoundVATS.Count - 1

                        Dim CurrentVat As VAT = FoundVATS(Index)

                        If LastAddedVat Is Nothing OrElse CurrentVat.VATType <> LastAddedVat.VATType Then

                            LastAddedVat = CurrentVat

                            Result.Add(CurrentVat)

                        End If

                    Next

                    If Result.Count = 0 Then Result = Nothing

                End If

            End If

            Return Result

        End Function

        ''' <summary>
        ''' Maps a percentage back to its type for the given date. Percentage is a Double compared
        ''' to a Decimal, so the match must be exact. If two types share a rate, the one with the
        ''' lower enum value wins, because GetVATs sorts by type. No match gives UnKnown.
        ''' </summary>
        Public Function GetVATType(CurrentDate As Date, VATPercentage As Decimal) As VAT.VATTypes
            Dim Result As VAT.VATTypes = VAT.VATTypes.UnKnown

            Dim CurrentVATs = GetVATs(CurrentDate)

            If CurrentVATs IsNot Nothing Then

                For Each CurrentVAT As VAT In CurrentVATs
                    If CurrentVAT.Percentage = VATPercentage Then
                        Result = CurrentVAT.VATType
                        Exit For
                    End If
                Next

            End If

            Return Result
        End Function

    End Class

    Public Class VAT

        ''' <summary>
        ''' The numeric values set the sort order used by GetVATs and UsedVATTypes. UnKnown = 0 is
        ''' also the default value of the type.
        ''' </summary>
        Public Enum VATTypes
            UnKnown = 0
            VeryReduced = 1
            Reduced1 = 2
            Reduced2 = 3
            Normal = 4
            Intermediate = 5
        End Enum

        Private _VATType As VATTypes
        Private _ValidFrom As Date
        ''' <summary>
        ''' Stored as Double. GetNormalVATRate converts it with CDec, and GetVATType compares it to
        ''' a Decimal argument.
        ''' </summary>
        Private _Percentage As Double

        Public Sub New(VatType As VATTypes,
                       ValidFrom As Date,
                       Percentage As Double)
            _VATType = VatType
            _ValidFrom = ValidFrom
            _Percentage = Percentage
        End Sub

        Public ReadOnly Property VATType() As VATTypes
            Get
                Return _VATType
            End Get
        End Property

        Public ReadOnly Property ValidFrom() As Date
            Get
                Return _ValidFrom
            End Get
        End Property

        Public ReadOnly Property Percentage() As Double
            Get
                Return _Percentage
            End Get
        End Property

    End Class

End Namespace
