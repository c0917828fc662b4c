Option Strict Off
Option Explicit On

Partial Public Class DataBaseKNE
    Inherits Global.System.Data.DataSet
    
    Private tableEDHeader As EDHeaderDataTable
    
    Private tableEDBuchungsdaten As EDBuchungsdatenDataTable
    
    Private tableEDKontenStammDaten As EDKontenStammDatenDataTable
    
    Private tableEDPersonenstammdaten As EDPersonenstammdatenDataTable
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property EDHeader() As EDHeaderDataTable
        Get
            Return Me.tableEDHeader
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property EDBuchungsdaten() As EDBuchungsdatenDataTable
        Get
            Return Me.tableEDBuchungsdaten
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property EDKontenStammDaten() As EDKontenStammDatenDataTable
        Get
            Return Me.tableEDKontenStammDaten
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property EDPersonenstammdaten() As EDPersonenstammdatenDataTable
        Get
            Return Me.tableEDPersonenstammdaten
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DataBaseKNE"
        Me.Namespace = "http://tempuri.org/DataBaseKNE.xsd"
        Me.tableEDHeader = New EDHeaderDataTable()
        MyBase.Tables.Add(Me.tableEDHeader)
        Me.tableEDBuchungsdaten = New EDBuchungsdatenDataTable()
        MyBase.Tables.Add(Me.tableEDBuchungsdaten)
        Me.tableEDKontenStammDaten = New EDKontenStammDatenDataTable()
        MyBase.Tables.Add(Me.tableEDKontenStammDaten)
        Me.tableEDPersonenstammdaten = New EDPersonenstammdatenDataTable()
        MyBase.Tables.Add(Me.tableEDPersonenstammdaten)
    End Sub
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub EDHeaderRowChangeEventHandler(ByVal sender As Object, ByVal e As EDHeaderRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub EDBuchungsdatenRowChangeEventHandler(ByVal sender As Object, ByVal e As EDBuchungsdatenRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Delegate Sub EDKontenStammDatenRowChangeEventHandler(ByVal sender As Object, ByVal e As EDKontenStammDatenRowChangeEvent)
    
    Partial Public Class EDHeaderDataTable
        Inherits Global.System.Data.TypedTableBase(Of EDHeaderRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnEVFSID As Global.System.Data.DataColumn
        
        Private columnDatentraegerNr As Global.System.Data.DataColumn
        
        Private columnAnwendungsNr As Global.System.Data.DataColumn
        
        Private columnNamenskuerzel As Global.System.Data.DataColumn
        
        Private columnBeraterNr As Global.System.Data.DataColumn
        
        Private columnMandantenNr As Global.System.Data.DataColumn
        
        Private columnAbrechnungsNr As Global.System.Data.DataColumn
        
        Private columnDatumVon As Global.System.Data.DataColumn
        
        Private columnDatumBis As Global.System.Data.DataColumn
        
        Private columnPrimanotaSeite As Global.System.Data.DataColumn
        
        Private columnPasswort As Global.System.Data.DataColumn
        
        Private columnAnwendungsinfo As Global.System.Data.DataColumn
        
        Private columnAufgezSachkontoLaenge As Global.System.Data.DataColumn
        
        Private columnGespSachKontoLaenge As Global.System.Data.DataColumn
        
        Private columnProduktkuerzel As Global.System.Data.DataColumn
        
        Private columnDateinameImport As Global.System.Data.DataColumn
        
        Private columnVollvorlauf As Global.System.Data.DataColumn
        
        Private columnLetzteBlockNr As Global.System.Data.DataColumn
        
        Private columnLetztePrimanotaSeite As Global.System.Data.DataColumn
        
        Private columnDateiTyp As Global.System.Data.DataColumn
        
        Private columnInputInfo As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "EDHeader"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DatentraegerNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatentraegerNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property AnwendungsNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnwendungsNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property NamenskuerzelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNamenskuerzel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property BeraterNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBeraterNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property MandantenNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMandantenNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property AbrechnungsNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAbrechnungsNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DatumVonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumVon
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DatumBisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumBis
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property PrimanotaSeiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrimanotaSeite
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property PasswortColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPasswort
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property AufgezSachkontoLaengeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAufgezSachkontoLaenge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property GespSachKontoLaengeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGespSachKontoLaenge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property ProduktkuerzelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProduktkuerzel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DateinameImportColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateinameImport
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property VollvorlaufColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVollvorlauf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property LetzteBlockNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLetzteBlockNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property LetztePrimanotaSeiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLetztePrimanotaSeite
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DateiTypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateiTyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property InputInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInputInfo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As EDHeaderRow
            Get
                Return CType(Me.Rows(index),EDHeaderRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDHeaderRowChanging As EDHeaderRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDHeaderRowChanged As EDHeaderRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDHeaderRowDeleting As EDHeaderRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDHeaderRowDeleted As EDHeaderRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddEDHeaderRow(ByVal row As EDHeaderRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function AddEDHeaderRow(ByVal EVFSID As Integer, ByVal DatentraegerNr As String, ByVal AnwendungsNr As String, ByVal Namenskuerzel As String, ByVal BeraterNr As String, ByVal MandantenNr As String, ByVal AbrechnungsNr As String, ByVal DatumVon As String, ByVal DatumBis As String, ByVal PrimanotaSeite As String, ByVal Passwort As String, ByVal Anwendungsinfo As String, ByVal AufgezSachkontoLaenge As String, ByVal GespSachKontoLaenge As String, ByVal Produktkuerzel As String, ByVal DateinameImport As String, ByVal Vollvorlauf As Boolean, ByVal LetzteBlockNr As String, ByVal LetztePrimanotaSeite As String, ByVal DateiTyp As Integer, ByVal InputInfo As String) As EDHeaderRow
            Dim rowEDHeaderRow As EDHeaderRow = CType(Me.NewRow,EDHeaderRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, EVFSID, DatentraegerNr, AnwendungsNr, Namenskuerzel, BeraterNr, MandantenNr, AbrechnungsNr, DatumVon, DatumBis, PrimanotaSeite, Passwort, Anwendungsinfo, AufgezSachkontoLaenge, GespSachKontoLaenge, Produktkuerzel, DateinameImport, Vollvorlauf, LetzteBlockNr, LetztePrimanotaSeite, DateiTyp, InputInfo}
            rowEDHeaderRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowEDHeaderRow)
            Return rowEDHeaderRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function FindByID(ByVal ID As Integer) As EDHeaderRow
            Return CType(Me.Rows.Find(New Object() {ID}),EDHeaderRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As EDHeaderDataTable = CType(MyBase.Clone,EDHeaderDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New EDHeaderDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnEVFSID = MyBase.Columns("EVFSID")
            Me.columnDatentraegerNr = MyBase.Columns("DatentraegerNr")
            Me.columnAnwendungsNr = MyBase.Columns("AnwendungsNr")
            Me.columnNamenskuerzel = MyBase.Columns("Namenskuerzel")
            Me.columnBeraterNr = MyBase.Columns("BeraterNr")
            Me.columnMandantenNr = MyBase.Columns("MandantenNr")
            Me.columnAbrechnungsNr = MyBase.Columns("AbrechnungsNr")
            Me.columnDatumVon = MyBase.Columns("DatumVon")
            Me.columnDatumBis = MyBase.Columns("DatumBis")
            Me.columnPrimanotaSeite = MyBase.Columns("PrimanotaSeite")
            Me.columnPasswort = MyBase.Columns("Passwort")
            Me.columnAnwendungsinfo = MyBase.Columns("Anwendungsinfo")
            Me.columnAufgezSachkontoLaenge = MyBase.Columns("AufgezSachkontoLaenge")
            Me.columnGespSachKontoLaenge = MyBase.Columns("GespSachKontoLaenge")
            Me.columnProduktkuerzel = MyBase.Columns("Produktkuerzel")
            Me.columnDateinameImport = MyBase.Columns("DateinameImport")
            Me.columnVollvorlauf = MyBase.Columns("Vollvorlauf")
            Me.columnLetzteBlockNr = MyBase.Columns("LetzteBlockNr")
            Me.columnLetztePrimanotaSeite = MyBase.Columns("LetztePrimanotaSeite")
            Me.columnDateiTyp = MyBase.Columns("DateiTyp")
            Me.columnInputInfo = MyBase.Columns("InputInfo")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnEVFSID = New Global.System.Data.DataColumn("EVFSID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEVFSID)
            Me.columnDatentraegerNr = New Global.System.Data.DataColumn("DatentraegerNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatentraegerNr)
            Me.columnAnwendungsNr = New Global.System.Data.DataColumn("AnwendungsNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnwendungsNr)
            Me.columnNamenskuerzel = New Global.System.Data.DataColumn("Namenskuerzel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNamenskuerzel)
            Me.columnBeraterNr = New Global.System.Data.DataColumn("BeraterNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBeraterNr)
            Me.columnMandantenNr = New Global.System.Data.DataColumn("MandantenNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMandantenNr)
            Me.columnAbrechnungsNr = New Global.System.Data.DataColumn("AbrechnungsNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAbrechnungsNr)
            Me.columnDatumVon = New Global.System.Data.DataColumn("DatumVon", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumVon)
            Me.columnDatumBis = New Global.System.Data.DataColumn("DatumBis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatumBis)
            Me.columnPrimanotaSeite = New Global.System.Data.DataColumn("PrimanotaSeite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrimanotaSeite)
            Me.columnPasswort = New Global.System.Data.DataColumn("Passwort", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPasswort)
            Me.columnAnwendungsinfo = New Global.System.Data.DataColumn("Anwendungsinfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnwendungsinfo)
            Me.columnAufgezSachkontoLaenge = New Global.System.Data.DataColumn("AufgezSachkontoLaenge", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAufgezSachkontoLaenge)
            Me.columnGespSachKontoLaenge = New Global.System.Data.DataColumn("GespSachKontoLaenge", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGespSachKontoLaenge)
            Me.columnProduktkuerzel = New Global.System.Data.DataColumn("Produktkuerzel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProduktkuerzel)
            Me.columnDateinameImport = New Global.System.Data.DataColumn("DateinameImport", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateinameImport)
            Me.columnVollvorlauf = New Global.System.Data.DataColumn("Vollvorlauf", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVollvorlauf)
            Me.columnLetzteBlockNr = New Global.System.Data.DataColumn("LetzteBlockNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLetzteBlockNr)
            Me.columnLetztePrimanotaSeite = New Global.System.Data.DataColumn("LetztePrimanotaSeite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLetztePrimanotaSeite)
            Me.columnDateiTyp = New Global.System.Data.DataColumn("DateiTyp", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateiTyp)
            Me.columnInputInfo = New Global.System.Data.DataColumn("InputInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInputInfo)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewEDHeaderRow() As EDHeaderRow
            Return CType(Me.NewRow,EDHeaderRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EDHeaderRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EDHeaderRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.EDHeaderRowChangedEvent) Is Nothing) Then
                RaiseEvent EDHeaderRowChanged(Me, New EDHeaderRowChangeEvent(CType(e.Row,EDHeaderRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.EDHeaderRowChangingEvent) Is Nothing) Then
                RaiseEvent EDHeaderRowChanging(Me, New EDHeaderRowChangeEvent(CType(e.Row,EDHeaderRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.EDHeaderRowDeletedEvent) Is Nothing) Then
                RaiseEvent EDHeaderRowDeleted(Me, New EDHeaderRowChangeEvent(CType(e.Row,EDHeaderRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.EDHeaderRowDeletingEvent) Is Nothing) Then
                RaiseEvent EDHeaderRowDeleting(Me, New EDHeaderRowChangeEvent(CType(e.Row,EDHeaderRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub RemoveEDHeaderRow(ByVal row As EDHeaderRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataBaseKNE = New DataBaseKNE()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "EDHeaderDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class EDBuchungsdatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of EDBuchungsdatenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnEDHeaderID As Global.System.Data.DataColumn
        
        Private columnUmsatz As Global.System.Data.DataColumn
        
        Private columnBuchungsschluessel As Global.System.Data.DataColumn
        
        Private columnGegenKonto As Global.System.Data.DataColumn
        
        Private columnBelegfeld1 As Global.System.Data.DataColumn
        
        Private columnBelegfeld2 As Global.System.Data.DataColumn
        
        Private columnDatum As Global.System.Data.DataColumn
        
        Private columnKonto As Global.System.Data.DataColumn
        
        Private columnKost1 As Global.System.Data.DataColumn
        
        Private columnKost2 As Global.System.Data.DataColumn
        
        Private columnKostMenge As Global.System.Data.DataColumn
        
        Private columnSkonto As Global.System.Data.DataColumn
        
        Private columnBuchungstext As Global.System.Data.DataColumn
        
        Private columnEUID As Global.System.Data.DataColumn
        
        Private columnEUSteuerSatz As Global.System.Data.DataColumn
        
        Private columnWaehrungsKZUmsatz As Global.System.Data.DataColumn
        
        Private columnBasisWaeherungsbetrag As Global.System.Data.DataColumn
        
        Private columnWaehrungsKZBasiswaehrung As Global.System.Data.DataColumn
        
        Private columnWaehrungskurs As Global.System.Data.DataColumn
        
        Private columnZusatzInfoArt1 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt1 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoArt2 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt2 As Global.System.Data.DataColumn
        
        Private columnZusatzinfoArt3 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt3 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoArt4 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt4 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoArt5 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt5 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoArt6 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt6 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoArt7 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt7 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoArt8 As Global.System.Data.DataColumn
        
        Private columnZusatzInfoInhalt8 As Global.System.Data.DataColumn
        
        Private columnFolgeblattNr As Global.System.Data.DataColumn
        
        Private columnMandantenEndSumme As Global.System.Data.DataColumn
        
        Private columnSatzTyp As Global.System.Data.DataColumn
        
        Private columnBlockNr As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "EDBuchungsdaten"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property EDHeaderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEDHeaderID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property UmsatzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUmsatz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property BuchungsschluesselColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuchungsschluessel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property GegenKontoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGegenKonto
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property Belegfeld1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBelegfeld1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property Belegfeld2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBelegfeld2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property KontoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKonto
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property Kost1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnKost1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property Kost2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnKost2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property KostMengeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKostMenge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property SkontoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSkonto
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property BuchungstextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuchungstext
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property EUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEUID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property EUSteuerSatzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEUSteuerSatz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property WaehrungsKZUmsatzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWaehrungsKZUmsatz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property BasisWaeherungsbetragColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBasisWaeherungsbetrag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property WaehrungsKZBasiswaehrungColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWaehrungsKZBasiswaehrung
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property WaehrungskursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWaehrungskurs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property FolgeblattNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFolgeblattNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property MandantenEndSummeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMandantenEndSumme
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property SatzTypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSatzTyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property BlockNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBlockNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As EDBuchungsdatenRow
            Get
                Return CType(Me.Rows(index),EDBuchungsdatenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDBuchungsdatenRowChanging As EDBuchungsdatenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDBuchungsdatenRowChanged As EDBuchungsdatenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDBuchungsdatenRowDeleting As EDBuchungsdatenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDBuchungsdatenRowDeleted As EDBuchungsdatenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddEDBuchungsdatenRow(ByVal row As EDBuchungsdatenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnEDHeaderID = MyBase.Columns("EDHeaderID")
            Me.columnUmsatz = MyBase.Columns("Umsatz")
            Me.columnBuchungsschluessel = MyBase.Columns("Buchungsschluessel")
            Me.columnGegenKonto = MyBase.Columns("GegenKonto")
            Me.columnBelegfeld1 = MyBase.Columns("Belegfeld1")
            Me.columnBelegfeld2 = MyBase.Columns("Belegfeld2")
            Me.columnDatum = MyBase.Columns("Datum")
            Me.columnKonto = MyBase.Columns("Konto")
            Me.columnKost1 = MyBase.Columns("Kost1")
            Me.columnKost2 = MyBase.Columns("Kost2")
            Me.columnKostMenge = MyBase.Columns("KostMenge")
            Me.columnSkonto = MyBase.Columns("Skonto")
            Me.columnBuchungstext = MyBase.Columns("Buchungstext")
            Me.columnEUID = MyBase.Columns("EUID")
            Me.columnEUSteuerSatz = MyBase.Columns("EUSteuerSatz")
            Me.columnWaehrungsKZUmsatz = MyBase.Columns("WaehrungsKZUmsatz")
            Me.columnBasisWaeherungsbetrag = MyBase.Columns("BasisWaeherungsbetrag")
            Me.columnWaehrungsKZBasiswaehrung = MyBase.Columns("WaehrungsKZBasiswaehrung")
            Me.columnWaehrungskurs = MyBase.Columns("Waehrungskurs")
            Me.columnZusatzInfoArt1 = MyBase.Columns("ZusatzInfoArt1")
            Me.columnZusatzInfoInhalt1 = MyBase.Columns("ZusatzInfoInhalt1")
            Me.columnZusatzInfoArt2 = MyBase.Columns("ZusatzInfoArt2")
            Me.columnZusatzInfoInhalt2 = MyBase.Columns("ZusatzInfoInhalt2")
            Me.columnZusatzinfoArt3 = MyBase.Columns("ZusatzinfoArt3")
            Me.columnZusatzInfoInhalt3 = MyBase.Columns("ZusatzInfoInhalt3")
            Me.columnZusatzInfoArt4 = MyBase.Columns("ZusatzInfoArt4")
            Me.columnZusatzInfoInhalt4 = MyBase.Columns("ZusatzInfoInhalt4")
            Me.columnZusatzInfoArt5 = MyBase.Columns("ZusatzInfoArt5")
            Me.columnZusatzInfoInhalt5 = MyBase.Columns("ZusatzInfoInhalt5")
            Me.columnZusatzInfoArt6 = MyBase.Columns("ZusatzInfoArt6")
            Me.columnZusatzInfoInhalt6 = MyBase.Columns("ZusatzInfoInhalt6")
            Me.columnZusatzInfoArt7 = MyBase.Columns("ZusatzInfoArt7")
            Me.columnZusatzInfoInhalt7 = MyBase.Columns("ZusatzInfoInhalt7")
            Me.columnZusatzInfoArt8 = MyBase.Columns("ZusatzInfoArt8")
            Me.columnZusatzInfoInhalt8 = MyBase.Columns("ZusatzInfoInhalt8")
            Me.columnFolgeblattNr = MyBase.Columns("FolgeblattNr")
            Me.columnMandantenEndSumme = MyBase.Columns("MandantenEndSumme")
            Me.columnSatzTyp = MyBase.Columns("SatzTyp")
            Me.columnBlockNr = MyBase.Columns("BlockNr")
        End Sub
        
    End Class
    
    Partial Public Class EDBuchungsdatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of EDBuchungsdatenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnEDHeaderID = New Global.System.Data.DataColumn("EDHeaderID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEDHeaderID)
            Me.columnUmsatz = New Global.System.Data.DataColumn("Umsatz", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUmsatz)
            Me.columnBuchungsschluessel = New Global.System.Data.DataColumn("Buchungsschluessel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuchungsschluessel)
            Me.columnGegenKonto = New Global.System.Data.DataColumn("GegenKonto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGegenKonto)
            Me.columnBelegfeld1 = New Global.System.Data.DataColumn("Belegfeld1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBelegfeld1)
            Me.columnBelegfeld2 = New Global.System.Data.DataColumn("Belegfeld2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBelegfeld2)
            Me.columnDatum = New Global.System.Data.DataColumn("Datum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatum)
            Me.columnKonto = New Global.System.Data.DataColumn("Konto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKonto)
            Me.columnKost1 = New Global.System.Data.DataColumn("Kost1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKost1)
            Me.columnKost2 = New Global.System.Data.DataColumn("Kost2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKost2)
            Me.columnKostMenge = New Global.System.Data.DataColumn("KostMenge", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKostMenge)
            Me.columnSkonto = New Global.System.Data.DataColumn("Skonto", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSkonto)
            Me.columnBuchungstext = New Global.System.Data.DataColumn("Buchungstext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuchungstext)
            Me.columnEUID = New Global.System.Data.DataColumn("EUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEUID)
            Me.columnEUSteuerSatz = New Global.System.Data.DataColumn("EUSteuerSatz", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEUSteuerSatz)
            Me.columnWaehrungsKZUmsatz = New Global.System.Data.DataColumn("WaehrungsKZUmsatz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWaehrungsKZUmsatz)
            Me.columnBasisWaeherungsbetrag = New Global.System.Data.DataColumn("BasisWaeherungsbetrag", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBasisWaeherungsbetrag)
            Me.columnWaehrungsKZBasiswaehrung = New Global.System.Data.DataColumn("WaehrungsKZBasiswaehrung", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWaehrungsKZBasiswaehrung)
            Me.columnWaehrungskurs = New Global.System.Data.DataColumn("Waehrungskurs", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWaehrungskurs)
            Me.columnZusatzInfoArt1 = New Global.System.Data.DataColumn("ZusatzInfoArt1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoArt1)
            Me.columnZusatzInfoInhalt1 = New Global.System.Data.DataColumn("ZusatzInfoInhalt1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt1)
            Me.columnZusatzInfoArt2 = New Global.System.Data.DataColumn("ZusatzInfoArt2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoArt2)
            Me.columnZusatzInfoInhalt2 = New Global.System.Data.DataColumn("ZusatzInfoInhalt2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt2)
            Me.columnZusatzinfoArt3 = New Global.System.Data.DataColumn("ZusatzinfoArt3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzinfoArt3)
            Me.columnZusatzInfoInhalt3 = New Global.System.Data.DataColumn("ZusatzInfoInhalt3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt3)
            Me.columnZusatzInfoArt4 = New Global.System.Data.DataColumn("ZusatzInfoArt4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoArt4)
            Me.columnZusatzInfoInhalt4 = New Global.System.Data.DataColumn("ZusatzInfoInhalt4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt4)
            Me.columnZusatzInfoArt5 = New Global.System.Data.DataColumn("ZusatzInfoArt5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoArt5)
            Me.columnZusatzInfoInhalt5 = New Global.System.Data.DataColumn("ZusatzInfoInhalt5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt5)
            Me.columnZusatzInfoArt6 = New Global.System.Data.DataColumn("ZusatzInfoArt6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoArt6)
            Me.columnZusatzInfoInhalt6 = New Global.System.Data.DataColumn("ZusatzInfoInhalt6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt6)
            Me.columnZusatzInfoArt7 = New Global.System.Data.DataColumn("ZusatzInfoArt7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoArt7)
            Me.columnZusatzInfoInhalt7 = New Global.System.Data.DataColumn("ZusatzInfoInhalt7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt7)
            Me.columnZusatzInfoArt8 = New Global.System.Data.DataColumn("ZusatzInfoArt8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoArt8)
            Me.columnZusatzInfoInhalt8 = New Global.System.Data.DataColumn("ZusatzInfoInhalt8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZusatzInfoInhalt8)
            Me.columnFolgeblattNr = New Global.System.Data.DataColumn("FolgeblattNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFolgeblattNr)
            Me.columnMandantenEndSumme = New Global.System.Data.DataColumn("MandantenEndSumme", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMandantenEndSumme)
            Me.columnSatzTyp = New Global.System.Data.DataColumn("SatzTyp", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSatzTyp)
            Me.columnBlockNr = New Global.System.Data.DataColumn("BlockNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBlockNr)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("EDBuchungsdatenKey1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewEDBuchungsdatenRow() As EDBuchungsdatenRow
            Return CType(Me.NewRow,EDBuchungsdatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EDBuchungsdatenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EDBuchungsdatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.EDBuchungsdatenRowChangedEvent) Is Nothing) Then
                RaiseEvent EDBuchungsdatenRowChanged(Me, New EDBuchungsdatenRowChangeEvent(CType(e.Row,EDBuchungsdatenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.EDBuchungsdatenRowChangingEvent) Is Nothing) Then
                RaiseEvent EDBuchungsdatenRowChanging(Me, New EDBuchungsdatenRowChangeEvent(CType(e.Row,EDBuchungsdatenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.EDBuchungsdatenRowDeletedEvent) Is Nothing) Then
                RaiseEvent EDBuchungsdatenRowDeleted(Me, New EDBuchungsdatenRowChangeEvent(CType(e.Row,EDBuchungsdatenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.EDBuchungsdatenRowDeletingEvent) Is Nothing) Then
                RaiseEvent EDBuchungsdatenRowDeleting(Me, New EDBuchungsdatenRowChangeEvent(CType(e.Row,EDBuchungsdatenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub RemoveEDBuchungsdatenRow(ByVal row As EDBuchungsdatenRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataBaseKNE = New DataBaseKNE()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "EDBuchungsdatenDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class EDKontenStammDatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of EDKontenStammDatenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnEDHeaderID As Global.System.Data.DataColumn
        
        Private columnKontoNr As Global.System.Data.DataColumn
        
        Private columnKontoBezeichnung As Global.System.Data.DataColumn
        
        Private columnVerdichtungKorrektur As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "EDKontenStammDaten"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property EDHeaderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEDHeaderID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property KontoNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKontoNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property KontoBezeichnungColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKontoBezeichnung
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property VerdichtungKorrekturColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerdichtungKorrektur
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As EDKontenStammDatenRow
            Get
                Return CType(Me.Rows(index),EDKontenStammDatenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDKontenStammDatenRowChanging As EDKontenStammDatenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDKontenStammDatenRowChanged As EDKontenStammDatenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDKontenStammDatenRowDeleting As EDKontenStammDatenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event EDKontenStammDatenRowDeleted As EDKontenStammDatenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddEDKontenStammDatenRow(ByVal row As EDKontenStammDatenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function AddEDKontenStammDatenRow(ByVal KontoNr As String, ByVal KontoBezeichnung As String, ByVal VerdichtungKorrektur As String) As EDKontenStammDatenRow
            Dim rowEDKontenStammDatenRow As EDKontenStammDatenRow = CType(Me.NewRow,EDKontenStammDatenRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, KontoNr, KontoBezeichnung, VerdichtungKorrektur}
            rowEDKontenStammDatenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowEDKontenStammDatenRow)
            Return rowEDKontenStammDatenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function FindByID(ByVal ID As Integer) As EDKontenStammDatenRow
            Return CType(Me.Rows.Find(New Object() {ID}),EDKontenStammDatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As EDKontenStammDatenDataTable = CType(MyBase.Clone,EDKontenStammDatenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New EDKontenStammDatenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnEDHeaderID = MyBase.Columns("EDHeaderID")
            Me.columnKontoNr = MyBase.Columns("KontoNr")
            Me.columnKontoBezeichnung = MyBase.Columns("KontoBezeichnung")
            Me.columnVerdichtungKorrektur = MyBase.Columns("VerdichtungKorrektur")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnEDHeaderID = New Global.System.Data.DataColumn("EDHeaderID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEDHeaderID)
            Me.columnKontoNr = New Global.System.Data.DataColumn("KontoNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKontoNr)
            Me.columnKontoBezeichnung = New Global.System.Data.DataColumn("KontoBezeichnung", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKontoBezeichnung)
            Me.columnVerdichtungKorrektur = New Global.System.Data.DataColumn("VerdichtungKorrektur", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerdichtungKorrektur)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("EDKontenStammDatenKey1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewEDKontenStammDatenRow() As EDKontenStammDatenRow
            Return CType(Me.NewRow,EDKontenStammDatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EDKontenStammDatenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EDKontenStammDatenRow)
        End Function
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class EDPersonenstammdatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of EDPersonenstammdatenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnEDHeaderID As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "EDPersonenstammdaten"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property EDHeaderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEDHeaderID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnEDHeaderID = New Global.System.Data.DataColumn("EDHeaderID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEDHeaderID)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("EDPersonenstammdatenKey1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewEDPersonenstammdatenRow() As EDPersonenstammdatenRow
            Return CType(Me.NewRow,EDPersonenstammdatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EDPersonenstammdatenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EDPersonenstammdatenRow)
        End Function
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class EDHeaderRow
        Inherits Global.System.Data.DataRow
        
        Private tableEDHeader As EDHeaderDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableEDHeader = CType(Me.Table,EDHeaderDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableEDHeader.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableEDHeader.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DatentraegerNr() As String
            Get
                If Me.IsNull(Me.tableEDHeader.DatentraegerNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.DatentraegerNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.DatentraegerNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property AnwendungsNr() As String
            Get
                If Me.IsNull(Me.tableEDHeader.AnwendungsNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.AnwendungsNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.AnwendungsNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Namenskuerzel() As String
            Get
                If Me.IsNull(Me.tableEDHeader.NamenskuerzelColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.NamenskuerzelColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.NamenskuerzelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property BeraterNr() As String
            Get
                If Me.IsNull(Me.tableEDHeader.BeraterNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.BeraterNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.BeraterNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property MandantenNr() As String
            Get
                If Me.IsNull(Me.tableEDHeader.MandantenNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.MandantenNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.MandantenNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property AbrechnungsNr() As String
            Get
                If Me.IsNull(Me.tableEDHeader.AbrechnungsNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.AbrechnungsNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.AbrechnungsNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DatumVon() As String
            Get
                If Me.IsNull(Me.tableEDHeader.DatumVonColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.DatumVonColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.DatumVonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DatumBis() As String
            Get
                If Me.IsNull(Me.tableEDHeader.DatumBisColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.DatumBisColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.DatumBisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property PrimanotaSeite() As String
            Get
                If Me.IsNull(Me.tableEDHeader.PrimanotaSeiteColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.PrimanotaSeiteColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.PrimanotaSeiteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Passwort() As String
            Get
                If Me.IsNull(Me.tableEDHeader.PasswortColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.PasswortColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.PasswortColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property AufgezSachkontoLaenge() As String
            Get
                If Me.IsNull(Me.tableEDHeader.AufgezSachkontoLaengeColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.AufgezSachkontoLaengeColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.AufgezSachkontoLaengeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property GespSachKontoLaenge() As String
            Get
                If Me.IsNull(Me.tableEDHeader.GespSachKontoLaengeColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.GespSachKontoLaengeColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.GespSachKontoLaengeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Produktkuerzel() As String
            Get
                If Me.IsNull(Me.tableEDHeader.ProduktkuerzelColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.ProduktkuerzelColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.ProduktkuerzelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DateinameImport() As String
            Get
                If Me.IsNull(Me.tableEDHeader.DateinameImportColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.DateinameImportColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.DateinameImportColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Vollvorlauf() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableEDHeader.VollvorlaufColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vollvorlauf' in table 'EDHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEDHeader.VollvorlaufColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property LetzteBlockNr() As String
            Get
                If Me.IsNull(Me.tableEDHeader.LetzteBlockNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.LetzteBlockNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.LetzteBlockNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property LetztePrimanotaSeite() As String
            Get
                If Me.IsNull(Me.tableEDHeader.LetztePrimanotaSeiteColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.LetztePrimanotaSeiteColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.LetztePrimanotaSeiteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DateiTyp() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableEDHeader.DateiTypColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateiTyp' in table 'EDHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEDHeader.DateiTypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property InputInfo() As String
            Get
                If Me.IsNull(Me.tableEDHeader.InputInfoColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDHeader.InputInfoColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDHeader.InputInfoColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class EDBuchungsdatenRow
        Inherits Global.System.Data.DataRow
        
        Private tableEDBuchungsdaten As EDBuchungsdatenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableEDBuchungsdaten = CType(Me.Table,EDBuchungsdatenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property EDHeaderID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableEDBuchungsdaten.EDHeaderIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EDHeaderID' in table 'EDBuchungsdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.EDHeaderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Umsatz() As Decimal
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.UmsatzColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.UmsatzColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.UmsatzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Buchungsschluessel() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.BuchungsschluesselColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.BuchungsschluesselColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.BuchungsschluesselColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property GegenKonto() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.GegenKontoColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.GegenKontoColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.GegenKontoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Belegfeld1() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.Belegfeld1Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.Belegfeld1Column),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.Belegfeld1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Belegfeld2() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.Belegfeld2Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.Belegfeld2Column),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.Belegfeld2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Datum() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.DatumColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.DatumColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.DatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Konto() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.KontoColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.KontoColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.KontoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Kost1() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.Kost1Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.Kost1Column),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.Kost1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Kost2() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.Kost2Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.Kost2Column),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.Kost2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property KostMenge() As Decimal
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.KostMengeColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.KostMengeColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.KostMengeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Skonto() As Decimal
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.SkontoColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.SkontoColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.SkontoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Buchungstext() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.BuchungstextColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.BuchungstextColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.BuchungstextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property EUID() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.EUIDColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.EUIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.EUIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property EUSteuerSatz() As Decimal
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.EUSteuerSatzColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.EUSteuerSatzColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.EUSteuerSatzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property WaehrungsKZUmsatz() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.WaehrungsKZUmsatzColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.WaehrungsKZUmsatzColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.WaehrungsKZUmsatzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property BasisWaeherungsbetrag() As Decimal
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.BasisWaeherungsbetragColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.BasisWaeherungsbetragColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.BasisWaeherungsbetragColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property WaehrungsKZBasiswaehrung() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.WaehrungsKZBasiswaehrungColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.WaehrungsKZBasiswaehrungColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.WaehrungsKZBasiswaehrungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Waehrungskurs() As Decimal
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.WaehrungskursColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.WaehrungskursColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.WaehrungskursColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property FolgeblattNr() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.FolgeblattNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.FolgeblattNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.FolgeblattNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property MandantenEndSumme() As String
            Get
                If Me.IsNull(Me.tableEDBuchungsdaten.MandantenEndSummeColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDBuchungsdaten.MandantenEndSummeColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.MandantenEndSummeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property SatzTyp() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableEDBuchungsdaten.SatzTypColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SatzTyp' in table 'EDBuchungsdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.SatzTypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property BlockNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableEDBuchungsdaten.BlockNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BlockNr' in table 'EDBuchungsdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEDBuchungsdaten.BlockNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsGegenKontoNull() As Boolean
            Return Me.IsNull(Me.tableEDBuchungsdaten.GegenKontoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsKostMengeNull() As Boolean
            Return Me.IsNull(Me.tableEDBuchungsdaten.KostMengeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsSkontoNull() As Boolean
            Return Me.IsNull(Me.tableEDBuchungsdaten.SkontoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsEUSteuerSatzNull() As Boolean
            Return Me.IsNull(Me.tableEDBuchungsdaten.EUSteuerSatzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsBasisWaeherungsbetragNull() As Boolean
            Return Me.IsNull(Me.tableEDBuchungsdaten.BasisWaeherungsbetragColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsWaehrungskursNull() As Boolean
            Return Me.IsNull(Me.tableEDBuchungsdaten.WaehrungskursColumn)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class EDKontenStammDatenRow
        Inherits Global.System.Data.DataRow
        
        Private tableEDKontenStammDaten As EDKontenStammDatenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableEDKontenStammDaten = CType(Me.Table,EDKontenStammDatenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property EDHeaderID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableEDKontenStammDaten.EDHeaderIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EDHeaderID' in table 'EDKontenStammDaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEDKontenStammDaten.EDHeaderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property KontoNr() As String
            Get
                If Me.IsNull(Me.tableEDKontenStammDaten.KontoNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDKontenStammDaten.KontoNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDKontenStammDaten.KontoNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property KontoBezeichnung() As String
            Get
                If Me.IsNull(Me.tableEDKontenStammDaten.KontoBezeichnungColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDKontenStammDaten.KontoBezeichnungColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDKontenStammDaten.KontoBezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property VerdichtungKorrektur() As String
            Get
                If Me.IsNull(Me.tableEDKontenStammDaten.VerdichtungKorrekturColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableEDKontenStammDaten.VerdichtungKorrekturColumn),String)
                End If
            End Get
            Set
                Me(Me.tableEDKontenStammDaten.VerdichtungKorrekturColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class EDPersonenstammdatenRow
        Inherits Global.System.Data.DataRow
        
        Private tableEDPersonenstammdaten As EDPersonenstammdatenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableEDPersonenstammdaten = CType(Me.Table,EDPersonenstammdatenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property EDHeaderID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableEDPersonenstammdaten.EDHeaderIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EDHeaderID' in table 'EDPersonenstammdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEDPersonenstammdaten.EDHeaderIDColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Class EDHeaderRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As EDHeaderRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New(ByVal row As EDHeaderRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Class EDBuchungsdatenRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As EDBuchungsdatenRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New(ByVal row As EDBuchungsdatenRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Class EDKontenStammDatenRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As EDKontenStammDatenRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New(ByVal row As EDKontenStammDatenRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
    End Class
    
End Class
