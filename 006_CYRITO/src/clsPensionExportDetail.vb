''' -----------------------------------------------------------------------------
''' Project	 : CYRITO
''' Class	 : clsPensionExportDetail
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Model/representation class for the TPensionExportDetail SQL table
''' </summary>
''' -----------------------------------------------------------------------------
Public Class clsPensionExportDetail
    ''' <summary>
    ''' Holds the class name as text, following the same pattern as the other model classes.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsPensionExportDetail"

    ''' -----------------------------------------------------
    ''' <summary>
    ''' PK. Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngPKPensionExportDetail As Long
    ''' <summary>
    ''' Plain pass-through like every property in this class; a key that was never set reads as 0.
    ''' </summary>
    Public Property PKPensionExportDetail() As Long
        Get
            PKPensionExportDetail = mlngPKPensionExportDetail
        End Get
        Set(ByVal Value As Long)

            mlngPKPensionExportDetail = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKPensionExport As Long
    ''' <summary>
    ''' FKPensionExport and FKPensionExportField hold plain numbers, not object references, so
    ''' setting them neither loads nor checks the rows they point at.
    ''' </summary>
    Public Property FKPensionExport() As Long
        Get
            FKPensionExport = mlngFKPensionExport
        End Get
        Set(ByVal Value As Long)

            mlngFKPensionExport = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKPensionExportField As Long
    Public Property FKPensionExportField() As Long
        Get
            FKPensionExportField = mlngFKPensionExportField
        End Get
        Set(ByVal Value As Long)

            mlngFKPensionExportField = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrColumnName As String
    ''' <summary>
    ''' Starts as Nothing until set; no length or character rules are applied to the text.
    ''' </summary>
    Public Property ColumnName() As String
        Get
            ColumnName = mstrColumnName
        End Get
        Set(ByVal Value As String)

            mstrColumnName = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrDefaultValue As String
    ''' <summary>
    ''' Kept as a String whatever kind of value it describes, so any conversion to a number or date
    ''' has to happen outside this class.
    ''' </summary>
    Public Property DefaultValue() As String
        Get
            DefaultValue = mstrDefaultValue
        End Get
        Set(ByVal Value As String)

            mstrDefaultValue = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngRowOrder As Long
    ''' <summary>
    ''' Nothing here sorts by this value or keeps it unique, so two details may carry the same
    ''' RowOrder.
    ''' </summary>
    Public Property RowOrder() As Long
        Get
            RowOrder = mlngRowOrder
        End Get
        Set(ByVal Value As Long)

            mlngRowOrder = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngRowTypeEnum As Long
    ''' <summary>
    ''' Declared as Long rather than as an Enum type, so the compiler accepts any number here and no
    ''' range check is made in this class.
    ''' </summary>
    Public Property RowTypeEnum() As Long
        Get
            RowTypeEnum = mlngRowTypeEnum
        End Get
        Set(ByVal Value As Long)

            mlngRowTypeEnum = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKPensionExportGroup As Long
    ''' <summary>
    ''' Starts at 0 when no group has been assigned; the class does not verify the number.
    ''' </summary>
    Public Property FKPensionExportGroup() As Long
        Get
            FKPensionExportGroup = mlngFKPensionExportGroup
        End Get
        Set(ByVal Value As Long)

            mlngFKPensionExportGroup = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrFormat As String
    ''' <summary>
    ''' Inside this class an unqualified Format resolves to this property rather than to the Visual
    ''' Basic runtime's Format function, so code added here that needs the function must write
    ''' Strings.Format.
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
    Private mlngFKPensionExportDetailPreviousYear As Long
    ''' <summary>
    ''' Another plain Long key, 0 when never set, with no check that it refers to a different or
    ''' existing detail row.
    ''' </summary>
    Public Property FKPensionExportDetailPreviousYear() As Long
        Get
            FKPensionExportDetailPreviousYear = mlngFKPensionExportDetailPreviousYear
        End Get
        Set(ByVal Value As Long)

            mlngFKPensionExportDetailPreviousYear = Value

        End Set
    End Property

End Class
