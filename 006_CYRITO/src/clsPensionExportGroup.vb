''' -----------------------------------------------------------------------------
''' Project	 : CYRITO
''' Class	 : clsPensionExportGroup
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Model/representation class for the TPensionExportGroup SQL table
''' </summary>
''' -----------------------------------------------------------------------------
Public Class clsPensionExportGroup
    Private Const mstr_MODULE_NAME As String = "clsPensionExportGroup"

    ''' -----------------------------------------------------
    ''' <summary>
    ''' PK. Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngPKPensionExportGroup As Long
    ''' <summary>
    ''' Long properties start at 0 and RowGroup at Nothing until set. Setters store the value as
    ''' given.
    ''' </summary>
    Public Property PKPensionExportGroup() As Long
        Get
            ' Assigning to the property name sets the Get's result. The setter is not called.
            PKPensionExportGroup = mlngPKPensionExportGroup
        End Get
        Set(ByVal Value As Long)

            mlngPKPensionExportGroup = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mstrRowGroup As String
    ''' <summary>
    ''' RowGroup is free text. Nothing here checks that it is unique among groups.
    ''' </summary>
    Public Property RowGroup() As String
        Get
            RowGroup = mstrRowGroup
        End Get
        Set(ByVal Value As String)

            mstrRowGroup = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngRowOrder As Long
    ''' <summary>
    ''' RowOrder is only stored. This class never sorts groups or rejects repeated orders.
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
    Private mlngFKPensionExportGroupPreviousYear As Long
    ''' <summary>
    ''' A plain number. Nothing here checks it against PKPensionExportGroup or any existing row.
    ''' </summary>
    Public Property FKPensionExportGroupPreviousYear() As Long
        Get
            FKPensionExportGroupPreviousYear = mlngFKPensionExportGroupPreviousYear
        End Get
        Set(ByVal Value As Long)

            mlngFKPensionExportGroupPreviousYear = Value

        End Set
    End Property

End Class
