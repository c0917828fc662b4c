' Builds an in-memory catalogue of countries and territories, each with several code strings and a
' currency code. Entries of the subclass EUCountry also carry dated VAT rates, delivery limits
' and, for Deutschland, a list of federal states. The constructor fills the list in a fixed order,
' plain entries first and EU entries second. It then looks up France, Großbritannien and Spanien
' through FindByCountryCode and hands their rate sets to dependent territories. FindByCountryCode,
' the Exists helpers and the EUCountries table all read that same list, and Dispose empties it.
Namespace Countries

''' <summary>
''' The class is itself a List(Of Country), so callers can enumerate, index or add to it directly.
''' Entries are either plain Country objects or EUCountry objects. The members below test with
''' TypeOf before touching EU-only data such as CountryCodeEU, so any new member that needs EU
''' fields must do the same check.
''' </summary>
Public Class Countries

    Inherits List(Of Country)

    Implements IDisposable

    ''' <summary>
    ''' Set by the first Dispose call and never reset, so a second Dispose skips Clear. No other
    ''' member reads it, so lookups still run after disposal, just against an empty list.
    ''' </summary>
    Private _DisposedValue As Boolean
    ''' <summary>
    ''' Fills the list and then links dependent territories to a member's VAT set. Both fill calls
    ''' must finish before any FindByCountryCode call here: the territories come from SetCountries,
    ''' while Frankreich, Großbritannien and Spanien come from SetEUCountries. The order also puts
    ''' every plain entry ahead of the EU entries. That position decides which entry wins under
    ''' FindByCountryCode's last-hit rule and List.Find's first-hit rule.
    ''' </summary>
    Sub New()
        ' Adds the plain rows in source order without checking for duplicates. A code repeated
        ' across rows is only noticed later, when a lookup of it turns out ambiguous.
        SetCountries()
        ' Adds the EUCountry rows with their VAT histories and delivery limits. Monaco (as an
        ' EUCountry) and Vatikanstadt (as a plain Country) are also added inside this method,
        ' between other EU rows.
        SetEUCountries()

        'Frankreich Fremd-VAT zuweisen
        Dim EUCountryFR As EUCountry = FindByCountryCode("FR")
        ' The FR result is assigned to an EUCountry variable through an implicit narrowing
        ' conversion, so it must resolve to the Frankreich entry. FR also appears in the Färöer
        ' row. When both rows count it, the first pass sees two hits and the second pass, which
        ' checks only ISO alpha codes and EU codes, decides. Each territory lookup must also find
        ' an entry, because SetVATs is called straight on the result.
        FindByCountryCode("GP").SetVATs(EUCountryFR.VATs)
        ' MQ appears only in the Martinique row, so the first pass finds exactly one hit and
        ' returns it at once.
        FindByCountryCode("MQ").SetVATs(EUCountryFR.VATs)
        FindByCountryCode("RE").SetVATs(EUCountryFR.VATs)
        ' Französisch-Guyana carries GF in two of its code fields. A country is counted at most
        ' once per pass however many of its fields match, so the lookup still sees a single hit.
        FindByCountryCode("GF").SetVATs(EUCountryFR.VATs)
        FindByCountryCode("YT").SetVATs(EUCountryFR.VATs)
        ' St. Piere und Miquelon is a plain Country row. From here on its VATs are the ones read
        ' from the Frankreich entry.
        FindByCountryCode("PM").SetVATs(EUCountryFR.VATs)

        'Monaco Fremd-VAT zuweisen
        FindByCountryCode("MC").SetVATs(EUCountryFR.VATs)

        'UK Fremd-VAT zuweisen
        Dim EUCountryGB As EUCountry = FindByCountryCode("GB")
        ' GB occurs in no other row's code fields, so the first pass alone returns Großbritannien,
        ' and Guernsey and Jersey receive its rate set. The implicit conversion to EUCountry holds
        ' because that row is created as an EUCountry.
        FindByCountryCode("GG").SetVATs(EUCountryGB.VATs)
        ' Insel Man also uses GBP but gets no SetVATs call here. It keeps whatever VAT set its row
        ' was constructed with.
        FindByCountryCode("JE").SetVATs(EUCountryGB.VATs)

        'Spanien Fremd-VAT zuweisen
        Dim EUCountryES As EUCountry = FindByCountryCode("ES")
        ' ES appears in the Spanien row and also in the El Salvador row. If both are counted in
        ' the first pass, the second pass keeps whichever carries ES as an ISO alpha code or EU
        ' code, and throws if both still match. IC is the only code on the Kanarische Inseln row,
        ' which keeps that lookup unique. Ceuta gets no rate set here.
        FindByCountryCode("IC").SetVATs(EUCountryES.VATs)
    End Sub


#Region " SetCountry "
    ''' <summary>
    ''' Each row passes a display name, then code strings ending with a three-letter currency code,
    ''' then two Nothing arguments. An empty string marks a code the entry lacks. FindByCountryCode
    ''' searches every non-empty code field, so when adding or editing a row, check that a new code
    ''' is not already used by another row. If it is, lookups of that code fall through to the
    ''' narrower second pass or throw.
    ''' </summary>
    Private Sub SetCountries()
        ' CurrentCountryAdd is reused for every row. Each New creates a separate Country object,
        ' so reassigning the variable leaves rows already added untouched.
        Dim CurrentCountryAdd = New Country("Afghanistan", "AF", "AFG", "AFG", "AFG", "AFG", "", "AFN", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Ägypten", "EG", "EGY", "EG", "ET", "ET", "", "EGP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Albanien", "AL", "ALB", "ALB", "AL", "AL", "", "ALL", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' AL appears in this row as well as in the Albanien row. A lookup of AL therefore counts
        ' two hits in the first pass, and the result depends on which of them holds AL in a field
        ' the second pass checks.
        CurrentCountryAdd = New Country("Algerien", "DZ", "DZA", "ALG", "DZ", "AL", "DZ", "DZD", Nothing, Nothing) ' FIX: GER: ALG  Car: "DZ"
        Add(CurrentCountryAdd)
        ' Amerikanisch Ozeanien fills only some code fields. The empty ones never take part in a
        ' match, because an empty search code is rejected before any scan.
        CurrentCountryAdd = New Country("Amerikanisch Ozeanien", "UM", "UMI", "", "UM", "", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Andorra", "AD", "AND", "AND", "AND", "AND", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Angola", "AO", "AGO", "ANG", "AGO", "ANG", "", "AOA", Nothing, Nothing) ' FIX: GER: ANG
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Antigua und Barbuda", "AG", "ATG", "ANT", "ANT", "AG", "", "XCD", Nothing, Nothing) 'FIX: IOC: ANT Car:AG
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Argentinien", "AR", "ARG", "ARG", "RA", "RA", "", "ARS", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Armenien", "AM", "ARM", "ARM", "ARM", "ARM", "", "AMD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Aruba", "AW", "ABW", "ARU", "", "ARU", "", "AWG", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' USA occurs in this row, in Nördliche Mariannen and in Vereinigte Staaten von Amerika. A
        ' lookup of USA counts three in the first pass and relies on the second pass to narrow it
        ' to one.
        CurrentCountryAdd = New Country("Amerikanisch Samoa", "AS", "ASM", "ASA", "AS", "USA", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Aserbaidschan", "AZ", "AZE", "AZE", "ASE", "AZ", "", "AZN", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Australien", "AU", "AUS", "AUS", "AUS", "AUS", "", "AUD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' BRN occurs here and in the Brunei Darussalam row, so a BRN lookup is ambiguous in the
        ' first pass and settled by the second.
        CurrentCountryAdd = New Country("Bahrein", "BH", "BHR", "BRN", "BRN", "BRN", "", "BHD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Bangladesch", "BD", "BGD", "BAN", "BD", "BD", "", "BDT", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Barabdos", "BB", "BRB", "BAR", "BDS", "BDS", "", "BBD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Belarus (Weißrussland)", "BY", "BLR", "BLR", "BY", "BY", "", "BYR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Bhutan", "BT", "BTN", "BHI", "BHT", "BHT", "", "BTN", Nothing, Nothing) 'FIX: IOC: BHT
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Bolivien", "BO", "BOL", "BOL", "BOL", "BOL", "", "BOB", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Bosnien-Herzegowina", "BA", "BIH", "BIH", "BIH", "BIH", "", "BAM", Nothing, Nothing) 'FIX: IOC: BIH, Car:BIH
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Brasilien", "BR", "BRA", "BRA", "BR", "BR", "", "BRL", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Britische Jungferninseln", "VG", "VGB", "IVB", "BJ", "VG", "VI", "USD", Nothing, Nothing) 'FIX: IOC: IVB, GER=VI
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Brunei Darussalam", "BN", "BRN", "BRU", "BRU", "BRI", "", "BND", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Bermuda", "BM", "BMU", "BER", "BER", "", "", "BMD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Botswana", "BW", "BWA", "BOT", "RB", "BW", "", "BWP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' Kanarische Inseln has IC as its only code and EUR as currency. The constructor's IC
        ' lookup depends on IC staying unique, and that call is what gives this row Spain's VAT
        ' set.
        CurrentCountryAdd = New Country("Kanarische Inseln", "IC", "", "", "", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' Ceuta is listed with a single code like Kanarische Inseln, but the constructor gives it
        ' no VAT set from another entry.
        CurrentCountryAdd = New Country("Ceuta", "EA", "", "", "", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' CL occurs in this row and twice in the Sri Lanka row. The first pass counts each country
        ' once, so a CL lookup sees two hits, not three.
        CurrentCountryAdd = New Country("Chile", "CL", "CHL", "CIH", "RCH", "RCH", "", "CLP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("China", "CN", "CHN", "CHN", "TJ", "CHN", "", "CNY", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kuba", "CU", "CUB", "CUB", "C", "C", "", "CUP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Dschibuti", "DJ", "DJI", "DSC", "DJI", "DJI", "", "DJF", Nothing, Nothing) 'FIX: IOC: DSC, Swift: DJI, Car:DJI
        Add(CurrentCountryAdd)
        ' CGO occurs both here and in the Republik Kongo row, so looking it up depends on the
        ' second pass. The name string keeps its stray closing parenthesis, which ExistsCountry
        ' compares verbatim.
        CurrentCountryAdd = New Country("Kongo, demokr. Republik)", "CD", "COD", "COD", "ZRE", "CGO", "", "CDF", Nothing, Nothing) 'FIX:" GER: ZRE, OECD: CGO
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Republik Kongo", "CG", "COG", "CGO", "RCB", "RCB", "", "XAF", Nothing, Nothing) 'FIX: IOC+ GER: CGO
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Cookinseln", "CK", "COK", "COK", "COI", "NZ", "", "NZD", Nothing, Nothing) 'FIX: IOC: COK, GER: Car: NZ
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Costa Rica", "CR", "CRI", "CRC", "CR", "CR", "", "CRC", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Elfenbeinküste", "CI", "CIV", "CIV", "CI", "CI", "", "XOF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Dominica", "DM", "DMA", "DMA", "WD", "WD", "", "XCD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Dominikanische Republik", "DO", "DOM", "DOM", "DOM", "DOM", "", "DOP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Ecuador", "EC", "ECU", "ECU", "EC", "EC", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("El Salvador", "SV", "SLV", "ESA", "SV", "ES", "", "SVC", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' Färöer carries FR in two fields. This is why the constructor's FR lookup for Frankreich
        ' finds two entries in its first pass.
        CurrentCountryAdd = New Country("Färöer", "FO", "FRO", "FRO", "FR", "FO", "", "FKK", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Fidschi", "FJ", "FJI", "FJ", "FJI", "FJI", "", "FJ", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Französisch-Polynesien", "PF", "PYF", "", "FP", "", "", "XPF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Französisch-Guyana", "GF", "GUF", "GF", "FG", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Gabun", "GA", "GAB", "GAB", "GAB", "G", "", "XAF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Gambia", "GM", "GMB", "GAM", "WAG", "WAG", "", "GMD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' Only two code fields are filled. A search for any other code never reaches this row.
        CurrentCountryAdd = New Country("Gambia-Bissau", "GW", "GNB", "", "", "", "", "XOF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Georgien", "GE", "GEO", "GEO", "GEO", "GEO", "", "GEL", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Ghana", "GH", "GHA", "GHA", "GH", "GH", "", "GHS", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Gibraltar", "GI", "GIB", "", "GIB", "GBZ", "", "GIP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Grönland", "GL", "GRL", "", "GRO", "KN", "KN", "DKK", Nothing, Nothing) 'FIX: OECD: GRO, Car: Dänisches Kennzeichen
        Add(CurrentCountryAdd)
        ' GUA occurs here and in the Guatemala row. A lookup of GUA counts two in the first pass.
        CurrentCountryAdd = New Country("Guadeloupe", "GP", "GLP", "", "GUA", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Guam", "GU", "GUM", "GUM", "GUM", "", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Guyana", "GY", "GUY", "GUY", "GUY", "GUY", "", "GYD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Guatemala", "GT", "GTM", "GUA", "GCA", "GCA", "", "GTQ", Nothing, Nothing) 'FIX: GER: GUA
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Guernsey", "GG", "GGY", "", "", "GBG", "", "GBP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Guinea", "GN", "GIN", "GUI", "RG", "GN", "", "GNF", Nothing, Nothing) 'FIX: IOC / GER: GUI
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Haiti", "HT", "HTI", "HAI", "RH", "RH", "", "HTG", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Honduras", "HN", "HND", "HON", "HCA", "HN", "", "HNL", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Hong Kong", "HK", "HKG", "HKG", "HOK", "HK", "", "HKD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Insel Man", "IM", "IMN", "", "MAN", "GBM", "", "GBP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Indien", "IN", "IND", "IND", "IND", "IND", "", "INR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Indonesien", "ID", "IDN", "INA", "RI", "RI", "", "IDR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Iran", "IR", "IRN", "IRI", "IR", "IR", "", "IRR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Irak", "IQ", "IRQ", "IRQ", "IRQ", "IRQ", "", "IQD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Island", "IS", "ISL", "ISL", "IS", "IS", "", "ISK", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Israel", "IL", "ISR", "ISR", "IL", "IL", "", "ILS", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Jamaika", "JM", "JAM", "JAM", "JA", "JA", "", "JMD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Japan", "JP", "JPN", "JPN", "J", "J", "", "JPY", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Jersey", "JE", "JEY", "", "", "GBJ", "", "GBP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Jordanien", "JO", "JOR", "JOR", "JOR", "JOR", "", "JOD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kirgisistan", "KG", "KGZ", "KGZ", "KIS", "KS", "", "KGS", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' K appears twice in this row, but the entry still counts once. A lookup of K therefore
        ' returns Kambodscha in the first pass, provided no other row uses K.
        CurrentCountryAdd = New Country("Kambodscha", "KH", "KHM", "CAM", "K", "K", "", "KHR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kanada", "CA", "CAN", "CAN", "CDN", "CDN", "", "CAD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kap Verde", "CV", "CPV", "CPV", "CV", "CV", "", "CVE", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' CAM appears here twice and once in the Kambodscha row, so a CAM lookup counts two
        ' countries and is settled by the second pass.
        CurrentCountryAdd = New Country("Kamerun", "CM", "CMR", "CM", "CAM", "CAM", "", "XAF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kasachstan", "KZ", "KAZ", "KAZ", "KAS", "KZ", "", "KZT", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kenia", "KE", "KEN", "KEN", "EAK", "EAK", "", "KES", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kolumbien", "CO", "COL", "COL", "CO", "CO", "", "COP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' KOR appears three times in this row and once in the next one. The first pass counts two
        ' countries, and the second pass keeps only an ISO alpha or EU match.
        CurrentCountryAdd = New Country("Korea (Südkorea)", "KR", "KOR", "KOR", "KOR", "ROK", "", "KRW", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Demokratische Volksrepublik Korea", "KP", "PRK", "PRK", "KOR", "KP", "", "KPW", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' XK and XKX occur only here. XZ, written after the currency column in other rows' terms,
        ' is stored in the position most rows leave empty.
        CurrentCountryAdd = New Country("Kosovo", "XK", "XKX", "KOS", "", "RKS", "XZ", "EUR", Nothing, Nothing) 'CarSign XZ;
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Kuweit", "KW", "KWT", "KUW", "KWT", "KWT", "", "KWD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Laos", "LA", "LAO", "LAO", "LAO", "LAO", "", "LAK", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Libanon", "LB", "LBN", "LIB", "RL", "SL", "", "LBP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Liechtenstein", "LI", "LIE", "LIE", "FL", "FL", "", "CHF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Libyen", "LY", "LBY", "LY", "LAR", "LAR", "", "LYD", Nothing, Nothing) 'FIX: GER: LAR
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Macau", "MO", "MAC", "", "MAC", "", "", "MOP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Madagaskar", "MG", "MDG", "MAD", "RM", "RM", "", "MGA", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' MY occurs here and in the Myanmar row. Which entry a MY lookup returns depends on the
        ' second pass.
        CurrentCountryAdd = New Country("Malaysia", "MY", "MYS", "MYS", "MAL", "MAL", "", "MYR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Malediven", "MV", "MDV", "MLI", "BIO", "MV", "", "MVR", Nothing, Nothing) 'FIX: IOC: MLI, Car: MV
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Marshallinseln", "MH", "MHL", "MHL", "MAR", "MH", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Mayotte", "YT", "MYT", "", "MAY", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' MAR occurs here twice and once in the Marshallinseln row, so a MAR lookup is ambiguous
        ' in the first pass.
        CurrentCountryAdd = New Country("Marokko", "MA", "MAR", "MAR", "MA", "MA", "", "MAD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Mauretanien", "MR", "MRT", "MTN", "RIM", "RIM", "", "MRU", Nothing, Nothing) 'FIX: IOC: MTN
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Mauritius", "MU", "MUS", "MRI", "MS", "MS", "", "MUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Mazedonien", "MK", "MKD", "MKD", "MK", "MK", "", "MKD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Moldawien", "MD", "MDA", "MDA", "MD", "MD", "", "MDL", Nothing, Nothing) 'FIX: GER: MDA
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Mongolei", "MN", "MNG", "MGL", "MO", "MGL", "", "MNT", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Montenegro", "ME", "MNE", "MNE", "MNE", "MNE", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Martinique", "MQ", "MTQ", "", "MAT", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Mosambik", "MZ", "MOZ", "MOZ", "MOZ", "MOC", "", "MZN", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Mexico", "MX", "MEX", "MEX", "MEX", "MEX", "", "MXN", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Myanmar", "MM", "MMR", "MYA", "MY", "MYA", "", "MMK", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' NA occurs here and in the Niederländische Antillen row, so an NA lookup counts two
        ' countries in the first pass.
        CurrentCountryAdd = New Country("Namibia", "NA", "NAM", "NAM", "NA", "NAM", "", "NAD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Nepal", "NP", "NPL", "NEP", "NEP", "NEP", "", "NPR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Neukaledonien", "NC", "NCL", "", "NKA", "NCL", "", "XPF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Nicaragua", "NI", "NIC", "NCA", "NIC", "NIC", "", "NIO", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Niederländische Antillen", "AN", "ANT", "AHO", "AN", "NA", "", "ANG", Nothing, Nothing) 'FIX: GER: NA? IOC: AHO
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Nördliche Mariannen", "MP", "MNP", "", "NM", "USA", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Nigeria", "NG", "NGA", "NGR", "WAN", "WAN", "", "NGN", Nothing, Nothing) 'FIX: GER: WAN
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Norwegen", "NO", "NOR", "NOR", "N", "N", "", "NOK", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Neuseeland", "NZ", "NZL", "NZL", "NZ", "NZ", "", "NZD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Oman", "OM", "OMN", "OMA", "MAO", "OM", "", "OMR", Nothing, Nothing) 'FIX: GER: MAO
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Pakistan", "PK", "PAK", "PAK", "PK", "OAK", "", "PKR", Nothing, Nothing) 'FIX: GER: PK = 01.01.2008, COR: OAK
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Palau", "PW", "PLW", "PLW", "PAL", "PAL", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Panama", "PA", "PAN", "PAN", "PA", "PA", "", "PAB", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Paraguay", "PY", "PRY", "PY", "PY", "PY", "", "PYG", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Papua-Neuguinea", "PG", "PNG", "PNG", "PNG", "PNG", "", "PGK", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Peru", "PE", "PER", "PER", "PE", "PE", "", "PEN", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Philipinen", "PH", "PHL", "PHI", "PH", "RP", "", "PHP", Nothing, Nothing) 'FIX: IOC: PHI; GER: DRP
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Puerto Rico", "PR", "PRI", "PUR", "PRI", "PRI", "", "USD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Réunion", "RE", "REU", "", "REU", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Katar", "QA", "QAT", "QAT", "QAT", "Q", "", "QAR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Ruanda", "RW", "RWA", "RWA", "RW", "RWA", "", "RWF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Russische Förderation", "RU", "RUS", "RUS", "RUS", "RUS", "", "RUB", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Sambia", "ZM", "ZMB", "ZAM", "Z", "Z", "", "ZMW", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Saudi Arabien", "SA", "SAU", "KSA", "SAU", "KSA", "", "SAR", Nothing, Nothing) 'FIX: Kfz.Kennz.: KSA
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("San Marino", "SM", "SMR", "SMR", "RSM", "RSM", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Serbien", "RS", "SRB", "SRB", "SRB", "SRB", "", "RSD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Seychellen", "SC", "SYC", "SEY", "SY", "SY", "", "SCR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Südafrika", "ZA", "ZAF", "ZA", "ZA", "ZA", "", "ZAR", Nothing, Nothing) 'FIX: GER: ZA, gültig ab 01.01.2008
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Schweiz", "CH", "CHE", "SUI", "CH", "CH", "", "CHF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Singapur", "SG", "SGP", "SIN", "SGP", "SGP", "", "SGD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Senegal", "SN", "SEN", "SEN", "SN", "SN", "", "XOF", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Simbabwe", "ZW", "ZWE", "ZW", "ZW", "ZW", "", "ZWR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Sri Lanka", "LK", "LKA", "SRI", "CL", "CL", "", "LK", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("St. Piere und Miquelon", "PM", "SPM", "", "PIE", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Saint-Barthélemy", "BL", "BLM", "", "BL", "", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Saint-Martin", "MF", "MAF", "", "MF", "", "", "EUR", Nothing, Nothing) 'ISO+Car:SD, CarTrailer:SDP , EU 
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Swaisland", "SZ", "SWZ", "SWZ", "SD", "SD", "", "SZL", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Syrien", "SY", "SYR", "SYR", "SYR", "SYR", "", "SYP", Nothing, Nothing) 'FIX: GER: SYR
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Usbekistan", "UZ", "UZB", "UZB", "USB", "UZ", "", "UZS", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Taiwan", "TW", "TWN", "TPE", "RC", "RC", "", "TWD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Tansania", "TZ", "TZA", "TAN", "EAT", "EAT", "", "TZS", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Thailand", "TH", "THA", "THA", "T", "T", "", "THB", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Togo", "TG", "TGO", "TOG", "TG", "RT", "", "XOF", Nothing, Nothing) 'FIX: GER: TG
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Trinidad und Tobago", "TT", "TTO", "TRI", "TT", "TT", "", "TTD", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' TUR occurs here and in the Turkmenistaan row. A TUR lookup is settled by the second
        ' pass.
        CurrentCountryAdd = New Country("Türkei", "TR", "TUR", "TUT", "TR", "TR", "", "TRY", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Tunesien", "TN", "TUN", "TUN", "TN", "TN", "", "TND", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Turkmenistaan", "TM", "TKM", "TKM", "TUR", "TM", "", "TMT", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Uganda", "UG", "UGA", "UGA", "EAU", "EAU", "", "UGX", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Ukraine", "UA", "UKR", "UKR", "UA", "UA", "", "UAH", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Uruguay", "UY", "URY", "URU", "ROU", "ROU", "", "UYU", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Vereinigte Staaten von Amerika", "US", "USA", "US", "USA", "USA", "", "USD", Nothing, Nothing) 'FIX: GER: USA
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Venezuela", "VE", "VEN", "VEN", "YV", "YV", "", "VEF", Nothing, Nothing) '(OECD: bis 11.12.2014: VEB)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Vereinigte Arabische Emirate", "AE", "ARE", "UAE", "UAE", "UAE", "", "AED", Nothing, Nothing)
        Add(CurrentCountryAdd)
        CurrentCountryAdd = New Country("Vietnam", "VN", "VNM", "VIE", "VN", "VN", "", "VND", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' Wallis und Futuna holds F, which Frankreich also carries among its codes. With two
        ' first-pass hits and none in the second pass, the lookup of F returns the later list
        ' entry.
        CurrentCountryAdd = New Country("Wallis und Futuna", "WF", "WLF", "WF", "", "F", "", "XFP", Nothing, Nothing)
        Add(CurrentCountryAdd)
        ' Nordzypern has one non-empty code (CTR) and an empty currency string. FindByCountryCode
        ' rejects an empty search code, so the blanks cannot make this row match by accident.
        CurrentCountryAdd = New Country("Nordzypern", "", "CTR", "", "", "", "", "", Nothing, Nothing) 'Nordzypern
        Add(CurrentCountryAdd)
    End Sub

    ''' <summary>
    ''' Builds the EUCountry entries one block at a time. Each block creates a fresh VATs set,
    ''' appends rate entries by type with the date they start to apply, constructs the EUCountry
    ''' with that set, attaches one or more EUDeliverationLimit entries, and adds the country to the
    ''' list. The running variables are reused from block to block. Anything a later block needs,
    ''' such as France's rates and limits for Monaco, is therefore kept in its own variable first.
    ''' </summary>
    Private Sub SetEUCountries()
        'EUCountries
        Dim CurrentEUCountryVATs As New VATs("BE")
        ' These day.month.year strings are read as German dates, so "13.01.2014" is the 13th of
        ' January whatever the current culture is.
        Dim GermanDates As IFormatProvider = Globalization.CultureInfo.GetCultureInfo("de-DE")
        ' A rate history for one type is several Add calls with increasing start dates. Belgien
        ' has one entry per type, while Deutschland's Normal type gets 19, then 16, then 19 again.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2000", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.01.2000", GermanDates), 12)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2000", GermanDates), 6)
        ' The EUCountry constructor takes one more string than Country before the currency, then
        ' the VATs set and a states list. Nothing in the last argument means the entry has no
        ' subdivisions.
        Dim CurrentEUCountryAdd As New EUCountry("Belgien", "BE", "BEL", "BEL", "B", "B", "", "BE", "EUR", CurrentEUCountryVATs, Nothing)
        ' A limit is built from a first amount, a start date, a second amount and a currency code.
        ' Rows without a second currency pass 0 and an empty code, as here; Bulgarien passes 70000
        ' with BGN.
        Dim CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' The country is added only after its limit is attached. Order does not matter for a class
        ' instance held by reference, as the Monaco block shows.
        Add(CurrentEUCountryAdd)

        ' A new VATs instance per country. Reassigning the variable leaves the set already handed
        ' to Belgien with Belgien.
        CurrentEUCountryVATs = New VATs("BG")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2007", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2007", GermanDates), 7)
        ' The Normal rate is recorded again at 20 with a later start date. Only Reduced1 actually
        ' changes at that step, from 7 to 9.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.04.2011", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.04.2011", GermanDates), 9)
        CurrentEUCountryAdd = New EUCountry("Bulgarien", "BG", "BGR", "BUL", "BG", "BG", "", "BG", "EUR", CurrentEUCountryVATs, Nothing)
        'Bulgarien
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35791, Convert.ToDateTime("01.01.2011", GermanDates), 70000, "BGN")
        ' Bulgarien gets a single limit: 35791 together with 70000 BGN.
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("DK")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.1992", GermanDates), 25)
        CurrentEUCountryAdd = New EUCountry("Dänemark", "DK", "DNK", "DEN", "DK", "DK", "", "DK", "EUR", CurrentEUCountryVATs, Nothing)
        'Dänemark
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(37557, Convert.ToDateTime("01.01.2011", GermanDates), 280000, "DKK")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Dänemark's second limit has a different first amount, 37508 instead of 37557. It keeps
        ' the same 280000 DKK second amount, so only the first figure changes over time.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(37508, Convert.ToDateTime("11.12.2014", GermanDates), 280000, "DKK")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("DE")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2007", GermanDates), 19)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2007", GermanDates), 7)
        ' The two later Normal entries give Deutschland three successive values for that type: 19,
        ' 16, 19. The Reduced1 entries run in parallel: 7, 5, 7.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2020", GermanDates), 16)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2020", GermanDates), 5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2021", GermanDates), 19)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2021", GermanDates), 7)
        'Deutschland
        Dim Bundeslaender As New List(Of String)
        ' Sixteen state names are collected here. Deutschland is the only entry that receives a
        ' non-Nothing states list.
        Bundeslaender.Add("Baden-Württemberg")
        Bundeslaender.Add("Bayern")
        Bundeslaender.Add("Berlin")
        Bundeslaender.Add("Brandenburg")
        Bundeslaender.Add("Bremen")
        Bundeslaender.Add("Hamburg")
        Bundeslaender.Add("Hessen")
        Bundeslaender.Add("Mecklenburg-Vorpommern")
        Bundeslaender.Add("Niedersachsen")
        Bundeslaender.Add("Nordrhein-Westfalen")
        Bundeslaender.Add("Rheinland-Pfalz")
        Bundeslaender.Add("Saarland")
        Bundeslaender.Add("Sachsen")
        Bundeslaender.Add("Sachsen-Anhalt")
        Bundeslaender.Add("Schleswig-Holstein")
        Bundeslaender.Add("Thüringen")
        ' Bundeslaender is passed as the final argument. Any code reading the states of another
        ' EUCountry gets Nothing there.
        CurrentEUCountryAdd = New EUCountry("Deutschland", "DE", "DEU", "GER", "D", "D", "", "DE", "EUR", CurrentEUCountryVATs, Bundeslaender)
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(100000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("EE")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2009", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2009", GermanDates), 9)
        ' Estland's Reduced2 type gets its first entry later than Normal and Reduced1. For earlier
        ' dates Estland has no Reduced2 rate at all.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.01.2016", GermanDates), 14)
        CurrentEUCountryAdd = New EUCountry("Estland", "EE", "EST", "ERI", "EST", "EST", "", "EE", "EUR", CurrentEUCountryVATs, Nothing)
        'Estland
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35151, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        ' Estland's two limits both use 0 and an empty currency. Only the first amount changes,
        ' from 35151 to 35000.
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("11.11.2014", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("FI")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2010", GermanDates), 23)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2010", GermanDates), 13)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.07.2010", GermanDates), 9)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2013", GermanDates), 24)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2013", GermanDates), 14)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2013", GermanDates), 10)
        ' Finnland fills the code position that most rows leave empty with SF.
        CurrentEUCountryAdd = New EUCountry("Finnland", "FI", "FIN", "FIN", "FIN", "FIN", "SF", "FI", "EUR", CurrentEUCountryVATs, Nothing) 'CarSign SF;
        'Finnland
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("FR")
        ' France's rates include fractions such as 19.6, 5.5 and 2.1, so any consumer must handle
        ' non-integer percentages.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.04.2000", GermanDates), 19.6)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.04.2000", GermanDates), 5.5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.04.2000", GermanDates), 2.1)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.04.2012", GermanDates), 19.6)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.04.2012", GermanDates), 7)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2014", GermanDates), 2.1)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.04.2013", GermanDates), 19.6)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.04.2013", GermanDates), 7)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.04.2013", GermanDates), 5.5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.04.2013", GermanDates), 2.1)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2014", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2014", GermanDates), 10)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.01.2014", GermanDates), 5.5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2014", GermanDates), 2.1)
        CurrentEUCountryAdd = New EUCountry("Frankreich", "FR", "FRA", "FRA", "F", "F", "", "FR", "EUR", CurrentEUCountryVATs, Nothing)
        ' Keeps France's rate set for the Monaco block. CurrentEUCountryVATs is reassigned for
        ' Griechenland on the very next block.
        Dim FranceVATs As VATs = CurrentEUCountryVATs
        'Frankreich
        Dim FranceDeliverationLimit1 As New EUDeliverationLimit(100000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(FranceDeliverationLimit1)
        Dim FranceDeliverationLimit2 As New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2016", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(FranceDeliverationLimit2)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("GR")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2011", GermanDates), 23)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2011", GermanDates), 13)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2011", GermanDates), 6.5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("20.07.2015", GermanDates), 23)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("20.07.2015", GermanDates), 13)
        ' The VeryReduced rate drops from 6.5 to 6.0 while Normal and Reduced1 are re-entered
        ' unchanged.
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("20.07.2015", GermanDates), 6.0)
        ' Griechenland uses EL in two positions, one of which is the code FindByCountryCode
        ' compares as CountryCodeEU on EUCountry entries.
        CurrentEUCountryAdd = New EUCountry("Griechenland", "GR", "GRC", "GRE", "EL", "GR", "", "EL", "EUR", CurrentEUCountryVATs, Nothing)
        'Griechenland
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        ' The key passed to VATs here is IRL, not the two-letter code used in the EUCountry row.
        CurrentEUCountryVATs = New VATs("IRL")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2011", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.07.2011", GermanDates), 13.5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2011", GermanDates), 9)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.07.2011", GermanDates), 4.8)
        ' Irland's later block raises Normal from 21 to 23 and repeats the other three types
        ' unchanged.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2012", GermanDates), 23)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.01.2012", GermanDates), 13.5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2012", GermanDates), 9)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.01.2012", GermanDates), 4.8)
        CurrentEUCountryAdd = New EUCountry("Irland", "IE", "IRL", "IRL", "IRL", "IRL", "", "IE", "EUR", CurrentEUCountryVATs, Nothing)
        'Irland
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("IT")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.10.1997", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.10.1997", GermanDates), 10)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.10.1997", GermanDates), 4)
        ' Italien's Normal rate runs 20, 21, 22 across three blocks, while Reduced1 stays at 10
        ' and VeryReduced at 4.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("17.09.2011", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("17.09.2011", GermanDates), 10)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("17.09.2011", GermanDates), 4)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.10.2013", GermanDates), 22)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.10.2013", GermanDates), 10)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.10.2013", GermanDates), 4)
        CurrentEUCountryAdd = New EUCountry("Italien", "IT", "ITA", "ITA", "I", "I", "", "IT", "EUR", CurrentEUCountryVATs, Nothing)
        'Italien
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(100000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' A second limit of 35000 follows the first of 100000 for Italien.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2012", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("HR")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.03.2012", GermanDates), 25)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.03.2012", GermanDates), 10)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2013", GermanDates), 25)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2013", GermanDates), 10)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2013", GermanDates), 5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2014", GermanDates), 25)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2014", GermanDates), 13)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2014", GermanDates), 5)
        ' Croatia's limits are collected in a separate list before the country exists, then copied
        ' in with AddRange after construction.
        Dim CroatiaDeliverationLimits As New List(Of EUDeliverationLimit)
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(36060, Convert.ToDateTime("01.07.2013", GermanDates), 270000, "HRK")
        CroatiaDeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35293, Convert.ToDateTime("11.12.2014", GermanDates), 270000, "HRK")
        CroatiaDeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Kroatien's currency argument is HRK, where most EU rows pass EUR.
        CurrentEUCountryAdd = New EUCountry("Kroatien", "HR", "HRV", "CRO", "HR", "NDH", "", "HR", "HRK", CurrentEUCountryVATs, Nothing)
        ' AddRange appends both collected limits in list order: 36060 first, then 35293.
        CurrentEUCountryAdd.DeliverationLimits.AddRange(CroatiaDeliverationLimits)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("LV")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2011", GermanDates), 22)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2011", GermanDates), 12)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2012", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2012", GermanDates), 12)
        CurrentEUCountryAdd = New EUCountry("Lettland", "LV", "LVA", "LAT", "LV", "LV", "", "LV", "EUR", CurrentEUCountryVATs, Nothing)
        'Lettland
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(34052, Convert.ToDateTime("01.01.2011", GermanDates), 24000, "LVL")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Lettland's second limit drops the LVL second amount and uses 0 and an empty code.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("11.12.2014", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("LT")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.09.2009", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.09.2009", GermanDates), 9)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.09.2009", GermanDates), 5)
        CurrentEUCountryAdd = New EUCountry("Litauen", "LT", "LTU", "LTU", "LT", "LT", "", "LT", "EUR", CurrentEUCountryVATs, Nothing)
        'Litauen
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(36203, Convert.ToDateTime("01.01.2011", GermanDates), 125000, "LTL")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(36203, Convert.ToDateTime("11.12.2014", GermanDates), 125000, "LTL")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Litauen is the only entry with three limits. The first two share 36203 and 125000 LTL;
        ' the third is 35000 with no second amount.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("11.10.2016", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("L")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.1993", GermanDates), 15)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.01.1993", GermanDates), 12)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.1993", GermanDates), 6)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.1993", GermanDates), 3)
        ' Luxemburg's later block raises three of the four types, to 17, 14 and 8, and keeps
        ' VeryReduced at 3.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2015", GermanDates), 17)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.01.2015", GermanDates), 14)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2015", GermanDates), 8)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2015", GermanDates), 3)
        CurrentEUCountryAdd = New EUCountry("Luxemburg", "LU", "LUX", "LUX", "L", "L", "", "LU", "EUR", CurrentEUCountryVATs, Nothing)
        'Luxemburg
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(100000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("M")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2011", GermanDates), 18)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2011", GermanDates), 7)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.01.2011", GermanDates), 5)
        CurrentEUCountryAdd = New EUCountry("Malta", "MT", "MLT", "MLT", "M", "M", "", "MT", "EUR", CurrentEUCountryVATs, Nothing)
        'Malta
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        ' Monaco is built from FranceVATs rather than its own set. The constructor later calls
        ' SetVATs for MC with the Frankreich entry's VATs as well.
        CurrentEUCountryAdd = New EUCountry("Monaco", "MC", "MCO", "MON", "MC", "MC", "", "MC", "EUR", FranceVATs, Nothing)
        ' Monaco is added to the list before its limits are attached. The list holds the same
        ' EUCountry object, so the two limits added next are visible through the list.
        Add(CurrentEUCountryAdd)
        ' Monaco receives the same two limit values as Frankreich: 100000, then 35000.
        CurrentEUCountryAdd.DeliverationLimits.Add(FranceDeliverationLimit1)
        CurrentEUCountryAdd.DeliverationLimits.Add(FranceDeliverationLimit2)

        CurrentEUCountryVATs = New VATs("NL")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2001", GermanDates), 19)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2001", GermanDates), 6)
        ' The Niederlande Normal rate moves from 19 to 21, while Reduced1 is re-entered at 6.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.10.2012", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.10.2012", GermanDates), 6)
        CurrentEUCountryAdd = New EUCountry("Niederlande", "NL", "NLD", "NED", "NL", "NL", "", "NL", "EUR", CurrentEUCountryVATs, Nothing)
        'Niederlande
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(100000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("AT")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.1995", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.01.1995", GermanDates), 12)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.1995", GermanDates), 10)
        ' Österreich's only later change is the Intermediate type, from 12 to 13. Normal and
        ' Reduced1 have a single entry each.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.05.2016", GermanDates), 13)
        CurrentEUCountryAdd = New EUCountry("Österreich", "AT", "AUT", "AUT", "A", "A", "", "AT", "EUR", CurrentEUCountryVATs, Nothing)
        'Oesterreich
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("PL")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2011", GermanDates), 23) 'Während der Einführungsphase der §13 Absatz 1, 2b und 2c-Regelung (also nun)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2011", GermanDates), 8) 'Während der Einführungsphase der §13 Absatz 1, 2b und 2c-Regelung (also nun)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.2011", GermanDates), 5) 'Während der Einführungsphase der §13 Absatz 1, 2b und 2c-Regelung (also nun)
        CurrentEUCountryAdd = New EUCountry("Polen", "PL", "POL", "POL", "PL", "PL", "", "PL", "PLN", CurrentEUCountryVATs, Nothing)

        'Polen
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(40923, Convert.ToDateTime("01.01.2011", GermanDates), 160000, "PLN")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Polen's second limit lowers the first amount from 40923 to 38307 and keeps 160000 PLN.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(38307, Convert.ToDateTime("11.12.2014", GermanDates), 160000, "PLN")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("PT")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2011", GermanDates), 23)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.01.2011", GermanDates), 13)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2011", GermanDates), 6)
        CurrentEUCountryAdd = New EUCountry("Portugal", "PT", "PRT", "POR", "P", "P", "", "PT", "EUR", CurrentEUCountryVATs, Nothing)
        'Portugal
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("RO")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2010", GermanDates), 24)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2010", GermanDates), 9)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.07.2010", GermanDates), 5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2016", GermanDates), 20)
        ' Rumänien's Normal type has three entries, 24, 20 and 19, each with a later start date.
        ' The other types keep their first values.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2017", GermanDates), 19)
        CurrentEUCountryAdd = New EUCountry("Rumänien", "RO", "ROU", "ROU", "RO", "RO", "ROM", "RO", "EUR", CurrentEUCountryVATs, Nothing) 'Absatz 18.000 Restaurants: VF
        'Rumänien
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(28012, Convert.ToDateTime("01.01.2011", GermanDates), 118000, "RON")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Rumänien's second limit lowers the first amount from 28012 to 26419 while 118000 RON
        ' stays.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(26419, Convert.ToDateTime("11.12.2014", GermanDates), 118000, "RON")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("S")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.1996", GermanDates), 25)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.1996", GermanDates), 12)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.01.1996", GermanDates), 6)
        CurrentEUCountryAdd = New EUCountry("Schweden", "SE", "SWE", "SWE", "S", "S", "", "SE", "SEK", CurrentEUCountryVATs, Nothing)
        'Schweden
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(36232, Convert.ToDateTime("01.01.2011", GermanDates), 320000, "SEK")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Schweden's second limit lowers the first amount from 36232 to 35935 and keeps 320000
        ' SEK.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35935, Convert.ToDateTime("11.12.2014", GermanDates), 320000, "SEK")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("SK")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2011", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2011", GermanDates), 10)
        CurrentEUCountryAdd = New EUCountry("Slowakei", "SK", "SVK", "SVK", "SK", "SK", "", "SK", "EUR", CurrentEUCountryVATs, Nothing)
        'Slowakei
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("SI")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2002", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2002", GermanDates), 8.5)
        ' Slowenien's later block raises Normal from 20 to 22 and Reduced1 from 8.5 to 9.5.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2013", GermanDates), 22)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2013", GermanDates), 9.5)
        CurrentEUCountryAdd = New EUCountry("Slowenien", "SI", "SVN", "SLO", "SLO", "SLO", "", "SI", "EUR", CurrentEUCountryVATs, Nothing)
        'Slowenien
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("ES")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2010", GermanDates), 18)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2010", GermanDates), 8)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.07.2010", GermanDates), 4)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2010", GermanDates), 8)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.07.2010", GermanDates), 4) '??? zweimal eingetragen????
        ' The later block raises Normal from 18 to 21 and Reduced1 from 8 to 10, and repeats
        ' VeryReduced at 4.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.09.2012", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.09.2012", GermanDates), 10)
        CurrentEUCountryVATs.Add(VAT.VATTypes.VeryReduced, Convert.ToDateTime("01.09.2012", GermanDates), 4)
        CurrentEUCountryAdd = New EUCountry("Spanien", "ES", "ESP", "ESP", "E", "ER", "", "ES", "EUR", CurrentEUCountryVATs, Nothing)
        'Spanien
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("CZ")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2010", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2010", GermanDates), 10)
        ' Reduced1 gets a mid-step entry at 14 between the original 10 and the later 15, with no
        ' matching Normal entry at that date.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2012", GermanDates), 14)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2013", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2013", GermanDates), 15)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2015", GermanDates), 21)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2015", GermanDates), 15)
        ' Reduced2 first appears in Tschechien's last block, at 10.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.01.2015", GermanDates), 10)
        CurrentEUCountryAdd = New EUCountry("Tschechien", "CZ", "CZE", "CZE", "CZ", "CZ", "", "CZ", "CZK", CurrentEUCountryVATs, Nothing)
        'Tschechien
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(46570, Convert.ToDateTime("01.01.2011", GermanDates), 1140000, "CZK")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Both Tschechien limits carry 1140000 CZK. Only the first amount changes, from 46570 to
        ' 41510.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(41510, Convert.ToDateTime("11.12.2014", GermanDates), 1140000, "CZK")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("HU")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.07.2009", GermanDates), 25)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.07.2009", GermanDates), 18)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.07.2009", GermanDates), 5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2012", GermanDates), 27)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Intermediate, Convert.ToDateTime("01.01.2012", GermanDates), 18)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2012", GermanDates), 5)
        CurrentEUCountryAdd = New EUCountry("Ungarn", "HU", "HUN", "HUN", "H", "H", "", "HU", "HUF", CurrentEUCountryVATs, Nothing)
        'Ungarn
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(32257, Convert.ToDateTime("01.01.2011", GermanDates), 8800000, "HUF")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Ungarn's second limit replaces 8800000 HUF with 0 and an empty code, and sets the first
        ' amount to 35000.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("11.12.2014", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        ' Vatikanstadt is created as a plain Country inside this EU method. It is left out of the
        ' EUCountries table and makes ExistsEUCountry return False.
        Dim CurrentCountryAdd As New Country("Vatikanstadt", "VA", "VAT", "", "VA", "V", "", "EUR", Nothing, Nothing)
        Add(CurrentCountryAdd)


        CurrentEUCountryVATs = New VATs("GB")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.01.2010", GermanDates), 17.5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.01.2010", GermanDates), 5)
        ' GB's Normal rate changes from 17.5 to 20 at its second start date; Reduced1 stays at 5.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("04.01.2011", GermanDates), 20)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("04.01.2011", GermanDates), 5)
        ' Großbritannien fills the position that most rows leave empty with UK, and uses GBP as
        ' currency.
        CurrentEUCountryAdd = New EUCountry("Großbritannien", "GB", "GBR", "GBR", "GB", "GB", "UK", "GB", "GBP", CurrentEUCountryVATs, Nothing)
        'Grossbritannien
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(81843, Convert.ToDateTime("01.01.2011", GermanDates), 70000, "GBP")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        ' Großbritannien's second limit raises the first amount from 81843 to 84541 and keeps
        ' 70000 GBP.
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(84541, Convert.ToDateTime("11.12.2014", GermanDates), 70000, "GBP")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)

        CurrentEUCountryVATs = New VATs("CY")
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.08.2005", GermanDates), 15)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.08.2005", GermanDates), 8)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.08.2005", GermanDates), 5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("01.03.2012", GermanDates), 17)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("01.03.2012", GermanDates), 8)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("01.03.2012", GermanDates), 5)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("14.01.2013", GermanDates), 18)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("14.01.2013", GermanDates), 8)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("14.01.2013", GermanDates), 5)
        ' Zypern's Normal type steps 15, 17, 18, 19 across four blocks, and Reduced1 moves from 8
        ' to 9 only in the last.
        CurrentEUCountryVATs.Add(VAT.VATTypes.Normal, Convert.ToDateTime("13.01.2014", GermanDates), 19)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced1, Convert.ToDateTime("13.01.2014", GermanDates), 9)
        CurrentEUCountryVATs.Add(VAT.VATTypes.Reduced2, Convert.ToDateTime("13.01.2014", GermanDates), 5)
        CurrentEUCountryAdd = New EUCountry("Zypern", "CY", "CYP", "CYP", "CY", "CY", "", "CY", "EUR", CurrentEUCountryVATs, Nothing)
        'Republik Zypern
        CurrentAddedEUCountryDeliverationLimit = New EUDeliverationLimit(35000, Convert.ToDateTime("01.01.2011", GermanDates), 0, "")
        CurrentEUCountryAdd.DeliverationLimits.Add(CurrentAddedEUCountryDeliverationLimit)
        Add(CurrentEUCountryAdd)
    End Sub
#End Region

    ''' <summary>
    ''' Returns a two-column table of the EU entries, sorted by name, for use inside the assembly. A
    ''' fresh table is built on every read, so changes a caller makes to one returned table never
    ''' reach the list or later reads.
    ''' </summary>
    Friend ReadOnly Property EUCountries() As DataTable
        Get
            Dim ResultTable As DataTable = New DataTable
            ' The two column names are the keys later code uses to set and read row values.
            ' Renaming them here breaks the assignments below and any caller binding to them.
            ResultTable.Columns.Add(New System.Data.DataColumn("EUCountryCodeISO2", GetType(System.String)))
            ResultTable.Columns.Add(New System.Data.DataColumn("EUCountryName", GetType(System.String)))
            ' Accepting changes on the still-empty table leaves it with no pending changes before
            ' rows are added.
            ResultTable.AcceptChanges()


            ' LINQ Order By sorts a copy by CountryName, so the list's own order, which lookups
            ' depend on, is left unchanged.
            Dim SortedCountries As List(Of Country) = (From CurrentCountry As Country In Me Order By CurrentCountry.CountryName).ToList
            For Each CurrentCountry As Country In SortedCountries
                ' Only EUCountry entries become rows. On a freshly constructed instance that gives
                ' 29 rows: Monaco is included because it is built as an EUCountry, and
                ' Vatikanstadt is left out because it is not.
                If TypeOf (CurrentCountry) Is EUCountry Then
                    Dim CurrentEUCountry As EUCountry = CType(CurrentCountry, EUCountry)
                    Dim ResultTableRow As DataRow = ResultTable.NewRow
                    ' The code column takes the ISO alpha-2 property, not the EU code.
                    ' Griechenland therefore shows the value of its alpha-2 property, whichever of
                    ' its codes that is.
                    ResultTableRow("EUCountryCodeISO2") = CurrentEUCountry.CountryIsoCode3166Alpha2
                    ResultTableRow("EUCountryName") = CurrentEUCountry.CountryName
                    ResultTable.Rows.Add(ResultTableRow)
                    ' Each row is accepted right after being added, so the returned table reports
                    ' no added rows to a caller that checks RowState or GetChanges.
                    ResultTableRow.AcceptChanges()
                End If
            Next
            ' A caller receives an independent DataTable. Disposing or altering it has no effect
            ' on this list.
            Return ResultTable
        End Get
    End Property

    ''' <summary>
    ''' Resolves a code to one entry in up to two passes. The first pass matches the code against
    ''' every code field and the EU code. If exactly one country hits, it is returned at once.
    ''' Otherwise a second pass matches only the ISO alpha-2 and alpha-3 codes and the EU code; a
    ''' unique hit there wins, and more than one hit throws. For example, AFG returns Afghanistan
    ''' after the first pass, while a code shared by two rows needs the second.
    ''' </summary>
    Public Function FindByCountryCode(ByVal SearchCode As String) As Country
        Dim ResultValue As Country = Nothing
        Dim CodeFound As Boolean = False
        Dim LoopCount As Integer = 0
        Dim FoundCountries As Integer = 0

        ' Input is trimmed and upper-cased before any comparison, so " usa" is searched as USA. A
        ' Nothing argument throws a NullReferenceException here, before the emptiness check.
        SearchCode = SearchCode.Trim.ToUpper
        ' An empty or all-blank code is refused. Many rows hold empty strings, and an empty search
        ' code would otherwise match every one of them.
        If SearchCode.Length = 0 Then Throw New ApplicationException("Länderkennzeichen wurde nicht angegeben!" & SearchCode)

        ' LoopCount 0 is the broad pass and LoopCount 1 the narrow pass. The loop ends early
        ' through Exit For once a pass finds exactly one country.
        For LoopCount = 0 To 1 'Abbruch nach 2. Durchlauf
            ' The counter restarts for each pass, so the second pass judges uniqueness on its own
            ' hits only.
            FoundCountries = 0

            For Each CurrentCountry As Country In Me 'Loop durch alle Länder
                ' CodeFound is cleared per country, so a match on one entry never carries over to
                ' the next.
                CodeFound = False

                ' First pass: any of the six code properties may match. Every branch only sets
                ' CodeFound, so Afghanistan, which holds AFG in four fields, still counts as one
                ' hit.
                If LoopCount = 0 Then
                    Select Case SearchCode
                        Case CurrentCountry.CountryIsoCode3166Alpha2
                            CodeFound = True
                        Case CurrentCountry.CountryIsoCode3166Alpha3
                            CodeFound = True
                        Case CurrentCountry.CountryIsoCode3166IOC
                            CodeFound = True
                        Case CurrentCountry.CountryCodeCar
                            CodeFound = True
                        Case CurrentCountry.CountryCodeOrigin
                            CodeFound = True
                        Case CurrentCountry.CountryCodeDatev
                            CodeFound = True
                    End Select
                End If

                ' Second pass: only the two ISO alpha properties are compared. Hits that came from
                ' the other four fields in the first pass drop out here.
                If LoopCount = 1 Then
                    Select Case SearchCode
                        Case CurrentCountry.CountryIsoCode3166Alpha2
                            CodeFound = True
                        Case CurrentCountry.CountryIsoCode3166Alpha3
                            CodeFound = True
                    End Select
                End If

                ' The EU code is checked in both passes, but only when no other field matched and
                ' only for EUCountry entries, which have that property.
                If CodeFound = False Then
                    If TypeOf (CurrentCountry) Is EUCountry Then
                        Dim CurrentEUCountry As EUCountry = CType(CurrentCountry, EUCountry)
                        If CurrentEUCountry.CountryCodeEU = SearchCode Then CodeFound = True
                    End If
                End If

                ' Every hit overwrites ResultValue, so with several hits the variable holds the
                ' last matching entry in list order.
                If CodeFound = True Then
                    FoundCountries = FoundCountries + 1
                    ResultValue = CurrentCountry
                End If
            Next

            ' A unique hit ends the search. In the first pass this skips the second pass entirely.
            If FoundCountries = 1 Then Exit For
            ' In the second pass more than one hit is an error. With zero hits no exception is
            ' raised and the loop simply ends.
            If LoopCount = 1 AndAlso FoundCountries > 1 Then Throw New ApplicationException("Mehrfach vorkommendes Länderkennzeichen " & SearchCode)
            ' When the second pass finds none, the last first-pass hit is returned: "F" gives
            ' Frankreich, whose DATEV code it is, listed after Wallis und Futuna's car code "F".
        Next

        ' Returns the unique match, or Nothing when the first pass found none. When the first pass
        ' had several hits and the second had none, it returns the last first-pass hit.
        Return ResultValue
    End Function

    ''' <summary>
    ''' Checks by display name rather than code. Both sides are trimmed and upper-cased, so
    ''' "deutschland " matches Deutschland. A Nothing argument throws at the Trim call.
    ''' </summary>
    Public Function ExistsCountry(ByVal Name As String) As Boolean
        Dim ResultValue As Boolean = False
        Name = Name.Trim.ToUpper
        ' List.Find stops at the first entry whose normalised name equals the argument. The
        ' function only reports whether such an entry exists.
        If Find(Function(CurrentCountry As Country) As Boolean
                    Return (CurrentCountry.CountryName.Trim.ToUpper = Name)
                End Function) IsNot Nothing Then ResultValue = True

        Return ResultValue
    End Function

    ''' <summary>
    ''' Same check against the ISO alpha-2 property only, ignoring the other code fields
    ''' FindByCountryCode would also search.
    ''' </summary>
    Public Function ExistsCountryISO2(ByVal Iso2 As String) As Boolean
        Dim ResultValue As Boolean = False
        Iso2 = Iso2.ToUpper.Trim
        ' The stored code is trimmed and upper-cased for each comparison as well, so padding or
        ' letter case in a row does not prevent a match.
        If Find(Function(CurrentCountry As Country) As Boolean
                    Return (CurrentCountry.CountryIsoCode3166Alpha2.Trim.ToUpper = Iso2)
                End Function) IsNot Nothing Then ResultValue = True

        Return ResultValue
    End Function

    ''' <summary>
    ''' True only when the first entry with that name is an EUCountry. Vatikanstadt returns False,
    ''' while Monaco returns True.
    ''' </summary>
    Public Function ExistsEUCountry(ByVal Name As String) As Boolean
        Dim ResultValue As Boolean = False
        Name = Name.Trim.ToUpper
        Dim FoundCountry As Country = Find(Function(CurrentCountry As Country) As Boolean
                                               Return (CurrentCountry.CountryName.Trim.ToUpper = Name)
                                           End Function)
        ' The type test runs on the entry Find returned. A plain Country with a matching name
        ' yields False, even though the name exists.
        If FoundCountry IsNot Nothing AndAlso TypeOf (FoundCountry) Is EUCountry Then ResultValue = True

        Return ResultValue
    End Function

    ''' <summary>
    ''' EU variant of the alpha-2 check. The first entry whose alpha-2 matches must itself be an
    ''' EUCountry.
    ''' </summary>
    Public Function ExistsEUCountryISO2(ByVal Iso2 As String) As Boolean
        Dim ResultValue As Boolean = False
        Iso2 = Iso2.ToUpper.Trim
        Dim FoundCountry As Country = Find(Function(CurrentCountry As Country) As Boolean
                                               Return (CurrentCountry.CountryIsoCode3166Alpha2.Trim.ToUpper = Iso2)
                                           End Function)
        ' FoundCountry is checked for Nothing before the type test, so an unknown code returns
        ' False rather than throwing.
        If FoundCountry IsNot Nothing AndAlso TypeOf (FoundCountry) Is EUCountry Then ResultValue = True
        Return ResultValue
    End Function

#Region "Dispose"
    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Clear runs only on the first call. The disposing flag is not consulted, because the list
        ' holds only managed objects.
        If Not _DisposedValue Then
            ' Empties the list. After this FindByCountryCode returns Nothing for any non-empty
            ' code, EUCountries returns an empty table, and every Exists check returns False.
            Clear()
        End If
        ' The flag is set unconditionally after the check, so later calls see it already set and
        ' skip Clear.
        _DisposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(disposing As Boolean) weiter oben ein.
        Dispose(True)
        ' Tells the runtime not to call a finalizer for this instance. The class declares none, so
        ' the call matters only for a derived type that adds one.
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class

End Namespace
