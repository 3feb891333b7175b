Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("qryReportAEGeneralNoticeA"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class qryReportAEGeneralNoticeA
    Inherits Global.System.Data.DataSet
    
    Private tableqryReportAEGeneralNoticeA As qryReportAEGeneralNoticeADataTable
    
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
            If (Not (ds.Tables("qryReportAEGeneralNoticeA")) Is Nothing) Then
                MyBase.Tables.Add(New qryReportAEGeneralNoticeADataTable(ds.Tables("qryReportAEGeneralNoticeA")))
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
    Public ReadOnly Property _qryReportAEGeneralNoticeA() As qryReportAEGeneralNoticeADataTable
        Get
            Return Me.tableqryReportAEGeneralNoticeA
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
        Dim cln As qryReportAEGeneralNoticeA = CType(MyBase.Clone,qryReportAEGeneralNoticeA)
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
            If (Not (ds.Tables("qryReportAEGeneralNoticeA")) Is Nothing) Then
                MyBase.Tables.Add(New qryReportAEGeneralNoticeADataTable(ds.Tables("qryReportAEGeneralNoticeA")))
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
        Me.tableqryReportAEGeneralNoticeA = CType(MyBase.Tables("qryReportAEGeneralNoticeA"),qryReportAEGeneralNoticeADataTable)
        If (initTable = true) Then
            If (Not (Me.tableqryReportAEGeneralNoticeA) Is Nothing) Then
                Me.tableqryReportAEGeneralNoticeA.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "qryReportAEGeneralNoticeA"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/qryReportAEGeneralNoticeA.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableqryReportAEGeneralNoticeA = New qryReportAEGeneralNoticeADataTable()
        MyBase.Tables.Add(Me.tableqryReportAEGeneralNoticeA)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerialize_qryReportAEGeneralNoticeA() As Boolean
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
        Dim ds As qryReportAEGeneralNoticeA = New qryReportAEGeneralNoticeA()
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
    Public Delegate Sub qryReportAEGeneralNoticeARowChangeEventHandler(ByVal sender As Object, ByVal e As qryReportAEGeneralNoticeARowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class qryReportAEGeneralNoticeADataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnstrTitle As Global.System.Data.DataColumn
        
        Private columndtmTypeDate As Global.System.Data.DataColumn
        
        Private columnstrPayFrequency As Global.System.Data.DataColumn
        
        Private columnstrHowToOptInNewEmp As Global.System.Data.DataColumn
        
        Private columnstrGeneralAETitle As Global.System.Data.DataColumn
        
        Private columnstrGeneralAESurname As Global.System.Data.DataColumn
        
        Private columnstrGeneralAEForename As Global.System.Data.DataColumn
        
        Private columnstrSignatoryTitle As Global.System.Data.DataColumn
        
        Private columnstrSignatorySurname As Global.System.Data.DataColumn
        
        Private columnstrSignatoryForename As Global.System.Data.DataColumn
        
        Private columnlngFKLUTitle As Global.System.Data.DataColumn
        
        Private columnstrSalutation As Global.System.Data.DataColumn
        
        Private columndtmWorkerPostponeDate As Global.System.Data.DataColumn
        
        Private columnstrForenames As Global.System.Data.DataColumn
        
        Private columnstrSurname As Global.System.Data.DataColumn
        
        Private columnblnAEPension As Global.System.Data.DataColumn
        
        Private columnlngPKEmployee As Global.System.Data.DataColumn
        
        Private columnlngFKDivision As Global.System.Data.DataColumn
        
        Private columnlngFKDepartment As Global.System.Data.DataColumn
        
        Private columnlngFKLocation As Global.System.Data.DataColumn
        
        Private columnlngPKCompany As Global.System.Data.DataColumn
        
        Private columnstrCompanyName As Global.System.Data.DataColumn
        
        Private columnlngFKLUPayFrequency As Global.System.Data.DataColumn
        
        Private columnblnEmailLettersToEmployees As Global.System.Data.DataColumn
        
        Private columnstrEmployeeEmailPassword As Global.System.Data.DataColumn
        
        Private columnstrEmployeeEmailAddress As Global.System.Data.DataColumn
        
        Private columnstrStaffNo As Global.System.Data.DataColumn
        
        Private columnstrCompanyEmailAddress As Global.System.Data.DataColumn
        
        Private columnstrCompanyEmailPassword As Global.System.Data.DataColumn
        
        Private columnblnNetPayArrangement As Global.System.Data.DataColumn
        
        Private columndtmContractualEnrolment As Global.System.Data.DataColumn
        
        Private columnlngAutoEnrolType As Global.System.Data.DataColumn
        
        Private columndtmEJPostponementDate As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "qryReportAEGeneralNoticeA"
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
        Public ReadOnly Property strTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTitle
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
        Public ReadOnly Property strHowToOptInNewEmpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrHowToOptInNewEmp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strGeneralAETitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrGeneralAETitle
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
        Public ReadOnly Property strSignatoryTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSignatoryTitle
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
        Public ReadOnly Property strSignatoryForenameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSignatoryForename
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngFKLUTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKLUTitle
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
        Public ReadOnly Property dtmWorkerPostponeDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmWorkerPostponeDate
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
        Public ReadOnly Property strSurnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSurname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property blnAEPensionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnAEPension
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
        Public ReadOnly Property lngFKLUPayFrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngFKLUPayFrequency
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
        Public ReadOnly Property blnNetPayArrangementColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnNetPayArrangement
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dtmContractualEnrolmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmContractualEnrolment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngAutoEnrolTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngAutoEnrolType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dtmEJPostponementDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtmEJPostponementDate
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As qryReportAEGeneralNoticeARow
            Get
                Return CType(Me.Rows(index),qryReportAEGeneralNoticeARow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAEGeneralNoticeARowChanging As qryReportAEGeneralNoticeARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAEGeneralNoticeARowChanged As qryReportAEGeneralNoticeARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAEGeneralNoticeARowDeleting As qryReportAEGeneralNoticeARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event qryReportAEGeneralNoticeARowDeleted As qryReportAEGeneralNoticeARowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddqryReportAEGeneralNoticeARow(ByVal row As qryReportAEGeneralNoticeARow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddqryReportAEGeneralNoticeARow( _
                    ByVal strTitle As String,  _
                    ByVal dtmTypeDate As Date,  _
                    ByVal strPayFrequency As String,  _
                    ByVal strHowToOptInNewEmp As String,  _
                    ByVal strGeneralAETitle As String,  _
                    ByVal strGeneralAESurname As String,  _
                    ByVal strGeneralAEForename As String,  _
                    ByVal strSignatoryTitle As String,  _
                    ByVal strSignatorySurname As String,  _
                    ByVal strSignatoryForename As String,  _
                    ByVal lngFKLUTitle As Integer,  _
                    ByVal strSalutation As String,  _
                    ByVal dtmWorkerPostponeDate As Date,  _
                    ByVal strForenames As String,  _
                    ByVal strSurname As String,  _
                    ByVal blnAEPension As Boolean,  _
                    ByVal lngFKDivision As Integer,  _
                    ByVal lngFKDepartment As Integer,  _
                    ByVal lngFKLocation As Integer,  _
                    ByVal strCompanyName As String,  _
                    ByVal lngFKLUPayFrequency As Integer,  _
                    ByVal blnEmailLettersToEmployees As Boolean,  _
                    ByVal strEmployeeEmailPassword As String,  _
                    ByVal strEmployeeEmailAddress As String,  _
                    ByVal strStaffNo As String,  _
                    ByVal strCompanyEmailAddress As String,  _
                    ByVal strCompanyEmailPassword As String,  _
                    ByVal blnNetPayArrangement As Boolean,  _
                    ByVal dtmContractualEnrolment As Date,  _
                    ByVal lngAutoEnrolType As Integer,  _
                    ByVal dtmEJPostponementDate As Date) As qryReportAEGeneralNoticeARow
            Dim rowqryReportAEGeneralNoticeARow As qryReportAEGeneralNoticeARow = CType(Me.NewRow,qryReportAEGeneralNoticeARow)
            Dim columnValuesArray() As Object = New Object() {strTitle, dtmTypeDate, strPayFrequency, strHowToOptInNewEmp, strGeneralAETitle, strGeneralAESurname, strGeneralAEForename, strSignatoryTitle, strSignatorySurname, strSignatoryForename, lngFKLUTitle, strSalutation, dtmWorkerPostponeDate, strForenames, strSurname, blnAEPension, Nothing, lngFKDivision, lngFKDepartment, lngFKLocation, Nothing, strCompanyName, lngFKLUPayFrequency, blnEmailLettersToEmployees, strEmployeeEmailPassword, strEmployeeEmailAddress, strStaffNo, strCompanyEmailAddress, strCompanyEmailPassword, blnNetPayArrangement, dtmContractualEnrolment, lngAutoEnrolType, dtmEJPostponementDate}
            rowqryReportAEGeneralNoticeARow.ItemArray = columnValuesArray
            Me.Rows.Add(rowqryReportAEGeneralNoticeARow)
            Return rowqryReportAEGeneralNoticeARow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As qryReportAEGeneralNoticeADataTable = CType(MyBase.Clone,qryReportAEGeneralNoticeADataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New qryReportAEGeneralNoticeADataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrTitle = MyBase.Columns("strTitle")
            Me.columndtmTypeDate = MyBase.Columns("dtmTypeDate")
            Me.columnstrPayFrequency = MyBase.Columns("strPayFrequency")
            Me.columnstrHowToOptInNewEmp = MyBase.Columns("strHowToOptInNewEmp")
            Me.columnstrGeneralAETitle = MyBase.Columns("strGeneralAETitle")
            Me.columnstrGeneralAESurname = MyBase.Columns("strGeneralAESurname")
            Me.columnstrGeneralAEForename = MyBase.Columns("strGeneralAEForename")
            Me.columnstrSignatoryTitle = MyBase.Columns("strSignatoryTitle")
            Me.columnstrSignatorySurname = MyBase.Columns("strSignatorySurname")
            Me.columnstrSignatoryForename = MyBase.Columns("strSignatoryForename")
            Me.columnlngFKLUTitle = MyBase.Columns("lngFKLUTitle")
            Me.columnstrSalutation = MyBase.Columns("strSalutation")
            Me.columndtmWorkerPostponeDate = MyBase.Columns("dtmWorkerPostponeDate")
            Me.columnstrForenames = MyBase.Columns("strForenames")
            Me.columnstrSurname = MyBase.Columns("strSurname")
            Me.columnblnAEPension = MyBase.Columns("blnAEPension")
            Me.columnlngPKEmployee = MyBase.Columns("lngPKEmployee")
            Me.columnlngFKDivision = MyBase.Columns("lngFKDivision")
            Me.columnlngFKDepartment = MyBase.Columns("lngFKDepartment")
            Me.columnlngFKLocation = MyBase.Columns("lngFKLocation")
            Me.columnlngPKCompany = MyBase.Columns("lngPKCompany")
            Me.columnstrCompanyName = MyBase.Columns("strCompanyName")
            Me.columnlngFKLUPayFrequency = MyBase.Columns("lngFKLUPayFrequency")
            Me.columnblnEmailLettersToEmployees = MyBase.Columns("blnEmailLettersToEmployees")
            Me.columnstrEmployeeEmailPassword = MyBase.Columns("strEmployeeEmailPassword")
            Me.columnstrEmployeeEmailAddress = MyBase.Columns("strEmployeeEmailAddress")
            Me.columnstrStaffNo = MyBase.Columns("strStaffNo")
            Me.columnstrCompanyEmailAddress = MyBase.Columns("strCompanyEmailAddress")
            Me.columnstrCompanyEmailPassword = MyBase.Columns("strCompanyEmailPassword")
            Me.columnblnNetPayArrangement = MyBase.Columns("blnNetPayArrangement")
            Me.columndtmContractualEnrolment = MyBase.Columns("dtmContractualEnrolment")
            Me.columnlngAutoEnrolType = MyBase.Columns("lngAutoEnrolType")
            Me.columndtmEJPostponementDate = MyBase.Columns("dtmEJPostponementDate")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrTitle = New Global.System.Data.DataColumn("strTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTitle)
            Me.columndtmTypeDate = New Global.System.Data.DataColumn("dtmTypeDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmTypeDate)
            Me.columnstrPayFrequency = New Global.System.Data.DataColumn("strPayFrequency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPayFrequency)
            Me.columnstrHowToOptInNewEmp = New Global.System.Data.DataColumn("strHowToOptInNewEmp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrHowToOptInNewEmp)
            Me.columnstrGeneralAETitle = New Global.System.Data.DataColumn("strGeneralAETitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrGeneralAETitle)
            Me.columnstrGeneralAESurname = New Global.System.Data.DataColumn("strGeneralAESurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrGeneralAESurname)
            Me.columnstrGeneralAEForename = New Global.System.Data.DataColumn("strGeneralAEForename", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrGeneralAEForename)
            Me.columnstrSignatoryTitle = New Global.System.Data.DataColumn("strSignatoryTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSignatoryTitle)
            Me.columnstrSignatorySurname = New Global.System.Data.DataColumn("strSignatorySurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSignatorySurname)
            Me.columnstrSignatoryForename = New Global.System.Data.DataColumn("strSignatoryForename", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSignatoryForename)
            Me.columnlngFKLUTitle = New Global.System.Data.DataColumn("lngFKLUTitle", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKLUTitle)
            Me.columnstrSalutation = New Global.System.Data.DataColumn("strSalutation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSalutation)
            Me.columndtmWorkerPostponeDate = New Global.System.Data.DataColumn("dtmWorkerPostponeDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmWorkerPostponeDate)
            Me.columnstrForenames = New Global.System.Data.DataColumn("strForenames", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrForenames)
            Me.columnstrSurname = New Global.System.Data.DataColumn("strSurname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSurname)
            Me.columnblnAEPension = New Global.System.Data.DataColumn("blnAEPension", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnAEPension)
            Me.columnlngPKEmployee = New Global.System.Data.DataColumn("lngPKEmployee", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngPKEmployee)
            Me.columnlngFKDivision = New Global.System.Data.DataColumn("lngFKDivision", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKDivision)
            Me.columnlngFKDepartment = New Global.System.Data.DataColumn("lngFKDepartment", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKDepartment)
            Me.columnlngFKLocation = New Global.System.Data.DataColumn("lngFKLocation", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKLocation)
            Me.columnlngPKCompany = New Global.System.Data.DataColumn("lngPKCompany", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngPKCompany)
            Me.columnstrCompanyName = New Global.System.Data.DataColumn("strCompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCompanyName)
            Me.columnlngFKLUPayFrequency = New Global.System.Data.DataColumn("lngFKLUPayFrequency", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFKLUPayFrequency)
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
            Me.columnblnNetPayArrangement = New Global.System.Data.DataColumn("blnNetPayArrangement", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnNetPayArrangement)
            Me.columndtmContractualEnrolment = New Global.System.Data.DataColumn("dtmContractualEnrolment", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmContractualEnrolment)
            Me.columnlngAutoEnrolType = New Global.System.Data.DataColumn("lngAutoEnrolType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngAutoEnrolType)
            Me.columndtmEJPostponementDate = New Global.System.Data.DataColumn("dtmEJPostponementDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtmEJPostponementDate)
            Me.columnstrTitle.MaxLength = 50
            Me.columndtmTypeDate.ReadOnly = true
            Me.columnstrPayFrequency.MaxLength = 12
            Me.columnstrHowToOptInNewEmp.MaxLength = 600
            Me.columnstrGeneralAETitle.MaxLength = 50
            Me.columnstrGeneralAESurname.MaxLength = 50
            Me.columnstrGeneralAEForename.MaxLength = 50
            Me.columnstrSignatoryTitle.MaxLength = 50
            Me.columnstrSignatorySurname.MaxLength = 50
            Me.columnstrSignatoryForename.MaxLength = 50
            Me.columnlngFKLUTitle.AllowDBNull = false
            Me.columnstrSalutation.MaxLength = 60
            Me.columndtmWorkerPostponeDate.AllowDBNull = false
            Me.columnstrForenames.MaxLength = 50
            Me.columnstrSurname.MaxLength = 50
            Me.columnlngPKEmployee.AutoIncrement = true
            Me.columnlngPKEmployee.AllowDBNull = false
            Me.columnlngPKEmployee.ReadOnly = true
            Me.columnlngFKDivision.AllowDBNull = false
            Me.columnlngFKDepartment.AllowDBNull = false
            Me.columnlngFKLocation.AllowDBNull = false
            Me.columnlngPKCompany.AutoIncrement = true
            Me.columnlngPKCompany.AllowDBNull = false
            Me.columnlngPKCompany.ReadOnly = true
            Me.columnstrCompanyName.MaxLength = 50
            Me.columnlngFKLUPayFrequency.AllowDBNull = false
            Me.columnstrEmployeeEmailPassword.MaxLength = 40
            Me.columnstrEmployeeEmailAddress.MaxLength = 255
            Me.columnstrStaffNo.MaxLength = 20
            Me.columnstrCompanyEmailAddress.MaxLength = 255
            Me.columnstrCompanyEmailPassword.MaxLength = 40
            Me.columnblnNetPayArrangement.AllowDBNull = false
            Me.columndtmContractualEnrolment.AllowDBNull = false
            Me.columnlngAutoEnrolType.ReadOnly = true
            Me.columndtmEJPostponementDate.AllowDBNull = false
            Me.ExtendedProperties.Add("Generator_TablePropName", "_qryReportAEGeneralNoticeA")
            Me.ExtendedProperties.Add("Generator_UserTableName", "qryReportAEGeneralNoticeA")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewqryReportAEGeneralNoticeARow() As qryReportAEGeneralNoticeARow
            Return CType(Me.NewRow,qryReportAEGeneralNoticeARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New qryReportAEGeneralNoticeARow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(qryReportAEGeneralNoticeARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent qryReportAEGeneralNoticeARowChanged(Me, New qryReportAEGeneralNoticeARowChangeEvent(CType(e.Row,qryReportAEGeneralNoticeARow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent qryReportAEGeneralNoticeARowChanging(Me, New qryReportAEGeneralNoticeARowChangeEvent(CType(e.Row,qryReportAEGeneralNoticeARow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent qryReportAEGeneralNoticeARowDeleted(Me, New qryReportAEGeneralNoticeARowChangeEvent(CType(e.Row,qryReportAEGeneralNoticeARow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent qryReportAEGeneralNoticeARowDeleting(Me, New qryReportAEGeneralNoticeARowChangeEvent(CType(e.Row,qryReportAEGeneralNoticeARow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveqryReportAEGeneralNoticeARow(ByVal row As qryReportAEGeneralNoticeARow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As qryReportAEGeneralNoticeA = New qryReportAEGeneralNoticeA()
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
            attribute2.FixedValue = "qryReportAEGeneralNoticeADataTable"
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
    Public Class qryReportAEGeneralNoticeARow
        Inherits Global.System.Data.DataRow
        
        Private tableqryReportAEGeneralNoticeA As qryReportAEGeneralNoticeADataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableqryReportAEGeneralNoticeA = CType(Me.Table,qryReportAEGeneralNoticeADataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTitle() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strTitleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTitle' in table 'qryReportAEGeneralNoticeA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strTitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmTypeDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.dtmTypeDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dtmTypeDate' in table 'qryReportAEGeneralNoticeA' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.dtmTypeDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPayFrequency() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strPayFrequencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPayFrequency' in table 'qryReportAEGeneralNoticeA' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strPayFrequencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strHowToOptInNewEmp() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strHowToOptInNewEmpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strHowToOptInNewEmp' in table 'qryReportAEGeneralNoticeA' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strHowToOptInNewEmpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strGeneralAETitle() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAETitleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strGeneralAETitle' in table 'qryReportAEGeneralNoticeA' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAETitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strGeneralAESurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAESurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strGeneralAESurname' in table 'qryReportAEGeneralNoticeA'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAESurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strGeneralAEForename() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAEForenameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strGeneralAEForename' in table 'qryReportAEGeneralNoticeA"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAEForenameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSignatoryTitle() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strSignatoryTitleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSignatoryTitle' in table 'qryReportAEGeneralNoticeA' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strSignatoryTitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSignatorySurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strSignatorySurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSignatorySurname' in table 'qryReportAEGeneralNoticeA' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strSignatorySurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSignatoryForename() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strSignatoryForenameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSignatoryForename' in table 'qryReportAEGeneralNoticeA'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strSignatoryForenameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKLUTitle() As Integer
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngFKLUTitleColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngFKLUTitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSalutation() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strSalutationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSalutation' in table 'qryReportAEGeneralNoticeA' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strSalutationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmWorkerPostponeDate() As Date
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.dtmWorkerPostponeDateColumn),Date)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.dtmWorkerPostponeDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strForenames() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strForenamesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strForenames' in table 'qryReportAEGeneralNoticeA' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strForenamesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSurname() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strSurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSurname' in table 'qryReportAEGeneralNoticeA' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strSurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnAEPension() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.blnAEPensionColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnAEPension' in table 'qryReportAEGeneralNoticeA' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.blnAEPensionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngPKEmployee() As Integer
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngPKEmployeeColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngPKEmployeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKDivision() As Integer
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngFKDivisionColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngFKDivisionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKDepartment() As Integer
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngFKDepartmentColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngFKDepartmentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKLocation() As Integer
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngFKLocationColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngFKLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngPKCompany() As Integer
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngPKCompanyColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngPKCompanyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompanyName() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strCompanyNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompanyName' in table 'qryReportAEGeneralNoticeA' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strCompanyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngFKLUPayFrequency() As Integer
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngFKLUPayFrequencyColumn),Integer)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngFKLUPayFrequencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnEmailLettersToEmployees() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.blnEmailLettersToEmployeesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnEmailLettersToEmployees' in table 'qryReportAEGeneralNo"& _ 
                            "ticeA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.blnEmailLettersToEmployeesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmployeeEmailPassword() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailPasswordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strEmployeeEmailPassword' in table 'qryReportAEGeneralNotic"& _ 
                            "eA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailPasswordColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmployeeEmailAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strEmployeeEmailAddress' in table 'qryReportAEGeneralNotice"& _ 
                            "A' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStaffNo() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strStaffNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strStaffNo' in table 'qryReportAEGeneralNoticeA' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strStaffNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompanyEmailAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompanyEmailAddress' in table 'qryReportAEGeneralNoticeA"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompanyEmailPassword() As String
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailPasswordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompanyEmailPassword' in table 'qryReportAEGeneralNoticeA"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailPasswordColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnNetPayArrangement() As Boolean
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.blnNetPayArrangementColumn),Boolean)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.blnNetPayArrangementColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmContractualEnrolment() As Date
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.dtmContractualEnrolmentColumn),Date)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.dtmContractualEnrolmentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngAutoEnrolType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableqryReportAEGeneralNoticeA.lngAutoEnrolTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngAutoEnrolType' in table 'qryReportAEGeneralNoticeA' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.lngAutoEnrolTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtmEJPostponementDate() As Date
            Get
                Return CType(Me(Me.tableqryReportAEGeneralNoticeA.dtmEJPostponementDateColumn),Date)
            End Get
            Set
                Me(Me.tableqryReportAEGeneralNoticeA.dtmEJPostponementDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTitleNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strTitleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTitleNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strTitleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdtmTypeDateNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.dtmTypeDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdtmTypeDateNull()
            Me(Me.tableqryReportAEGeneralNoticeA.dtmTypeDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPayFrequencyNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strPayFrequencyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPayFrequencyNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strPayFrequencyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrHowToOptInNewEmpNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strHowToOptInNewEmpColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrHowToOptInNewEmpNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strHowToOptInNewEmpColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrGeneralAETitleNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strGeneralAETitleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrGeneralAETitleNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAETitleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrGeneralAESurnameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strGeneralAESurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrGeneralAESurnameNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAESurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrGeneralAEForenameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strGeneralAEForenameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrGeneralAEForenameNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strGeneralAEForenameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSignatoryTitleNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strSignatoryTitleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSignatoryTitleNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strSignatoryTitleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSignatorySurnameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strSignatorySurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSignatorySurnameNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strSignatorySurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSignatoryForenameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strSignatoryForenameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSignatoryForenameNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strSignatoryForenameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSalutationNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strSalutationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSalutationNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strSalutationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrForenamesNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strForenamesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrForenamesNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strForenamesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSurnameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strSurnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSurnameNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strSurnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsblnAEPensionNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.blnAEPensionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetblnAEPensionNull()
            Me(Me.tableqryReportAEGeneralNoticeA.blnAEPensionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strCompanyNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCompanyNameNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strCompanyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsblnEmailLettersToEmployeesNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.blnEmailLettersToEmployeesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetblnEmailLettersToEmployeesNull()
            Me(Me.tableqryReportAEGeneralNoticeA.blnEmailLettersToEmployeesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrEmployeeEmailPasswordNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailPasswordColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrEmployeeEmailPasswordNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailPasswordColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrEmployeeEmailAddressNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailAddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrEmployeeEmailAddressNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strEmployeeEmailAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrStaffNoNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strStaffNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrStaffNoNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strStaffNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCompanyEmailAddressNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailAddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCompanyEmailAddressNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCompanyEmailPasswordNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailPasswordColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCompanyEmailPasswordNull()
            Me(Me.tableqryReportAEGeneralNoticeA.strCompanyEmailPasswordColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngAutoEnrolTypeNull() As Boolean
            Return Me.IsNull(Me.tableqryReportAEGeneralNoticeA.lngAutoEnrolTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngAutoEnrolTypeNull()
            Me(Me.tableqryReportAEGeneralNoticeA.lngAutoEnrolTypeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class qryReportAEGeneralNoticeARowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As qryReportAEGeneralNoticeARow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As qryReportAEGeneralNoticeARow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As qryReportAEGeneralNoticeARow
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
