''' -----------------------------------------------------------------------------
''' Project	 : CYRITO
''' Class	 : clsPensionExportField
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Model/representation class for the TPensionExportField SQL table
''' </summary>
''' -----------------------------------------------------------------------------
Public Class clsPensionExportField
    ''' <summary>
    ''' Holds the class name as text, following the same pattern as the other model classes.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsPensionExportField"

    ''' -----------------------------------------------------
    ''' <summary>
    ''' PK. Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngPKPensionExportField As Long
    ''' <summary>
    ''' Plain pass-through like every property in this class: no validation, and a key never set
    ''' reads as 0.
    ''' </summary>
    Public Property PKPensionExportField() As Long
        Get
            PKPensionExportField = mlngPKPensionExportField
        End Get
        Set(ByVal Value As Long)

            mlngPKPensionExportField = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrFieldDescription As String
    ''' <summary>
    ''' FieldDescription and FieldLongDescription are separate strings with no length limit and no
    ''' link between them; setting one leaves the other as it was, Nothing if never set.
    ''' </summary>
    Public Property FieldDescription() As String
        Get
            FieldDescription = mstrFieldDescription
        End Get
        Set(ByVal Value As String)

            mstrFieldDescription = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrFieldName As String
    ''' <summary>
    ''' Stored verbatim, with no trimming or case change, so any comparison with it is affected by
    ''' stray spaces or case differences in the value.
    ''' </summary>
    Public Property FieldName() As String
        Get
            FieldName = mstrFieldName
        End Get
        Set(ByVal Value As String)

            mstrFieldName = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrTable As String
    ''' <summary>
    ''' Holds text only; setting it opens no connection and checks no table name.
    ''' </summary>
    Public Property Table() As String
        Get
            Table = mstrTable
        End Get
        Set(ByVal Value As String)

            mstrTable = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFieldOrder As Long
    ''' <summary>
    ''' Nothing in this class sorts by FieldOrder or keeps it unique, so duplicates are accepted.
    ''' </summary>
    Public Property FieldOrder() As Long
        Get
            FieldOrder = mlngFieldOrder
        End Get
        Set(ByVal Value As Long)

            mlngFieldOrder = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngSection As Long
    ''' <summary>
    ''' Section, Category and Group are plain Long numbers with no range check; each starts at 0
    ''' until set.
    ''' </summary>
    Public Property Section() As Long
        Get
            Section = mlngSection
        End Get
        Set(ByVal Value As Long)

            mlngSection = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngCategory As Long
    Public Property Category() As Long
        Get
            Category = mlngCategory
        End Get
        Set(ByVal Value As Long)

            mlngCategory = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngGroup As Long
    ''' <summary>
    ''' The square brackets escape the identifier Group in its declaration; callers still refer to
    ''' the property as Group.
    ''' </summary>
    Public Property [Group]() As Long
        Get
            [Group] = mlngGroup
        End Get
        Set(ByVal Value As Long)

            mlngGroup = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrFormat As String
    ''' <summary>
    ''' Inside this class an unqualified Format means this property, not the runtime's Format
    ''' function, so any code added here that needs that function must call it as Strings.Format.
    ''' </summary>
    Public Property Format() As String
        Get
            Format = mstrFormat
        End Get
        Set(ByVal Value As String)

            mstrFormat = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrFieldLongDescription As String
    ''' <summary>
    ''' Starts as Nothing until set, so code calling String methods on it directly must handle that
    ''' case first.
    ''' </summary>
    Public Property FieldLongDescription() As String
        Get
            FieldLongDescription = mstrFieldLongDescription
        End Get
        Set(ByVal Value As String)

            mstrFieldLongDescription = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKPensionExportFieldPreviousYear As Long
    ''' <summary>
    ''' A plain Long key, 0 when never set, with nothing here checking that it names an existing
    ''' field record.
    ''' </summary>
    Public Property FKPensionExportFieldPreviousYear() As Long
        Get
            FKPensionExportFieldPreviousYear = mlngFKPensionExportFieldPreviousYear
        End Get
        Set(ByVal Value As Long)

            mlngFKPensionExportFieldPreviousYear = Value

        End Set
    End Property

End Class
