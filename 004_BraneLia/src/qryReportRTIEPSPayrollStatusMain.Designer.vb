'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("qryReportRTIEPSPayrollStatusMain"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class qryReportRTIEPSPayrollStatusMain
    Inherits Global.System.Data.DataSet
    
    Private tableqryReportRTIEPSPayrollStatusMain As qryReportRTIEPSPayrollStatusMainDataTable
    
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("qryReportRTIEPSPayrollStatusMain")) Is Nothing) Then
                MyBase.Tables.Add(New qryReportRTIEPSPayrollStatusMainDataTable(ds.Tables("qryReportRTIEPSPayrollStatusMain")))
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
    Public ReadOnly Property _qryReportRTIEPSPayrollStatusMain() As qryReportRTIEPSPayrollStatusMainDataTable
        Get
            Return Me.tableqryReportRTIEPSPayrollStatusMain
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
        Dim cln As qryReportRTIEPSPayrollStatusMain = CType(MyBase.Clone,qryReportRTIEPSPayrollStatusMain)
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("qryReportRTIEPSPayrollStatusMain")) Is Nothing) Then
                MyBase.Tables.Add(New qryReportRTIEPSPayrollStatusMainDataTable(ds.Tables("qryReportRTIEPSPayrollStatusMain")))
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
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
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
        Me.tableqryReportRTIEPSPayrollStatusMain = CType(MyBase.Tables("qryReportRTIEPSPayrollStatusMain"),qryReportRTIEPSPayrollStatusMainDataTable)
        If (initTable = true) Then
            If (Not (Me.tableqryReportRTIEPSPayrollStatusMain) Is Nothing) Then
                Me.tableqryReportRTIEPSPayrollStatusMain.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "qryReportRTIEPSPayrollStatusMain"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/qryReportRTIEPSPayrollStatusMain.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableqryReportRTIEPSPayrollStatusMain = New qryReportRTIEPSPayrollStatusMainDataTable()
        MyBase.Tables.Add(Me.tableqryReportRTIEPSPayrollStatusMain)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerialize_qryReportRTIEPSPayrollStatusMain() As Boolean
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
        Dim ds As qryReportRTIEPSPayrollStatusMain = New qryReportRTIEPSPayrollStatusMain()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub qryReportRTIEPSPayrollStatusMainRowChangeEventHandler(ByVal sender As Object, ByVal e As qryReportRTIEPSPayrollStatusMainRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class qryReportRTIEPSPayrollStatusMainDataTable
        Inherits Global.System.Data.TypedTableBase(Of qryReportRTIEPSPayrollStatusMainRow)
        
        Private columnlngPKReportEPSPayrollStatus As Global.System.Data.DataColumn
        
        Private columnlngFKCompany As Global.System.Data.DataColumn
        
        Private columnlngFKUser As Global.System.Data.DataColumn
        
        Private columnstrCompanyName As Global.System.Data.DataColumn
        
        Private columnstrClientNumber As Global.System.Data.DataColumn
        
        Private columnstrSection As Global.System.Data.DataColumn
        
        Private columnstrEPSStatus As Global.System.Data.DataColumn
        
        Private columnlngMonth As Global.System.Data.DataColumn
        
        Private columndblSSPRecoveryYTD As Global.System.Data.DataColumn
        
        Private columndblSMPRecoveryYTD As Global.System.Data.DataColumn
        
        Private columndblSMPCompYTD As Global.System.Data.DataColumn
        
        Private columndblOSPPRecoveryYTD As Global.System.Data.DataColumn
        
        Private columndblOSPPCompYTD As Global.System.Data.DataColumn
        
        Private columndblASPPRecoveryYTD As Global.System.Data.DataColumn
        
        Private columndblASPPCompYTD As Global.System.Data.DataColumn
        
        Private columndblSAPRecoveryYTD As Global.System.Data.DataColumn
        
        Private columndblSAPCompYTD As Global.System.Data.DataColumn
        
        Private columndblCISDeductionsYTD As Global.System.Data.DataColumn
        
        Private columndblNICHolidayYTD As Global.System.Data.DataColumn
        
        Private columnstrRTIStatus As Global.System.Data.DataColumn
        
        Private columnstrRTISubmissionType As Global.System.Data.DataColumn
        
        Private columndtmEPSInactivityDate As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "qryReportRTIEPSPayrollStatusMain"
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
        Public ReadOnly Property lngPKReportEPSPayrollStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngPKReportEPSPayrollStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngFKCompanyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKCompany
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngFKUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKUser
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
        Public ReadOnly Property strClientNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrClientNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strEPSStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEPSStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngMonthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngMonth
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblSSPRecoveryYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblSSPRecoveryYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblSMPRecoveryYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblSMPRecoveryYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblSMPCompYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblSMPCompYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblOSPPRecoveryYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblOSPPRecoveryYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblOSPPCompYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblOSPPCompYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblASPPRecoveryYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblASPPRecoveryYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblASPPCompYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblASPPCompYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblSAPRecoveryYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblSAPRecoveryYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblSAPCompYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblSAPCompYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblCISDeductionsYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblCISDeductionsYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dblNICHolidayYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndblNICHolidayYTD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strRTIStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrRTIStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strRTISubmissionTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrRTISubmissionType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dtmEPSInactivityDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmEPSInactivityDate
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As qryReportRTIEPSPayrollStatusMainRow
            Get
                Return CType(Me.Rows(index),qryReportRTIEPSPayrollStatusMainRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportRTIEPSPayrollStatusMainRowChanging As qryReportRTIEPSPayrollStatusMainRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportRTIEPSPayrollStatusMainRowChanged As qryReportRTIEPSPayrollStatusMainRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportRTIEPSPayrollStatusMainRowDeleting As qryReportRTIEPSPayrollStatusMainRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportRTIEPSPayrollStatusMainRowDeleted As qryReportRTIEPSPayrollStatusMainRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddqryReportRTIEPSPayrollStatusMainRow(ByVal row As qryReportRTIEPSPayrollStatusMainRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddqryReportRTIEPSPayrollStatusMainRow( _
                    ByVal lngFKCompany As Integer,  _
                    ByVal lngFKUser As Integer,  _
                    ByVal strCompanyName As String,  _
                    ByVal strClientNumber As String,  _
                    ByVal strSection As String,  _
                    ByVal strEPSStatus As String,  _
                    ByVal lngMonth As Integer,  _
                    ByVal dblSSPRecoveryYTD As Double,  _
                    ByVal dblSMPRecoveryYTD As Double,  _
                    ByVal dblSMPCompYTD As Double,  _
                    ByVal dblOSPPRecoveryYTD As Double,  _
                    ByVal dblOSPPCompYTD As Double,  _
                    ByVal dblASPPRecoveryYTD As Double,  _
                    ByVal dblASPPCompYTD As Double,  _
                    ByVal dblSAPRecoveryYTD As Double,  _
                    ByVal dblSAPCompYTD As Double,  _
                    ByVal dblCISDeductionsYTD As Double,  _
                    ByVal dblNICHolidayYTD As Double,  _
                    ByVal strRTIStatus As String,  _
                    ByVal strRTISubmissionType As String,  _
                    ByVal dtmEPSInactivityDate As Date) As qryReportRTIEPSPayrollStatusMainRow
            Dim rowqryReportRTIEPSPayrollStatusMainRow As qryReportRTIEPSPayrollStatusMainRow = CType(Me.NewRow,qryReportRTIEPSPayrollStatusMainRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, lngFKCompany, lngFKUser, strCompanyName, strClientNumber, strSection, strEPSStatus, lngMonth, dblSSPRecoveryYTD, dblSMPRecoveryYTD, dblSMPCompYTD, dblOSPPRecoveryYTD, dblOSPPCompYTD, dblASPPRecoveryYTD, dblASPPCompYTD, dblSAPRecoveryYTD, dblSAPCompYTD, dblCISDeductionsYTD, dblNICHolidayYTD, strRTIStatus, strRTISubmissionType, dtmEPSInactivityDate}
            rowqryReportRTIEPSPayrollStatusMainRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowqryReportRTIEPSPayrollStatusMainRow)
            Return rowqryReportRTIEPSPayrollStatusMainRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As qryReportRTIEPSPayrollStatusMainDataTable = CType(MyBase.Clone,qryReportRTIEPSPayrollStatusMainDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New qryReportRTIEPSPayrollStatusMainDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnlngPKReportEPSPayrollStatus = MyBase.Columns("lngPKReportEPSPayrollStatus")
            Me.columnlngFKCompany = MyBase.Columns("lngFKCompany")
            Me.columnlngFKUser = MyBase.Columns("lngFKUser")
            Me.columnstrCompanyName = MyBase.Columns("strCompanyName")
            Me.columnstrClientNumber = MyBase.Columns("strClientNumber")
            Me.columnstrSection = MyBase.Columns("strSection")
            Me.columnstrEPSStatus = MyBase.Columns("strEPSStatus")
            Me.columnlngMonth = MyBase.Columns("lngMonth")
            Me.columndblSSPRecoveryYTD = MyBase.Columns("dblSSPRecoveryYTD")
            Me.columndblSMPRecoveryYTD = MyBase.Columns("dblSMPRecoveryYTD")
            Me.columndblSMPCompYTD = MyBase.Columns("dblSMPCompYTD")
            Me.columndblOSPPRecoveryYTD = MyBase.Columns("dblOSPPRecoveryYTD")
            Me.columndblOSPPCompYTD = MyBase.Columns("dblOSPPCompYTD")
            Me.columndblASPPRecoveryYTD = MyBase.Columns("dblASPPRecoveryYTD")
            Me.columndblASPPCompYTD = MyBase.Columns("dblASPPCompYTD")
            Me.columndblSAPRecoveryYTD = MyBase.Columns("dblSAPRecoveryYTD")
            Me.columndblSAPCompYTD = MyBase.Columns("dblSAPCompYTD")
            Me.columndblCISDeductionsYTD = MyBase.Columns("dblCISDeductionsYTD")
            Me.columndblNICHolidayYTD = MyBase.Columns("dblNICHolidayYTD")
            Me.columnstrRTIStatus = MyBase.Columns("strRTIStatus")
            Me.columnstrRTISubmissionType = MyBase.Columns("strRTISubmissionType")
            Me.columndtmEPSInactivityDate = MyBase.Columns("dtmEPSInactivityDate")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnlngPKReportEPSPayrollStatus = New Global.System.Data.DataColumn("lngPKReportEPSPayrollStatus", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngPKReportEPSPayrollStatus)
            Me.columnlngFKCompany = New Global.System.Data.DataColumn("lngFKCompany", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKCompany)
            Me.columnlngFKUser = New Global.System.Data.DataColumn("lngFKUser", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKUser)
            Me.columnstrCompanyName = New Global.System.Data.DataColumn("strCompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCompanyName)
            Me.columnstrClientNumber = New Global.System.Data.DataColumn("strClientNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrClientNumber)
            Me.columnstrSection = New Global.System.Data.DataColumn("strSection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSection)
            Me.columnstrEPSStatus = New Global.System.Data.DataColumn("strEPSStatus", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrEPSStatus)
            Me.columnlngMonth = New Global.System.Data.DataColumn("lngMonth", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngMonth)
            Me.columndblSSPRecoveryYTD = New Global.System.Data.DataColumn("dblSSPRecoveryYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblSSPRecoveryYTD)
            Me.columndblSMPRecoveryYTD = New Global.System.Data.DataColumn("dblSMPRecoveryYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblSMPRecoveryYTD)
            Me.columndblSMPCompYTD = New Global.System.Data.DataColumn("dblSMPCompYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblSMPCompYTD)
            Me.columndblOSPPRecoveryYTD = New Global.System.Data.DataColumn("dblOSPPRecoveryYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblOSPPRecoveryYTD)
            Me.columndblOSPPCompYTD = New Global.System.Data.DataColumn("dblOSPPCompYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblOSPPCompYTD)
            Me.columndblASPPRecoveryYTD = New Global.System.Data.DataColumn("dblASPPRecoveryYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblASPPRecoveryYTD)
            Me.columndblASPPCompYTD = New Global.System.Data.DataColumn("dblASPPCompYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblASPPCompYTD)
            Me.columndblSAPRecoveryYTD = New Global.System.Data.DataColumn("dblSAPRecoveryYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblSAPRecoveryYTD)
            Me.columndblSAPCompYTD = New Global.System.Data.DataColumn("dblSAPCompYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblSAPCompYTD)
            Me.columndblCISDeductionsYTD = New Global.System.Data.DataColumn("dblCISDeductionsYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblCISDeductionsYTD)
            Me.columndblNICHolidayYTD = New Global.System.Data.DataColumn("dblNICHolidayYTD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndblNICHolidayYTD)
            Me.columnstrRTIStatus = New Global.System.Data.DataColumn("strRTIStatus", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrRTIStatus)
            Me.columnstrRTISubmissionType = New Global.System.Data.DataColumn("strRTISubmissionType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrRTISubmissionType)
            Me.columndtmEPSInactivityDate = New Global.System.Data.DataColumn("dtmEPSInactivityDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmEPSInactivityDate)
            Me.columnlngPKReportEPSPayrollStatus.AutoIncrement = true
            Me.columnlngPKReportEPSPayrollStatus.AllowDBNull = false
            Me.columnlngPKReportEPSPayrollStatus.ReadOnly = true
            Me.columnlngFKCompany.AllowDBNull = false
            Me.columnlngFKUser.AllowDBNull = false
            Me.columnstrCompanyName.AllowDBNull = false
            Me.columnstrCompanyName.MaxLength = 50
            Me.columnstrClientNumber.AllowDBNull = false
            Me.columnstrClientNumber.MaxLength = 12
            Me.columnstrSection.AllowDBNull = false
            Me.columnstrSection.MaxLength = 35
            Me.columnstrEPSStatus.AllowDBNull = false
            Me.columnstrEPSStatus.MaxLength = 50
            Me.columnlngMonth.AllowDBNull = false
            Me.columnstrRTIStatus.AllowDBNull = false
            Me.columnstrRTIStatus.MaxLength = 1
            Me.columnstrRTISubmissionType.AllowDBNull = false
            Me.columnstrRTISubmissionType.MaxLength = 3
            Me.columndtmEPSInactivityDate.AllowDBNull = false
            Me.ExtendedProperties.Add("Generator_TablePropName", "_qryReportRTIEPSPayrollStatusMain")
            Me.ExtendedProperties.Add("Generator_UserTableName", "qryReportRTIEPSPayrollStatusMain")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewqryReportRTIEPSPayrollStatusMainRow() As qryReportRTIEPSPayrollStatusMainRow
            Return CType(Me.NewRow,qryReportRTIEPSPayrollStatusMainRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New qryReportRTIEPSPayrollStatusMainRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(qryReportRTIEPSPayrollStatusMainRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent qryReportRTIEPSPayrollStatusMainRowChanged(Me, New qryReportRTIEPSPayrollStatusMainRowChangeEvent(CType(e.Row,qryReportRTIEPSPayrollStatusMainRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent qryReportRTIEPSPayrollStatusMainRowChanging(Me, New qryReportRTIEPSPayrollStatusMainRowChangeEvent(CType(e.Row,qryReportRTIEPSPayrollStatusMainRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent qryReportRTIEPSPayrollStatusMainRowDeleted(Me, New qryReportRTIEPSPayrollStatusMainRowChangeEvent(CType(e.Row,qryReportRTIEPSPayrollStatusMainRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent qryReportRTIEPSPayrollStatusMainRowDeleting(Me, New qryReportRTIEPSPayrollStatusMainRowChangeEvent(CType(e.Row,qryReportRTIEPSPayrollStatusMainRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveqryReportRTIEPSPayrollStatusMainRow(ByVal row As qryReportRTIEPSPayrollStatusMainRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As qryReportRTIEPSPayrollStatusMain = New qryReportRTIEPSPayrollStatusMain()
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
            attribute2.FixedValue = "qryReportRTIEPSPayrollStatusMainDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class qryReportRTIEPSPayrollStatusMainRow
        Inherits Global.System.Data.DataRow
        
        Private tableqryReportRTIEPSPayrollStatusMain As qryReportRTIEPSPayrollStatusMainDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableqryReportRTIEPSPayrollStatusMain = CType(Me.Table,qryReportRTIEPSPayrollStatusMainDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngPKReportEPSPayrollStatus() As Integer
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngPKReportEPSPayrollStatusColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngPKReportEPSPayrollStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKCompany() As Integer
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngFKCompanyColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngFKCompanyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKUser() As Integer
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngFKUserColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngFKUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompanyName() As String
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.strCompanyNameColumn),String)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.strCompanyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strClientNumber() As String
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.strClientNumberColumn),String)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.strClientNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSection() As String
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.strSectionColumn),String)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.strSectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEPSStatus() As String
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.strEPSStatusColumn),String)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.strEPSStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngMonth() As Integer
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngMonthColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.lngMonthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblSSPRecoveryYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSSPRecoveryYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblSSPRecoveryYTD' in table 'qryReportRTIEPSPayrollStatusMain' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSSPRecoveryYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblSMPRecoveryYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPRecoveryYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblSMPRecoveryYTD' in table 'qryReportRTIEPSPayrollStatusMain' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPRecoveryYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblSMPCompYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPCompYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblSMPCompYTD' in table 'qryReportRTIEPSPayrollStatusMain' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPCompYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblOSPPRecoveryYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPRecoveryYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblOSPPRecoveryYTD' in table 'qryReportRTIEPSPayrollStatusMai"& _ 
                            "n' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPRecoveryYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblOSPPCompYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPCompYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblOSPPCompYTD' in table 'qryReportRTIEPSPayrollStatusMain' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPCompYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblASPPRecoveryYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPRecoveryYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblASPPRecoveryYTD' in table 'qryReportRTIEPSPayrollStatusMai"& _ 
                            "n' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPRecoveryYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblASPPCompYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPCompYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblASPPCompYTD' in table 'qryReportRTIEPSPayrollStatusMain' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPCompYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblSAPRecoveryYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPRecoveryYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblSAPRecoveryYTD' in table 'qryReportRTIEPSPayrollStatusMain' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPRecoveryYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblSAPCompYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPCompYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblSAPCompYTD' in table 'qryReportRTIEPSPayrollStatusMain' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPCompYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblCISDeductionsYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblCISDeductionsYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblCISDeductionsYTD' in table 'qryReportRTIEPSPayrollStatusMai"& _ 
                            "n' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblCISDeductionsYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dblNICHolidayYTD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblNICHolidayYTDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dblNICHolidayYTD' in table 'qryReportRTIEPSPayrollStatusMain'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblNICHolidayYTDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strRTIStatus() As String
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.strRTIStatusColumn),String)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.strRTIStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strRTISubmissionType() As String
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.strRTISubmissionTypeColumn),String)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.strRTISubmissionTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmEPSInactivityDate() As Date
            Get
                Return CType(Me(Me.tableqryReportRTIEPSPayrollStatusMain.dtmEPSInactivityDateColumn),Date)
            End Get
            Set
                Me(Me.tableqryReportRTIEPSPayrollStatusMain.dtmEPSInactivityDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblSSPRecoveryYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblSSPRecoveryYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblSSPRecoveryYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSSPRecoveryYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblSMPRecoveryYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPRecoveryYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblSMPRecoveryYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPRecoveryYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblSMPCompYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPCompYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblSMPCompYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSMPCompYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblOSPPRecoveryYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPRecoveryYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblOSPPRecoveryYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPRecoveryYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblOSPPCompYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPCompYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblOSPPCompYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblOSPPCompYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblASPPRecoveryYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPRecoveryYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblASPPRecoveryYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPRecoveryYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblASPPCompYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPCompYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblASPPCompYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblASPPCompYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblSAPRecoveryYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPRecoveryYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblSAPRecoveryYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPRecoveryYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblSAPCompYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPCompYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblSAPCompYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblSAPCompYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblCISDeductionsYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblCISDeductionsYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblCISDeductionsYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblCISDeductionsYTDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdblNICHolidayYTDNull() As Boolean
            Return Me.IsNull(Me.tableqryReportRTIEPSPayrollStatusMain.dblNICHolidayYTDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdblNICHolidayYTDNull()
            Me(Me.tableqryReportRTIEPSPayrollStatusMain.dblNICHolidayYTDColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class qryReportRTIEPSPayrollStatusMainRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As qryReportRTIEPSPayrollStatusMainRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As qryReportRTIEPSPayrollStatusMainRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As qryReportRTIEPSPayrollStatusMainRow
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
