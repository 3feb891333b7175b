''' -----------------------------------------------------------------------------
''' Project	 : CYRITO
''' Class	 : clsPensionExport
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Model/representation class for the TPensionExport SQL table
''' </summary>
''' -----------------------------------------------------------------------------
Public Class clsPensionExport
    ''' <summary>
    ''' Holds the class name as text, the same pattern the companion collection classes use to
    ''' relabel an error's Source as module name plus method name before raising it again.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsPensionExport"

    ''' -----------------------------------------------------
    ''' <summary>
    ''' PK. Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngPKPensionExport As Long
    ''' <summary>
    ''' Each property in this class is a plain pass-through to one private field, with no
    ''' validation, change tracking or events, so the value read back is exactly the value last set;
    ''' a Long that was never set reads as 0, which a caller cannot tell apart from an explicit 0
    ''' key.
    ''' </summary>
    Public Property PKPensionExport() As Long
        Get
            ' Assigning to the property's own name inside Get sets its return value, the way a
            ' function name does, and that value is returned when control reaches End Get.
            PKPensionExport = mlngPKPensionExport
        End Get
        Set(ByVal Value As Long)

            mlngPKPensionExport = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKBeneficiary As Long
    ''' <summary>
    ''' Starts at 0 until a caller sets it, and the class never checks that the number matches an
    ''' existing row.
    ''' </summary>
    Public Property FKBeneficiary() As Long
        Get
            FKBeneficiary = mlngFKBeneficiary
        End Get
        Set(ByVal Value As Long)

            mlngFKBeneficiary = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrFileDefinitionName As String
    ''' <summary>
    ''' String fields start as Nothing rather than an empty string; the = operator and Len treat the
    ''' two alike, but calling a String method such as Trim directly on an unset value throws.
    ''' </summary>
    Public Property FileDefinitionName() As String
        Get
            FileDefinitionName = mstrFileDefinitionName
        End Get
        Set(ByVal Value As String)

            mstrFileDefinitionName = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSQL As String
    ''' <summary>
    ''' Stored verbatim: nothing here escapes, trims or checks the text.
    ''' </summary>
    Public Property SQL() As String
        Get
            SQL = mstrSQL
        End Get
        Set(ByVal Value As String)

            mstrSQL = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrExportFolder As String
    ''' <summary>
    ''' Kept exactly as set, with or without a trailing separator; this class never joins it to a
    ''' file name, so code that builds a path from it must cope with both forms.
    ''' </summary>
    Public Property ExportFolder() As String
        Get
            ExportFolder = mstrExportFolder
        End Get
        Set(ByVal Value As String)

            mstrExportFolder = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrDelimiter As String
    ''' <summary>
    ''' Typed as String rather than Char, so it may hold several characters, one, or none; nothing
    ''' limits its length.
    ''' </summary>
    Public Property Delimiter() As String
        Get
            Delimiter = mstrDelimiter
        End Get
        Set(ByVal Value As String)

            mstrDelimiter = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSourceQuery As String
    ''' <summary>
    ''' Held separately from SQL and from the SQL-part properties below, and this class never
    ''' combines them, so which one is used depends on the reader.
    ''' </summary>
    Public Property SourceQuery() As String
        Get
            SourceQuery = mstrSourceQuery
        End Get
        Set(ByVal Value As String)

            mstrSourceQuery = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSQLHeader As String
    ''' <summary>
    ''' SQLHeader, SQLFrom, SQLWhere, SQLGroupBy, SQLOrderBy and SQLTrailer are six independent
    ''' strings; none derives from another, so changing SQLFrom, for example, leaves SQL and
    ''' SQLHeader untouched.
    ''' </summary>
    Public Property SQLHeader() As String
        Get
            SQLHeader = mstrSQLHeader
        End Get
        Set(ByVal Value As String)

            mstrSQLHeader = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSQLTrailer As String
    Public Property SQLTrailer() As String
        Get
            SQLTrailer = mstrSQLTrailer
        End Get
        Set(ByVal Value As String)

            mstrSQLTrailer = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSQLFrom As String
    Public Property SQLFrom() As String
        Get
            SQLFrom = mstrSQLFrom
        End Get
        Set(ByVal Value As String)

            mstrSQLFrom = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSQLWhere As String
    ''' <summary>
    ''' An unset value reads back as Nothing, and the &amp; operator treats Nothing as an empty
    ''' string, so concatenating an unset clause adds no text rather than failing.
    ''' </summary>
    Public Property SQLWhere() As String
        Get
            SQLWhere = mstrSQLWhere
        End Get
        Set(ByVal Value As String)

            mstrSQLWhere = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSQLOrderBy As String
    Public Property SQLOrderBy() As String
        Get
            SQLOrderBy = mstrSQLOrderBy
        End Get
        Set(ByVal Value As String)

            mstrSQLOrderBy = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrSQLGroupBy As String
    Public Property SQLGroupBy() As String
        Get
            SQLGroupBy = mstrSQLGroupBy
        End Get
        Set(ByVal Value As String)

            mstrSQLGroupBy = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mblnUseStaffNo As Boolean
    ''' <summary>
    ''' Defaults to False until set, so a newly created object behaves as if the flag were off.
    ''' </summary>
    Public Property UseStaffNo() As Boolean
        Get
            UseStaffNo = mblnUseStaffNo
        End Get
        Set(ByVal Value As Boolean)

            mblnUseStaffNo = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKPensionExportPreviousYear As Long
    ''' <summary>
    ''' Same Long type as PKPensionExport; 0 when never set, and nothing here checks that it names a
    ''' different or existing record.
    ''' </summary>
    Public Property FKPensionExportPreviousYear() As Long
        Get
            FKPensionExportPreviousYear = mlngFKPensionExportPreviousYear
        End Get
        Set(ByVal Value As Long)

            mlngFKPensionExportPreviousYear = Value

        End Set
    End Property

End Class
