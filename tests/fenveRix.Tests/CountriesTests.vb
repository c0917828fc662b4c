Imports oblaDor.Countries

Public Class CountriesTests

    <Fact>
    Public Sub GetVATsKeepsTheLatestRateOfEachType()
        ' The list's dates are read alike where the month comes first.
        Dim Former As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture, list As Countries
        ' The culture is swapped only around the constructor and is restored in Finally, even if
        ' the constructor throws.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            list = New Countries()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Former
        End Try
        Using list
            ' For this date DE yields two rates, Reduced1 at 5 first and then 16; later checks
            ' read one normal rate per country and date.
            Dim vats = list.FindByCountryCode("DE").VATs.GetVATs(New Date(2020, 9, 15))
            Assert.Equal(2, vats.Count)
            Assert.Equal(VAT.VATTypes.Reduced1, vats(0).VATType)
            Assert.Equal(5.0, vats(0).Percentage)
            Assert.Equal(16.0, vats(1).Percentage)
            Assert.Equal(19D, list.FindByCountryCode("DE").GetNormalVATRate(New Date(2021, 1, 1)))
            Assert.Equal(21D, list.FindByCountryCode("LV").GetNormalVATRate(New Date(2013, 1, 1)))
            Assert.Equal({15D, 18D}, {list.FindByCountryCode("CY").GetNormalVATRate(New Date(2012, 2, 1)), list.FindByCountryCode("CY").GetNormalVATRate(New Date(2013, 6, 1))})
            Assert.Equal(36203D, CType(list.FindByCountryCode("LT"), EUCountry).DeliverationLimit(New Date(2015, 6, 1)).LimitAmountEUR)
        End Using
    End Sub

    <Fact>
    Public Sub LookupsByCountryCode()
        Using list As New Countries()
            ' The lookup trims spaces, ignores case and takes three-letter codes too, as " deu "
            ' finds Deutschland.
            Assert.Equal("Deutschland", list.FindByCountryCode(" deu ").CountryName)
            Assert.IsType(Of EUCountry)(list.FindByCountryCode("FR"))
            ' An unknown code gives Nothing, while a blank code throws ApplicationException.
            Assert.Null(list.FindByCountryCode("QQ"))
            Assert.Equal("Amerikanisch Samoa", list.FindByCountryCode("AS").CountryName)
            Assert.Equal("RW", list.FindByCountryCode("RW").CountryIsoCode3166Alpha2)
            Assert.Equal({"Argentinien", "Nepal", "Sri Lanka"}, {"RA", "NPL", "LKA"}.Select(Function(c) list.FindByCountryCode(c).CountryName))
            Assert.Throws(Of ApplicationException)(Function() list.FindByCountryCode(" "))
            ' ExistsEUCountryISO2 ignores case and is False for a country outside the EU list.
            Assert.True(list.ExistsEUCountryISO2("at"))
            Assert.False(list.ExistsEUCountryISO2("CH"))
        End Using
    End Sub

End Class
