Option Strict Off
Option Explicit On

Partial Public Class DataBaseOBE
    Inherits Global.System.Data.DataSet
    
    Private tableDEHeader As DEHeaderDataTable
    
    Private tableDEBuchungsdaten As DEBuchungsdatenDataTable
    
    Private tableDEKontenStammDaten As DEKontenStammDatenDataTable
    
    Private tableDEPersonenstammdaten As DEPersonenstammdatenDataTable
    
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
    Public ReadOnly Property DEHeader() As DEHeaderDataTable
        Get
            Return Me.tableDEHeader
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DEBuchungsdaten() As DEBuchungsdatenDataTable
        Get
            Return Me.tableDEBuchungsdaten
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DEKontenStammDaten() As DEKontenStammDatenDataTable
        Get
            Return Me.tableDEKontenStammDaten
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DEPersonenstammdaten() As DEPersonenstammdatenDataTable
        Get
            Return Me.tableDEPersonenstammdaten
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataBaseOBE = CType(MyBase.Clone,DataBaseOBE)
        cln.InitVars
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Friend Sub InitVars()
        Me.tableDEHeader = CType(MyBase.Tables("DEHeader"),DEHeaderDataTable)
        If (Not (Me.tableDEHeader) Is Nothing) Then
            Me.tableDEHeader.InitVars
        End If
        Me.tableDEBuchungsdaten = CType(MyBase.Tables("DEBuchungsdaten"),DEBuchungsdatenDataTable)
        If (Not (Me.tableDEBuchungsdaten) Is Nothing) Then
            Me.tableDEBuchungsdaten.InitVars
        End If
        Me.tableDEKontenStammDaten = CType(MyBase.Tables("DEKontenStammDaten"),DEKontenStammDatenDataTable)
        If (Not (Me.tableDEKontenStammDaten) Is Nothing) Then
            Me.tableDEKontenStammDaten.InitVars
        End If
        Me.tableDEPersonenstammdaten = CType(MyBase.Tables("DEPersonenstammdaten"),DEPersonenstammdatenDataTable)
        If (Not (Me.tableDEPersonenstammdaten) Is Nothing) Then
            Me.tableDEPersonenstammdaten.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DataBaseOBE"
        Me.Namespace = "http://tempuri.org/DataBaseOBE.xsd"
        Me.tableDEHeader = New DEHeaderDataTable()
        MyBase.Tables.Add(Me.tableDEHeader)
        Me.tableDEBuchungsdaten = New DEBuchungsdatenDataTable()
        MyBase.Tables.Add(Me.tableDEBuchungsdaten)
        Me.tableDEKontenStammDaten = New DEKontenStammDatenDataTable()
        MyBase.Tables.Add(Me.tableDEKontenStammDaten)
        Me.tableDEPersonenstammdaten = New DEPersonenstammdatenDataTable()
        MyBase.Tables.Add(Me.tableDEPersonenstammdaten)
    End Sub
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class DEHeaderDataTable
        Inherits Global.System.Data.TypedTableBase(Of DEHeaderRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDVFSID As Global.System.Data.DataColumn
        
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
        
        Private columnDateinameImport As Global.System.Data.DataColumn
        
        Private columnVollvorlauf As Global.System.Data.DataColumn
        
        Private columnLetzteBlockNr As Global.System.Data.DataColumn
        
        Private columnLetzteBlockPosition As Global.System.Data.DataColumn
        
        Private columnLetztePrimanotaSeite As Global.System.Data.DataColumn
        
        Private columnDateiTyp As Global.System.Data.DataColumn
        
        Private columnInputInfo As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DEHeader"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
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
        Public ReadOnly Property AnwendungsinfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnwendungsinfo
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
        Public ReadOnly Property LetzteBlockPositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLetzteBlockPosition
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
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDVFSID = MyBase.Columns("DVFSID")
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
            Me.columnDateinameImport = MyBase.Columns("DateinameImport")
            Me.columnVollvorlauf = MyBase.Columns("Vollvorlauf")
            Me.columnLetzteBlockNr = MyBase.Columns("LetzteBlockNr")
            Me.columnLetzteBlockPosition = MyBase.Columns("LetzteBlockPosition")
            Me.columnLetztePrimanotaSeite = MyBase.Columns("LetztePrimanotaSeite")
            Me.columnDateiTyp = MyBase.Columns("DateiTyp")
            Me.columnInputInfo = MyBase.Columns("InputInfo")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDVFSID = New Global.System.Data.DataColumn("DVFSID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDVFSID)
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
            Me.columnDateinameImport = New Global.System.Data.DataColumn("DateinameImport", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateinameImport)
            Me.columnVollvorlauf = New Global.System.Data.DataColumn("Vollvorlauf", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVollvorlauf)
            Me.columnLetzteBlockNr = New Global.System.Data.DataColumn("LetzteBlockNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLetzteBlockNr)
            Me.columnLetzteBlockPosition = New Global.System.Data.DataColumn("LetzteBlockPosition", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLetzteBlockPosition)
            Me.columnLetztePrimanotaSeite = New Global.System.Data.DataColumn("LetztePrimanotaSeite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLetztePrimanotaSeite)
            Me.columnDateiTyp = New Global.System.Data.DataColumn("DateiTyp", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateiTyp)
            Me.columnInputInfo = New Global.System.Data.DataColumn("InputInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInputInfo)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("DEHeaderKey1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewDEHeaderRow() As DEHeaderRow
            Return CType(Me.NewRow,DEHeaderRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DEHeaderRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DEHeaderRow)
        End Function
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class DEBuchungsdatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of DEBuchungsdatenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDEHeaderID As Global.System.Data.DataColumn
        
        Private columnUmsatz As Global.System.Data.DataColumn
        
        Private columnGegenKonto As Global.System.Data.DataColumn
        
        Private columnBelegfeld1 As Global.System.Data.DataColumn
        
        Private columnBelegfeld2 As Global.System.Data.DataColumn
        
        Private columnDatum As Global.System.Data.DataColumn
        
        Private columnKonto As Global.System.Data.DataColumn
        
        Private columnKost1 As Global.System.Data.DataColumn
        
        Private columnKost2 As Global.System.Data.DataColumn
        
        Private columnSkonto As Global.System.Data.DataColumn
        
        Private columnBuchungstext As Global.System.Data.DataColumn
        
        Private columnEUID As Global.System.Data.DataColumn
        
        Private columnEUSteuerSatz As Global.System.Data.DataColumn
        
        Private columnSteuerschluessel As Global.System.Data.DataColumn
        
        Private columnWaehrungsKennung As Global.System.Data.DataColumn
        
        Private columnFolgeblattNr As Global.System.Data.DataColumn
        
        Private columnMandantenEndSumme As Global.System.Data.DataColumn
        
        Private columnSatzTyp As Global.System.Data.DataColumn
        
        Private columnBlockNr As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DEBuchungsdaten"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DEHeaderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEHeaderID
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
        Public ReadOnly Property WaehrungsKennungColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWaehrungsKennung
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDEHeaderID = MyBase.Columns("DEHeaderID")
            Me.columnUmsatz = MyBase.Columns("Umsatz")
            Me.columnGegenKonto = MyBase.Columns("GegenKonto")
            Me.columnBelegfeld1 = MyBase.Columns("Belegfeld1")
            Me.columnBelegfeld2 = MyBase.Columns("Belegfeld2")
            Me.columnDatum = MyBase.Columns("Datum")
            Me.columnKonto = MyBase.Columns("Konto")
            Me.columnKost1 = MyBase.Columns("Kost1")
            Me.columnKost2 = MyBase.Columns("Kost2")
            Me.columnSkonto = MyBase.Columns("Skonto")
            Me.columnBuchungstext = MyBase.Columns("Buchungstext")
            Me.columnEUID = MyBase.Columns("EUID")
            Me.columnEUSteuerSatz = MyBase.Columns("EUSteuerSatz")
            Me.columnSteuerschluessel = MyBase.Columns("Steuerschluessel")
            Me.columnWaehrungsKennung = MyBase.Columns("WaehrungsKennung")
            Me.columnFolgeblattNr = MyBase.Columns("FolgeblattNr")
            Me.columnMandantenEndSumme = MyBase.Columns("MandantenEndSumme")
            Me.columnSatzTyp = MyBase.Columns("SatzTyp")
            Me.columnBlockNr = MyBase.Columns("BlockNr")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDEHeaderID = New Global.System.Data.DataColumn("DEHeaderID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEHeaderID)
            Me.columnUmsatz = New Global.System.Data.DataColumn("Umsatz", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUmsatz)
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
            Me.columnSkonto = New Global.System.Data.DataColumn("Skonto", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSkonto)
            Me.columnBuchungstext = New Global.System.Data.DataColumn("Buchungstext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuchungstext)
            Me.columnEUID = New Global.System.Data.DataColumn("EUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEUID)
            Me.columnEUSteuerSatz = New Global.System.Data.DataColumn("EUSteuerSatz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEUSteuerSatz)
            Me.columnSteuerschluessel = New Global.System.Data.DataColumn("Steuerschluessel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSteuerschluessel)
            Me.columnWaehrungsKennung = New Global.System.Data.DataColumn("WaehrungsKennung", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWaehrungsKennung)
            Me.columnFolgeblattNr = New Global.System.Data.DataColumn("FolgeblattNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFolgeblattNr)
            Me.columnMandantenEndSumme = New Global.System.Data.DataColumn("MandantenEndSumme", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMandantenEndSumme)
            Me.columnSatzTyp = New Global.System.Data.DataColumn("SatzTyp", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSatzTyp)
            Me.columnBlockNr = New Global.System.Data.DataColumn("BlockNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBlockNr)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("DEBuchungsdatenKey1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewDEBuchungsdatenRow() As DEBuchungsdatenRow
            Return CType(Me.NewRow,DEBuchungsdatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DEBuchungsdatenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DEBuchungsdatenRow)
        End Function
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class DEKontenStammDatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of DEKontenStammDatenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDEHeaderID As Global.System.Data.DataColumn
        
        Private columnKontoNr As Global.System.Data.DataColumn
        
        Private columnKontoBezeichnung As Global.System.Data.DataColumn
        
        Private columnVerdichtungKorrektur As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DEKontenStammDaten"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DEHeaderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEHeaderID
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDEHeaderID = MyBase.Columns("DEHeaderID")
            Me.columnKontoNr = MyBase.Columns("KontoNr")
            Me.columnKontoBezeichnung = MyBase.Columns("KontoBezeichnung")
            Me.columnVerdichtungKorrektur = MyBase.Columns("VerdichtungKorrektur")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDEHeaderID = New Global.System.Data.DataColumn("DEHeaderID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEHeaderID)
            Me.columnKontoNr = New Global.System.Data.DataColumn("KontoNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKontoNr)
            Me.columnKontoBezeichnung = New Global.System.Data.DataColumn("KontoBezeichnung", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKontoBezeichnung)
            Me.columnVerdichtungKorrektur = New Global.System.Data.DataColumn("VerdichtungKorrektur", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerdichtungKorrektur)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("DEKontenStammDatenKey1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewDEKontenStammDatenRow() As DEKontenStammDatenRow
            Return CType(Me.NewRow,DEKontenStammDatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DEKontenStammDatenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DEKontenStammDatenRow)
        End Function
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class DEPersonenstammdatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of DEPersonenstammdatenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDEHeaderID As Global.System.Data.DataColumn
        
        Private columnHasVerdichtungKorrektur As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DEPersonenstammdaten"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property DEHeaderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEHeaderID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDEHeaderID = MyBase.Columns("DEHeaderID")
            Me.columnHasVerdichtungKorrektur = MyBase.Columns("HasVerdichtungKorrektur")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDEHeaderID = New Global.System.Data.DataColumn("DEHeaderID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEHeaderID)
            Me.columnHasVerdichtungKorrektur = New Global.System.Data.DataColumn("HasVerdichtungKorrektur", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasVerdichtungKorrektur)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("DEPersonenstammdatenKey1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewDEPersonenstammdatenRow() As DEPersonenstammdatenRow
            Return CType(Me.NewRow,DEPersonenstammdatenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DEPersonenstammdatenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DEPersonenstammdatenRow)
        End Function
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class DEHeaderRow
        Inherits Global.System.Data.DataRow
        
        Private tableDEHeader As DEHeaderDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDEHeader = CType(Me.Table,DEHeaderDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableDEHeader.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableDEHeader.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DatentraegerNr() As String
            Get
                If Me.IsNull(Me.tableDEHeader.DatentraegerNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.DatentraegerNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.DatentraegerNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property AnwendungsNr() As String
            Get
                If Me.IsNull(Me.tableDEHeader.AnwendungsNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.AnwendungsNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.AnwendungsNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Namenskuerzel() As String
            Get
                If Me.IsNull(Me.tableDEHeader.NamenskuerzelColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.NamenskuerzelColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.NamenskuerzelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property BeraterNr() As String
            Get
                If Me.IsNull(Me.tableDEHeader.BeraterNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.BeraterNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.BeraterNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property MandantenNr() As String
            Get
                If Me.IsNull(Me.tableDEHeader.MandantenNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.MandantenNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.MandantenNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property AbrechnungsNr() As String
            Get
                If Me.IsNull(Me.tableDEHeader.AbrechnungsNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.AbrechnungsNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.AbrechnungsNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DatumVon() As String
            Get
                If Me.IsNull(Me.tableDEHeader.DatumVonColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.DatumVonColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.DatumVonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DatumBis() As String
            Get
                If Me.IsNull(Me.tableDEHeader.DatumBisColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.DatumBisColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.DatumBisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property PrimanotaSeite() As String
            Get
                If Me.IsNull(Me.tableDEHeader.PrimanotaSeiteColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.PrimanotaSeiteColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.PrimanotaSeiteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Passwort() As String
            Get
                If Me.IsNull(Me.tableDEHeader.PasswortColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.PasswortColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.PasswortColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Anwendungsinfo() As String
            Get
                If Me.IsNull(Me.tableDEHeader.AnwendungsinfoColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.AnwendungsinfoColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.AnwendungsinfoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DateinameImport() As String
            Get
                If Me.IsNull(Me.tableDEHeader.DateinameImportColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.DateinameImportColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.DateinameImportColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Vollvorlauf() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableDEHeader.VollvorlaufColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vollvorlauf' in table 'DEHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEHeader.VollvorlaufColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property LetzteBlockNr() As String
            Get
                If Me.IsNull(Me.tableDEHeader.LetzteBlockNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.LetzteBlockNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.LetzteBlockNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property LetzteBlockPosition() As String
            Get
                If Me.IsNull(Me.tableDEHeader.LetzteBlockPositionColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.LetzteBlockPositionColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.LetzteBlockPositionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property LetztePrimanotaSeite() As String
            Get
                If Me.IsNull(Me.tableDEHeader.LetztePrimanotaSeiteColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.LetztePrimanotaSeiteColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.LetztePrimanotaSeiteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DateiTyp() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDEHeader.DateiTypColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateiTyp' in table 'DEHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEHeader.DateiTypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property InputInfo() As String
            Get
                If Me.IsNull(Me.tableDEHeader.InputInfoColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEHeader.InputInfoColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEHeader.InputInfoColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class DEBuchungsdatenRow
        Inherits Global.System.Data.DataRow
        
        Private tableDEBuchungsdaten As DEBuchungsdatenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDEBuchungsdaten = CType(Me.Table,DEBuchungsdatenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DEHeaderID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDEBuchungsdaten.DEHeaderIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEHeaderID' in table 'DEBuchungsdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.DEHeaderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Umsatz() As Decimal
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.UmsatzColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.UmsatzColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.UmsatzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property GegenKonto() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.GegenKontoColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.GegenKontoColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.GegenKontoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Belegfeld1() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.Belegfeld1Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.Belegfeld1Column),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.Belegfeld1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Belegfeld2() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.Belegfeld2Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.Belegfeld2Column),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.Belegfeld2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Datum() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.DatumColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.DatumColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.DatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Konto() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.KontoColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.KontoColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.KontoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Kost1() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.Kost1Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.Kost1Column),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.Kost1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Kost2() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.Kost2Column) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.Kost2Column),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.Kost2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Skonto() As Decimal
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.SkontoColumn) Then
                    Return 0
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.SkontoColumn),Decimal)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.SkontoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Buchungstext() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.BuchungstextColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.BuchungstextColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.BuchungstextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property EUID() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.EUIDColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.EUIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.EUIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property EUSteuerSatz() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.EUSteuerSatzColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.EUSteuerSatzColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.EUSteuerSatzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property WaehrungsKennung() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.WaehrungsKennungColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.WaehrungsKennungColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.WaehrungsKennungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property FolgeblattNr() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.FolgeblattNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.FolgeblattNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.FolgeblattNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property MandantenEndSumme() As String
            Get
                If Me.IsNull(Me.tableDEBuchungsdaten.MandantenEndSummeColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEBuchungsdaten.MandantenEndSummeColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.MandantenEndSummeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property SatzTyp() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDEBuchungsdaten.SatzTypColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SatzTyp' in table 'DEBuchungsdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.SatzTypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property BlockNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDEBuchungsdaten.BlockNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BlockNr' in table 'DEBuchungsdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEBuchungsdaten.BlockNrColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class DEKontenStammDatenRow
        Inherits Global.System.Data.DataRow
        
        Private tableDEKontenStammDaten As DEKontenStammDatenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDEKontenStammDaten = CType(Me.Table,DEKontenStammDatenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DEHeaderID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDEKontenStammDaten.DEHeaderIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEHeaderID' in table 'DEKontenStammDaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEKontenStammDaten.DEHeaderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property KontoNr() As String
            Get
                If Me.IsNull(Me.tableDEKontenStammDaten.KontoNrColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEKontenStammDaten.KontoNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEKontenStammDaten.KontoNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property KontoBezeichnung() As String
            Get
                If Me.IsNull(Me.tableDEKontenStammDaten.KontoBezeichnungColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEKontenStammDaten.KontoBezeichnungColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEKontenStammDaten.KontoBezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property VerdichtungKorrektur() As String
            Get
                If Me.IsNull(Me.tableDEKontenStammDaten.VerdichtungKorrekturColumn) Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableDEKontenStammDaten.VerdichtungKorrekturColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDEKontenStammDaten.VerdichtungKorrekturColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class DEPersonenstammdatenRow
        Inherits Global.System.Data.DataRow
        
        Private tableDEPersonenstammdaten As DEPersonenstammdatenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDEPersonenstammdaten = CType(Me.Table,DEPersonenstammdatenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property DEHeaderID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDEPersonenstammdaten.DEHeaderIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEHeaderID' in table 'DEPersonenstammdaten' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPersonenstammdaten.DEHeaderIDColumn) = value
            End Set
        End Property
    End Class
End Class
