'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
 Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("qryReportAELetter1NonPostponement"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class qryReportAELetter1NonPostponement
    Inherits Global.System.Data.DataSet
    
    Private tableqryReportAELetter1NonPostponement As qryReportAELetter1NonPostponementDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("qryReportAELetter1NonPostponement")) Is Nothing) Then
                MyBase.Tables.Add(New qryReportAELetter1NonPostponementDataTable(ds.Tables("qryReportAELetter1NonPostponement")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property _qryReportAELetter1NonPostponement() As qryReportAELetter1NonPostponementDataTable
        Get
            Return Me.tableqryReportAELetter1NonPostponement
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As qryReportAELetter1NonPostponement = CType(MyBase.Clone,qryReportAELetter1NonPostponement)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("qryReportAELetter1NonPostponement")) Is Nothing) Then
                MyBase.Tables.Add(New qryReportAELetter1NonPostponementDataTable(ds.Tables("qryReportAELetter1NonPostponement")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableqryReportAELetter1NonPostponement = CType(MyBase.Tables("qryReportAELetter1NonPostponement"),qryReportAELetter1NonPostponementDataTable)
        If (initTable = true) Then
            If (Not (Me.tableqryReportAELetter1NonPostponement) Is Nothing) Then
                Me.tableqryReportAELetter1NonPostponement.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "qryReportAELetter1NonPostponement"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/qryReportAELetter1NonPostponement.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableqryReportAELetter1NonPostponement = New qryReportAELetter1NonPostponementDataTable
        MyBase.Tables.Add(Me.tableqryReportAELetter1NonPostponement)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerialize_qryReportAELetter1NonPostponement() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As qryReportAELetter1NonPostponement = New qryReportAELetter1NonPostponement
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub qryReportAELetter1NonPostponementRowChangeEventHandler(ByVal sender As Object, ByVal e As qryReportAELetter1NonPostponementRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class qryReportAELetter1NonPostponementDataTable
        Inherits Global.System.Data.TypedTableBase(Of qryReportAELetter1NonPostponementRow)
        
        Private columnlngPKCompany As Global.System.Data.DataColumn
        
        Private columnstrCompanyName As Global.System.Data.DataColumn
        
        Private columnstrTitle As Global.System.Data.DataColumn
        
        Private columndtmDutyStart As Global.System.Data.DataColumn
        
        Private columndtmTypeDate As Global.System.Data.DataColumn
        
        Private columnstrPayFrequency As Global.System.Data.DataColumn
        
        Private columnblnNetPayArrangement As Global.System.Data.DataColumn
        
        Private columndblMPEE As Global.System.Data.DataColumn
        
        Private columndblMPER As Global.System.Data.DataColumn
        
        Private columndblEmpAVCValue As Global.System.Data.DataColumn
        
        Private columndblEEPerAVCValue As Global.System.Data.DataColumn
        
        Private columndblEePercent As Global.System.Data.DataColumn
        
        Private columndblErPercent As Global.System.Data.DataColumn
        
        Private columnblnEeAVCPercentage As Global.System.Data.DataColumn
        
        Private columnblnEmployerPercentage As Global.System.Data.DataColumn
        
        Private columnblnEmployeePercentage As Global.System.Data.DataColumn
        
        Private columnblnEmployeeCalcBetweenAELowerAndUpper As Global.System.Data.DataColumn
        
        Private columnblnErCalcBetweenAELowerAndUpper As Global.System.Data.DataColumn
        
        Private columnlngPKBeneficiary As Global.System.Data.DataColumn
        
        Private columnstrBeneficiary As Global.System.Data.DataColumn
        
        Private columnstrAddress1 As Global.System.Data.DataColumn
        
        Private columnstrAddress2 As Global.System.Data.DataColumn
        
        Private columnstrAddress3 As Global.System.Data.DataColumn
        
        Private columnstrAddress4 As Global.System.Data.DataColumn
        
        Private columnstrPostcode As Global.System.Data.DataColumn
        
        Private columnstrPhoneNumber As Global.System.Data.DataColumn
        
        Private columnstrGeneralAESurname As Global.System.Data.DataColumn
        
        Private columnstrGeneralAEForename As Global.System.Data.DataColumn
        
        Private columnstrSignatoryForename As Global.System.Data.DataColumn
        
        Private columnstrSignatorySurname As Global.System.Data.DataColumn
        
        Private columnstrHowToOptOut As Global.System.Data.DataColumn
        
        Private columnblnEmpRejoinOnceIn12months As Global.System.Data.DataColumn
        
        Private columnblnApplyDCPhasing As Global.System.Data.DataColumn
        
        Private columnstrHowToOptInNewEmp As Global.System.Data.DataColumn
        
        Private columnlngFKDivision As Global.System.Data.DataColumn
        
        Private columnlngFKDepartment As Global.System.Data.DataColumn
        
        Private columnlngFKLocation As Global.System.Data.DataColumn
        
        Private columnstrSurname As Global.System.Data.DataColumn
        
        Private columnstrForenames As Global.System.Data.DataColumn
        
        Private columnstrSalutation As Global.System.Data.DataColumn
        
        Private columndtmJoinDate As Global.System.Data.DataColumn
        
        Private columnlngFKLUPayFrequency As Global.System.Data.DataColumn
        
        Private columndtmWorkerPostponeDate As Global.System.Data.DataColumn
        
        Private columnlngAECategory As Global.System.Data.DataColumn
        
        Private columnblnEmailLettersToEmployees As Global.System.Data.DataColumn
        
        Private columnstrEmployeeEmailPassword As Global.System.Data.DataColumn
        
        Private columnstrEmployeeEmailAddress As Global.System.Data.DataColumn
        
        Private columnstrStaffNo As Global.System.Data.DataColumn
        
        Private columnstrCompanyEmailAddress As Global.System.Data.DataColumn
        
        Private columnstrCompanyEmailPassword As Global.System.Data.DataColumn
        
        Private columnlngPKEmployee As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "qryReportAELetter1NonPostponement"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngPKCompanyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngPKCompany
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCompanyName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTitle
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dtmDutyStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmDutyStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dtmTypeDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmTypeDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPayFrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPayFrequency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnNetPayArrangementColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnNetPayArrangement
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblMPEEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblMPEE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblMPERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblMPER
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblEmpAVCValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblEmpAVCValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblEEPerAVCValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblEEPerAVCValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblEePercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblEePercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblErPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblErPercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnEeAVCPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnEeAVCPercentage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnEmployerPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnEmployerPercentage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnEmployeePercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnEmployeePercentage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnEmployeeCalcBetweenAELowerAndUpperColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnEmployeeCalcBetweenAELowerAndUpper
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnErCalcBetweenAELowerAndUpperColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnErCalcBetweenAELowerAndUpper
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngPKBeneficiaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngPKBeneficiary
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBeneficiaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBeneficiary
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strAddress1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddress1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strAddress2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddress2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strAddress3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddress3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strAddress4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddress4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPostcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPostcode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPhoneNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPhoneNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strGeneralAESurnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrGeneralAESurname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strGeneralAEForenameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrGeneralAEForename
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSignatoryForenameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSignatoryForename
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSignatorySurnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSignatorySurname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strHowToOptOutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrHowToOptOut
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnEmpRejoinOnceIn12monthsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnEmpRejoinOnceIn12months
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnApplyDCPhasingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnApplyDCPhasing
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strHowToOptInNewEmpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrHowToOptInNewEmp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngFKDivisionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKDivision
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngFKDepartmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKDepartment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngFKLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSurnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSurname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strForenamesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrForenames
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSalutationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSalutation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dtmJoinDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmJoinDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngFKLUPayFrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKLUPayFrequency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dtmWorkerPostponeDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmWorkerPostponeDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngAECategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngAECategory
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnEmailLettersToEmployeesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnEmailLettersToEmployees
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strEmployeeEmailPasswordColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmployeeEmailPassword
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strEmployeeEmailAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmployeeEmailAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStaffNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStaffNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCompanyEmailAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCompanyEmailAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCompanyEmailPasswordColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCompanyEmailPassword
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngPKEmployeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngPKEmployee
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As qryReportAELetter1NonPostponementRow
            Get
                Return CType(Me.Rows(index),qryReportAELetter1NonPostponementRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAELetter1NonPostponementRowChanging As qryReportAELetter1NonPostponementRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAELetter1NonPostponementRowChanged As qryReportAELetter1NonPostponementRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAELetter1NonPostponementRowDeleting As qryReportAELetter1NonPostponementRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAELetter1NonPostponementRowDeleted As qryReportAELetter1NonPostponementRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddqryReportAELetter1NonPostponementRow(ByVal row As qryReportAELetter1NonPostponementRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddqryReportAELetter1NonPostponementRow( _
                    ByVal strCompanyName As String,  _
                    ByVal strTitle As String,  _
                    ByVal dtmDutyStart As Date,  _
                    ByVal dtmTypeDate As Date,  _
                    ByVal strPayFrequency As String,  _
                    ByVal blnNetPayArrangement As Boolean,  _
                    ByVal dblMPEE As Double,  _
                    ByVal dblMPER As Double,  _
                    ByVal dblEmpAVCValue As Double,  _
                    ByVal dblEEPerAVCValue As Double,  _
                    ByVal dblEePercent As Double,  _
                    ByVal dblErPercent As Double,  _
                    ByVal blnEeAVCPercentage As Boolean,  _
                    ByVal blnEmployerPercentage As Boolean,  _
                    ByVal blnEmployeePercentage As Boolean,  _
                    ByVal blnEmployeeCalcBetweenAELowerAndUpper As Boolean,  _
                    ByVal blnErCalcBetweenAELowerAndUpper As Boolean,  _
                    ByVal strBeneficiary As String,  _
                    ByVal strAddress1 As String,  _
                    ByVal strAddress2 As String,  _
                    ByVal strAddress3 As String,  _
                    ByVal strAddress4 As String,  _
                    ByVal strPostcode As String,  _
                    ByVal strPhoneNumber As String,  _
                    ByVal strGeneralAESurname As String,  _
                    ByVal strGeneralAEForename As String,  _
                    ByVal strSignatoryForename As String,  _
                    ByVal strSignatorySurname As String,  _
                    ByVal strHowToOptOut As String,  _
                    ByVal blnEmpRejoinOnceIn12months As Boolean,  _
                    ByVal blnApplyDCPhasing As Boolean,  _
                    ByVal strHowToOptInNewEmp As String,  _
                    ByVal lngFKDivision As Integer,  _
                    ByVal lngFKDepartment As Integer,  _
                    ByVal lngFKLocation As Integer,  _
                    ByVal strSurname As String,  _
                    ByVal strForenames As String,  _
                    ByVal strSalutation As String,  _
                    ByVal dtmJoinDate As Date,  _
                    ByVal lngFKLUPayFrequency As Integer,  _
                    ByVal dtmWorkerPostponeDate As Date,  _
                    ByVal lngAECategory As Integer,  _
                    ByVal blnEmailLettersToEmployees As Boolean,  _
                    ByVal strEmployeeEmailPassword As String,  _
                    ByVal strEmployeeEmailAddress As String,  _
                    ByVal strStaffNo As String,  _
                    ByVal strCompanyEmailAddress As String,  _
                    ByVal strCompanyEmailPassword As String) As qryReportAELetter1NonPostponementRow
            Dim rowqryReportAELetter1NonPostponementRow As qryReportAELetter1NonPostponementRow = CType(Me.NewRow,qryReportAELetter1NonPostponementRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, strCompanyName, strTitle, dtmDutyStart, dtmTypeDate, strPayFrequency, blnNetPayArrangement, dblMPEE, dblMPER, dblEmpAVCValue, dblEEPerAVCValue, dblEePercent, dblErPercent, blnEeAVCPercentage, blnEmployerPercentage, blnEmployeePercentage, blnEmployeeCalcBetweenAELowerAndUpper, blnErCalcBetweenAELowerAndUpper, Nothing, strBeneficiary, strAddress1, strAddress2, strAddress3, strAddress4, strPostcode, strPhoneNumber, strGeneralAESurname, strGeneralAEForename, strSignatoryForename, strSignatorySurname, strHowToOptOut, blnEmpRejoinOnceIn12months, blnApplyDCPhasing, strHowToOptInNewEmp, lngFKDivision, lngFKDepartment, lngFKLocation, strSurname, strForenames, strSalutation, dtmJoinDate, lngFKLUPayFrequency, dtmWorkerPostponeDate, lngAECategory, blnEmailLettersToEmployees, strEmployeeEmailPassword, strEmployeeEmailAddress, strStaffNo, strCompanyEmailAddress, strCompanyEmailPassword, Nothing}
            rowqryReportAELetter1NonPostponementRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowqryReportAELetter1NonPostponementRow)
            Return rowqryReportAELetter1NonPostponementRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As qryReportAELetter1NonPostponementDataTable = CType(MyBase.Clone,qryReportAELetter1NonPostponementDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New qryReportAELetter1NonPostponementDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnlngPKCompany = MyBase.Columns("lngPKCompany")
            Me.columnstrCompanyName = MyBase.Columns("strCompanyName")
            Me.columnstrTitle = MyBase.Columns("strTitle")
            Me.columndtmDutyStart = MyBase.Columns("dtmDutyStart")
            Me.columndtmTypeDate = MyBase.Columns("dtmTypeDate")
            Me.columnstrPayFrequency = MyBase.Columns("strPayFrequency")
            Me.columnblnNetPayArrangement = MyBase.Columns("blnNetPayArrangement")
            Me.columndblMPEE = MyBase.Columns("dblMPEE")
            Me.columndblMPER = MyBase.Columns("dblMPER")
            Me.columndblEmpAVCValue = MyBase.Columns("dblEmpAVCValue")
            Me.columndblEEPerAVCValue = MyBase.Columns("dblEEPerAVCValue")
            Me.columndblEePercent = MyBase.Columns("dblEePercent")
            Me.columndblErPercent = MyBase.Columns("dblErPercent")
            Me.columnblnEeAVCPercentage = MyBase.Columns("blnEeAVCPercentage")
            Me.columnblnEmployerPercentage = MyBase.Columns("blnEmployerPercentage")
            Me.columnblnEmployeePercentage = MyBase.Columns("blnEmployeePercentage")
            Me.columnblnEmployeeCalcBetweenAELowerAndUpper = MyBase.Columns("blnEmployeeCalcBetweenAELowerAndUpper")
            Me.columnblnErCalcBetweenAELowerAndUpper = MyBase.Columns("blnErCalcBetweenAELowerAndUpper")
            Me.columnlngPKBeneficiary = MyBase.Columns("lngPKBeneficiary")
            Me.columnstrBeneficiary = MyBase.Columns("strBeneficiary")
            Me.columnstrAddress1 = MyBase.Columns("strAddress1")
            Me.columnstrAddress2 = MyBase.Columns("strAddress2")
            Me.columnstrAddress3 = MyBase.Columns("strAddress3")
            Me.columnstrAddress4 = MyBase.Columns("strAddress4")
            Me.columnstrPostcode = MyBase.Columns("strPostcode")
            Me.columnstrPhoneNumber = MyBase.Columns("strPhoneNumber")
            Me.columnstrGeneralAESurname = MyBase.Columns("strGeneralAESurname")
            Me.columnstrGeneralAEForename = MyBase.Columns("strGeneralAEForename")
            Me.columnstrSignatoryForename = MyBase.Columns("strSignatoryForename")
            Me.columnstrSignatorySurname = MyBase.Columns("strSignatorySurname")
            Me.columnstrHowToOptOut = MyBase.Columns("strHowToOptOut")
            Me.columnblnEmpRejoinOnceIn12months = MyBase.Columns("blnEmpRejoinOnceIn12months")
            Me.columnblnApplyDCPhasing = MyBase.Columns("blnApplyDCPhasing")
            Me.columnstrHowToOptInNewEmp = MyBase.Columns("strHowToOptInNewEmp")
            Me.columnlngFKDivision = MyBase.Columns("lngFKDivision")
            Me.columnlngFKDepartment = MyBase.Columns("lngFKDepartment")
            Me.columnlngFKLocation = MyBase.Columns("lngFKLocation")
            Me.columnstrSurname = MyBase.Columns("strSurname")
            Me.columnstrForenames = MyBase.Columns("strForenames")
            Me.columnstrSalutation = MyBase.Columns("strSalutation")
            Me.columndtmJoinDate = MyBase.Columns("dtmJoinDate")
            Me.columnlngFKLUPayFrequency = MyBase.Columns("lngFKLUPayFrequency")
            Me.columndtmWorkerPostponeDate = MyBase.Columns("dtmWorkerPostponeDate")
            Me.columnlngAECategory = MyBase.Columns("lngAECategory")
            Me.columnblnEmailLettersToEmployees = MyBase.Columns("blnEmailLettersToEmployees")
            Me.columnstrEmployeeEmailPassword = MyBase.Columns("strEmployeeEmailPassword")
            Me.columnstrEmployeeEmailAddress = MyBase.Columns("strEmployeeEmailAddress")
            Me.columnstrStaffNo = MyBase.Columns("strStaffNo")
            Me.columnstrCompanyEmailAddress = MyBase.Columns("strCompanyEmailAddress")
            Me.columnstrCompanyEmailPassword = MyBase.Columns("strCompanyEmailPassword")
            Me.columnlngPKEmployee = MyBase.Columns("lngPKEmployee")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnlngPKCompany = New Global.System.Data.DataColumn("lngPKCompany", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngPKCompany)
            Me.columnstrCompanyName = New Global.System.Data.DataColumn("strCompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCompanyName)
            Me.columnstrTitle = New Global.System.Data.DataColumn("strTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTitle)
            Me.columndtmDutyStart = New Global.System.Data.DataColumn("dtmDutyStart", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmDutyStart)
            Me.columndtmTypeDate = New Global.System.Data.DataColumn("dtmTypeDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmTypeDate)
            Me.columnstrPayFrequency = New Global.System.Data.DataColumn("strPayFrequency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPayFrequency)
            Me.columnblnNetPayArrangement = New Global.System.Data.DataColumn("blnNetPayArrangement", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnNetPayArrangement)
            Me.columndblMPEE = New Global.System.Data.DataColumn("dblMPEE", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblMPEE)
            Me.columndblMPER = New Global.System.Data.DataColumn("dblMPER", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblMPER)
            Me.columndblEmpAVCValue = New Global.System.Data.DataColumn("dblEmpAVCValue", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblEmpAVCValue)
            Me.columndblEEPerAVCValue = New Global.System.Data.DataColumn("dblEEPerAVCValue", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblEEPerAVCValue)
            Me.columndblEePercent = New Global.System.Data.DataColumn("dblEePercent", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblEePercent)
            Me.columndblErPercent = New Global.System.Data.DataColumn("dblErPercent", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblErPercent)
            Me.columnblnEeAVCPercentage = New Global.System.Data.DataColumn("blnEeAVCPercentage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnEeAVCPercentage)
            Me.columnblnEmployerPercentage = New Global.System.Data.DataColumn("blnEmployerPercentage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnEmployerPercentage)
            Me.columnblnEmployeePercentage = New Global.System.Data.DataColumn("blnEmployeePercentage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnEmployeePercentage)
            Me.columnblnEmployeeCalcBetweenAELowerAndUpper = New Global.System.Data.DataColumn("blnEmployeeCalcBetweenAELowerAndUpper", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnEmployeeCalcBetweenAELowerAndUpper)
            Me.columnblnErCalcBetweenAELowerAndUpper = New Global.System.Data.DataColumn("blnErCalcBetweenAELowerAndUpper", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnErCalcBetweenAELowerAndUpper)
            Me.columnlngPKBeneficiary = New Global.System.Data.DataColumn("lngPKBeneficiary", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngPKBeneficiary)
            Me.columnstrBeneficiary = New Global.System.Data.DataColumn("strBeneficiary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBeneficiary)
            Me.columnstrAddress1 = New Global.System.Data.DataColumn("strAddress1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddress1)
            Me.columnstrAddress2 = New Global.System.Data.DataColumn("strAddress2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddress2)
            Me.columnstrAddress3 = New Global.System.Data.DataColumn("strAddress3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddress3)
            Me.columnstrAddress4 = New Global.System.Data.DataColumn("strAddress4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddress4)
            Me.columnstrPostcode = New Global.System.Data.DataColumn("strPostcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPostcode)
            Me.columnstrPhoneNumber = New Global.System.Data.DataColumn("strPhoneNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPhoneNumber)
            Me.columnstrGeneralAESurname = New Global.System.Data.DataColumn("strGeneralAESurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrGeneralAESurname)
            Me.columnstrGeneralAEForename = New Global.System.Data.DataColumn("strGeneralAEForename", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrGeneralAEForename)
            Me.columnstrSignatoryForename = New Global.System.Data.DataColumn("strSignatoryForename", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSignatoryForename)
            Me.columnstrSignatorySurname = New Global.System.Data.DataColumn("strSignatorySurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSignatorySurname)
            Me.columnstrHowToOptOut = New Global.System.Data.DataColumn("strHowToOptOut", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrHowToOptOut)
            Me.columnblnEmpRejoinOnceIn12months = New Global.System.Data.DataColumn("blnEmpRejoinOnceIn12months", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnEmpRejoinOnceIn12months)
            Me.columnblnApplyDCPhasing = New Global.System.Data.DataColumn("blnApplyDCPhasing", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnApplyDCPhasing)
            Me.columnstrHowToOptInNewEmp = New Global.System.Data.DataColumn("strHowToOptInNewEmp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrHowToOptInNewEmp)
            Me.columnlngFKDivision = New Global.System.Data.DataColumn("lngFKDivision", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKDivision)
            Me.columnlngFKDepartment = New Global.System.Data.DataColumn("lngFKDepartment", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKDepartment)
            Me.columnlngFKLocation = New Global.System.Data.DataColumn("lngFKLocation", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKLocation)
            Me.columnstrSurname = New Global.System.Data.DataColumn("strSurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSurname)
            Me.columnstrForenames = New Global.System.Data.DataColumn("strForenames", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrForenames)
            Me.columnstrSalutation = New Global.System.Data.DataColumn("strSalutation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSalutation)
            Me.columndtmJoinDate = New Global.System.Data.DataColumn("dtmJoinDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmJoinDate)
            Me.columnlngFKLUPayFrequency = New Global.System.Data.DataColumn("lngFKLUPayFrequency", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKLUPayFrequency)
            Me.columndtmWorkerPostponeDate = New Global.System.Data.DataColumn("dtmWorkerPostponeDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmWorkerPostponeDate)
            Me.columnlngAECategory = New Global.System.Data.DataColumn("lngAECategory", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngAECategory)
            Me.columnblnEmailLettersToEmployees = New Global.System.Data.DataColumn("blnEmailLettersToEmployees", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnEmailLettersToEmployees)
            Me.columnstrEmployeeEmailPassword = New Global.System.Data.DataColumn("strEmployeeEmailPassword", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrEmployeeEmailPassword)
            Me.columnstrEmployeeEmailAddress = New Global.System.Data.DataColumn("strEmployeeEmailAddress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrEmployeeEmailAddress)
            Me.columnstrStaffNo = New Global.System.Data.DataColumn("strStaffNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStaffNo)
            Me.columnstrCompanyEmailAddress = New Global.System.Data.DataColumn("strCompanyEmailAddress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCompanyEmailAddress)
            Me.columnstrCompanyEmailPassword = New Global.System.Data.DataColumn("strCompanyEmailPassword", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCompanyEmailPassword)
            Me.columnlngPKEmployee = New Global.System.Data.DataColumn("lngPKEmployee", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngPKEmployee)
            Me.columnlngPKCompany.AutoIncrement = true
            Me.columnlngPKCompany.AllowDBNull = false
            Me.columnlngPKCompany.ReadOnly = true
            Me.columnstrCompanyName.MaxLength = 50
            Me.columnstrTitle.MaxLength = 50
            Me.columndtmDutyStart.AllowDBNull = false
            Me.columndtmTypeDate.ReadOnly = true
            Me.columnstrPayFrequency.MaxLength = 12
            Me.columnblnNetPayArrangement.AllowDBNull = false
            Me.columnblnEeAVCPercentage.AllowDBNull = false
            Me.columnblnEmployerPercentage.AllowDBNull = false
            Me.columnblnEmployeePercentage.AllowDBNull = false
            Me.columnblnEmployeeCalcBetweenAELowerAndUpper.AllowDBNull = false
            Me.columnblnErCalcBetweenAELowerAndUpper.AllowDBNull = false
            Me.columnlngPKBeneficiary.AutoIncrement = true
            Me.columnlngPKBeneficiary.ReadOnly = true
            Me.columnstrBeneficiary.MaxLength = 100
            Me.columnstrAddress1.MaxLength = 50
            Me.columnstrAddress2.MaxLength = 50
            Me.columnstrAddress3.MaxLength = 50
            Me.columnstrAddress4.MaxLength = 50
            Me.columnstrPostcode.MaxLength = 9
            Me.columnstrPhoneNumber.MaxLength = 20
            Me.columnstrGeneralAESurname.MaxLength = 50
            Me.columnstrGeneralAEForename.MaxLength = 50
            Me.columnstrSignatoryForename.MaxLength = 50
            Me.columnstrSignatorySurname.MaxLength = 50
            Me.columnstrHowToOptOut.MaxLength = 600
            Me.columnstrHowToOptInNewEmp.MaxLength = 600
            Me.columnlngFKDivision.AllowDBNull = false
            Me.columnlngFKDepartment.AllowDBNull = false
            Me.columnlngFKLocation.AllowDBNull = false
            Me.columnstrSurname.MaxLength = 50
            Me.columnstrForenames.MaxLength = 50
            Me.columnstrSalutation.MaxLength = 60
            Me.columnlngFKLUPayFrequency.AllowDBNull = false
            Me.columndtmWorkerPostponeDate.AllowDBNull = false
            Me.columnlngAECategory.AllowDBNull = false
            Me.columnstrEmployeeEmailPassword.MaxLength = 8
            Me.columnstrEmployeeEmailAddress.MaxLength = 255
            Me.columnstrStaffNo.MaxLength = 20
            Me.columnstrCompanyEmailAddress.MaxLength = 255
            Me.columnstrCompanyEmailPassword.MaxLength = 40
            Me.columnlngPKEmployee.AutoIncrement = true
            Me.columnlngPKEmployee.AllowDBNull = false
            Me.columnlngPKEmployee.ReadOnly = true
            Me.ExtendedProperties.Add("Generator_TablePropName", "_qryReportAELetter1NonPostponement")
            Me.ExtendedProperties.Add("Generator_UserTableName", "qryReportAELetter1NonPostponement")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewqryReportAELetter1NonPostponementRow() As qryReportAELetter1NonPostponementRow
            Return CType(Me.NewRow,qryReportAELetter1NonPostponementRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New qryReportAELetter1NonPostponementRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(qryReportAELetter1NonPostponementRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.qryReportAELetter1NonPostponementRowChangedEvent) Is Nothing) Then
                RaiseEvent qryReportAELetter1NonPostponementRowChanged(Me, New qryReportAELetter1NonPostponementRowChangeEvent(CType(e.Row,qryReportAELetter1NonPostponementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.qryReportAELetter1NonPostponementRowChangingEvent) Is Nothing) Then
                RaiseEvent qryReportAELetter1NonPostponementRowChanging(Me, New qryReportAELetter1NonPostponementRowChangeEvent(CType(e.Row,qryReportAELetter1NonPostponementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.qryReportAELetter1NonPostponementRowDeletedEvent) Is Nothing) Then
                RaiseEvent qryReportAELetter1NonPostponementRowDeleted(Me, New qryReportAELetter1NonPostponementRowChangeEvent(CType(e.Row,qryReportAELetter1NonPostponementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.qryReportAELetter1NonPostponementRowDeletingEvent) Is Nothing) Then
                RaiseEvent qryReportAELetter1NonPostponementRowDeleting(Me, New qryReportAELetter1NonPostponementRowChangeEvent(CType(e.Row,qryReportAELetter1NonPostponementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveqryReportAELetter1NonPostponementRow(ByVal row As qryReportAELetter1NonPostponementRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As qryReportAELetter1NonPostponement = New qryReportAELetter1NonPostponement
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "qryReportAELetter1NonPostponementDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class qryReportAELetter1NonPostponementRow
        Inherits Global.System.Data.DataRow
        
        Private tableqryReportAELetter1NonPostponement As qryReportAELetter1NonPostponementDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableqryReportAELetter1NonPostponement = CType(Me.Table,qryReportAELetter1NonPostponementDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngPKCompany() As Integer
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngPKCompanyColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngPKCompanyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompanyName() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strCompanyNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompanyName' in table 'qryReportAELetter1NonPostponement'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strCompanyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTitle() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strTitleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTitle' in table 'qryReportAELetter1NonPostponement' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strTitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmDutyStart() As Date
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dtmDutyStartColumn),Date)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dtmDutyStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmTypeDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dtmTypeDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dtmTypeDate' in table 'qryReportAELetter1NonPostponement' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dtmTypeDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPayFrequency() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strPayFrequencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPayFrequency' in table 'qryReportAELetter1NonPostponement'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strPayFrequencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnNetPayArrangement() As Boolean
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnNetPayArrangementColumn),Boolean)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnNetPayArrangementColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblMPEE() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dblMPEEColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblMPEE' in table 'qryReportAELetter1NonPostponement' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dblMPEEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblMPER() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dblMPERColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblMPER' in table 'qryReportAELetter1NonPostponement' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dblMPERColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblEmpAVCValue() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dblEmpAVCValueColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblEmpAVCValue' in table 'qryReportAELetter1NonPostponement'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dblEmpAVCValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblEEPerAVCValue() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dblEEPerAVCValueColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblEEPerAVCValue' in table 'qryReportAELetter1NonPostponemen"& _ 
                            "t' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dblEEPerAVCValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblEePercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dblEePercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblEePercent' in table 'qryReportAELetter1NonPostponement' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dblEePercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblErPercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dblErPercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblErPercent' in table 'qryReportAELetter1NonPostponement' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dblErPercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnEeAVCPercentage() As Boolean
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnEeAVCPercentageColumn),Boolean)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnEeAVCPercentageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnEmployerPercentage() As Boolean
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnEmployerPercentageColumn),Boolean)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnEmployerPercentageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnEmployeePercentage() As Boolean
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnEmployeePercentageColumn),Boolean)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnEmployeePercentageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnEmployeeCalcBetweenAELowerAndUpper() As Boolean
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnEmployeeCalcBetweenAELowerAndUpperColumn),Boolean)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnEmployeeCalcBetweenAELowerAndUpperColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnErCalcBetweenAELowerAndUpper() As Boolean
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnErCalcBetweenAELowerAndUpperColumn),Boolean)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnErCalcBetweenAELowerAndUpperColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngPKBeneficiary() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngPKBeneficiaryColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngPKBeneficiary' in table 'qryReportAELetter1NonPostponemen"& _ 
                            "t' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngPKBeneficiaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBeneficiary() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strBeneficiaryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBeneficiary' in table 'qryReportAELetter1NonPostponement"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strBeneficiaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddress1() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strAddress1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAddress1' in table 'qryReportAELetter1NonPostponement' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strAddress1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddress2() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strAddress2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAddress2' in table 'qryReportAELetter1NonPostponement' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strAddress2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddress3() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strAddress3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAddress3' in table 'qryReportAELetter1NonPostponement' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strAddress3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddress4() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strAddress4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAddress4' in table 'qryReportAELetter1NonPostponement' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strAddress4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPostcode() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strPostcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPostcode' in table 'qryReportAELetter1NonPostponement' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strPostcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPhoneNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strPhoneNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPhoneNumber' in table 'qryReportAELetter1NonPostponement'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strPhoneNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strGeneralAESurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strGeneralAESurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strGeneralAESurname' in table 'qryReportAELetter1NonPostpone"& _ 
                            "ment' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strGeneralAESurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strGeneralAEForename() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strGeneralAEForenameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strGeneralAEForename' in table 'qryReportAELetter1NonPostpon"& _ 
                            "ement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strGeneralAEForenameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSignatoryForename() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strSignatoryForenameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSignatoryForename' in table 'qryReportAELetter1NonPostpone"& _ 
                            "ment' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strSignatoryForenameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSignatorySurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strSignatorySurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSignatorySurname' in table 'qryReportAELetter1NonPostpon"& _ 
                            "ement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strSignatorySurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strHowToOptOut() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strHowToOptOutColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strHowToOptOut' in table 'qryReportAELetter1NonPostponement'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strHowToOptOutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnEmpRejoinOnceIn12months() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnEmpRejoinOnceIn12monthsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnEmpRejoinOnceIn12months' in table 'qryReportAELetter1NonP"& _ 
                            "ostponement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnEmpRejoinOnceIn12monthsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnApplyDCPhasing() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnApplyDCPhasingColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnApplyDCPhasing' in table 'qryReportAELetter1NonPostponemen"& _ 
                            "t' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnApplyDCPhasingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strHowToOptInNewEmp() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strHowToOptInNewEmpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strHowToOptInNewEmp' in table 'qryReportAELetter1NonPostponeme"& _ 
                            "nt' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strHowToOptInNewEmpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKDivision() As Integer
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngFKDivisionColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngFKDivisionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKDepartment() As Integer
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngFKDepartmentColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngFKDepartmentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKLocation() As Integer
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngFKLocationColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngFKLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strSurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSurname' in table 'qryReportAELetter1NonPostponement' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strSurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strForenames() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strForenamesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strForenames' in table 'qryReportAELetter1NonPostponement' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strForenamesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSalutation() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strSalutationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSalutation' in table 'qryReportAELetter1NonPostponement'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strSalutationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmJoinDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dtmJoinDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dtmJoinDate' in table 'qryReportAELetter1NonPostponement' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dtmJoinDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKLUPayFrequency() As Integer
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngFKLUPayFrequencyColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngFKLUPayFrequencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmWorkerPostponeDate() As Date
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.dtmWorkerPostponeDateColumn),Date)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.dtmWorkerPostponeDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngAECategory() As Integer
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngAECategoryColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngAECategoryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnEmailLettersToEmployees() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.blnEmailLettersToEmployeesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnEmailLettersToEmployees' in table 'qryReportAELetter1NonP"& _ 
                            "ostponement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.blnEmailLettersToEmployeesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmployeeEmailPassword() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailPasswordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strEmployeeEmailPassword' in table 'qryReportAELetter1NonPos"& _ 
                            "tponement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailPasswordColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmployeeEmailAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strEmployeeEmailAddress' in table 'qryReportAELetter1NonPostpo"& _ 
                            "nement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStaffNo() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strStaffNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strStaffNo' in table 'qryReportAELetter1NonPostponement' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strStaffNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompanyEmailAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompanyEmailAddress' in table 'qryReportAELetter1NonPostpo"& _ 
                            "nement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompanyEmailPassword() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailPasswordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompanyEmailPassword' in table 'qryReportAELetter1NonPos"& _ 
                            "tponement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailPasswordColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngPKEmployee() As Integer
            Get
                Return CType(Me(Me.tableqryReportAELetter1NonPostponement.lngPKEmployeeColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAELetter1NonPostponement.lngPKEmployeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strCompanyNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCompanyNameNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strCompanyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTitleNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strTitleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTitleNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strTitleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdtmTypeDateNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dtmTypeDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdtmTypeDateNull()
            Me(Me.tableqryReportAELetter1NonPostponement.dtmTypeDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPayFrequencyNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strPayFrequencyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPayFrequencyNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strPayFrequencyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblMPEENull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dblMPEEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblMPEENull()
            Me(Me.tableqryReportAELetter1NonPostponement.dblMPEEColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblMPERNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dblMPERColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblMPERNull()
            Me(Me.tableqryReportAELetter1NonPostponement.dblMPERColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblEmpAVCValueNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dblEmpAVCValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblEmpAVCValueNull()
            Me(Me.tableqryReportAELetter1NonPostponement.dblEmpAVCValueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblEEPerAVCValueNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dblEEPerAVCValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblEEPerAVCValueNull()
            Me(Me.tableqryReportAELetter1NonPostponement.dblEEPerAVCValueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblEePercentNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dblEePercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblEePercentNull()
            Me(Me.tableqryReportAELetter1NonPostponement.dblEePercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblErPercentNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dblErPercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblErPercentNull()
            Me(Me.tableqryReportAELetter1NonPostponement.dblErPercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngPKBeneficiaryNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.lngPKBeneficiaryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngPKBeneficiaryNull()
            Me(Me.tableqryReportAELetter1NonPostponement.lngPKBeneficiaryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBeneficiaryNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strBeneficiaryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBeneficiaryNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strBeneficiaryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrAddress1Null() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strAddress1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrAddress1Null()
            Me(Me.tableqryReportAELetter1NonPostponement.strAddress1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrAddress2Null() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strAddress2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrAddress2Null()
            Me(Me.tableqryReportAELetter1NonPostponement.strAddress2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrAddress3Null() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strAddress3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrAddress3Null()
            Me(Me.tableqryReportAELetter1NonPostponement.strAddress3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrAddress4Null() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strAddress4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrAddress4Null()
            Me(Me.tableqryReportAELetter1NonPostponement.strAddress4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPostcodeNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strPostcodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPostcodeNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strPostcodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPhoneNumberNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strPhoneNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPhoneNumberNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strPhoneNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrGeneralAESurnameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strGeneralAESurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrGeneralAESurnameNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strGeneralAESurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrGeneralAEForenameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strGeneralAEForenameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrGeneralAEForenameNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strGeneralAEForenameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSignatoryForenameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strSignatoryForenameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSignatoryForenameNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strSignatoryForenameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSignatorySurnameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strSignatorySurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSignatorySurnameNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strSignatorySurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrHowToOptOutNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strHowToOptOutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrHowToOptOutNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strHowToOptOutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsblnEmpRejoinOnceIn12monthsNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.blnEmpRejoinOnceIn12monthsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetblnEmpRejoinOnceIn12monthsNull()
            Me(Me.tableqryReportAELetter1NonPostponement.blnEmpRejoinOnceIn12monthsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsblnApplyDCPhasingNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.blnApplyDCPhasingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetblnApplyDCPhasingNull()
            Me(Me.tableqryReportAELetter1NonPostponement.blnApplyDCPhasingColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrHowToOptInNewEmpNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strHowToOptInNewEmpColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrHowToOptInNewEmpNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strHowToOptInNewEmpColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSurnameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strSurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSurnameNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strSurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrForenamesNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strForenamesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrForenamesNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strForenamesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSalutationNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strSalutationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSalutationNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strSalutationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdtmJoinDateNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.dtmJoinDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdtmJoinDateNull()
            Me(Me.tableqryReportAELetter1NonPostponement.dtmJoinDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsblnEmailLettersToEmployeesNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.blnEmailLettersToEmployeesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetblnEmailLettersToEmployeesNull()
            Me(Me.tableqryReportAELetter1NonPostponement.blnEmailLettersToEmployeesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrEmployeeEmailPasswordNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailPasswordColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrEmployeeEmailPasswordNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailPasswordColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrEmployeeEmailAddressNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailAddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrEmployeeEmailAddressNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strEmployeeEmailAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrStaffNoNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strStaffNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrStaffNoNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strStaffNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCompanyEmailAddressNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailAddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCompanyEmailAddressNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCompanyEmailPasswordNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailPasswordColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCompanyEmailPasswordNull()
            Me(Me.tableqryReportAELetter1NonPostponement.strCompanyEmailPasswordColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class qryReportAELetter1NonPostponementRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As qryReportAELetter1NonPostponementRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As qryReportAELetter1NonPostponementRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As qryReportAELetter1NonPostponementRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
