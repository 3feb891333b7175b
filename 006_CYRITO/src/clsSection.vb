''' <summary>
''' Holds one section record (key, description, section text, modifiable flag, a previous-year link
''' and a migration status), each behind a read/write property that stores and returns its value
''' unchanged, with no checks or side effects.
''' </summary>
Public Class clsSection
Private Const mstr_MODULE_NAME As String = "clsSection"
Private mlngPKSection As Long
Private mblnModifiable As Boolean
Private mstrDescription As String
Private mstrSection As String
Private mlngFKSectionPreviousYear As Long
Private mlngenmSectionMigrationStatus As Long
Public Property PKSection() As Long
    Get
        ' The getter sets its result by assigning to the property's own name, as every getter here
        ' does.
        PKSection = mlngPKSection
    End Get
    Set(value As Long)
        mlngPKSection = value
    End Set
End Property
''' <summary>
''' False until assigned.
''' </summary>
Public Property Modifiable() As Boolean
    Get
        Modifiable = mblnModifiable
    End Get
    Set(value As Boolean)
        mblnModifiable = value
    End Set
End Property
Public Property Description() As String
    Get
        Description = mstrDescription
    End Get
    Set(value As String)
        ' Description and Section read Nothing until assigned, and any string, Nothing or empty,
        ' is stored as given.
        mstrDescription = value
    End Set
End Property
Public Property Section() As String
    Get
        Section = mstrSection
    End Get
    Set(value As String)
        mstrSection = value
    End Set
End Property
''' <summary>
''' Reads 0 until assigned, as does PKSection.
''' </summary>
Public Property FKSectionPreviousYear() As Long
    Get
        FKSectionPreviousYear = mlngFKSectionPreviousYear
    End Get
    Set(value As Long)
        ' Stored as given; nothing here checks it against any PKSection.
        mlngFKSectionPreviousYear = value
    End Set
End Property
''' <summary>
''' Held as a Long rather than an enum type, so any value is accepted.
''' </summary>
Public Property enmSectionMigrationStatus() As Long
    Get
        enmSectionMigrationStatus = mlngenmSectionMigrationStatus
    End Get
    Set(value As Long)
        mlngenmSectionMigrationStatus = value
    End Set
End Property
End Class
