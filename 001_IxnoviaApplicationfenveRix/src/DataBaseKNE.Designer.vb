Partial Public Class DataBaseKNE
    Inherits Global.System.Data.DataSet
    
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
        
    End Class
    
End Class
