' Holds one AutoEnrol history entry in memory: the employee and pay it links to, a type code and
' its date, created and modified times, and letter and submission states with the dates they were
' sent. Every property reads and writes its own private field directly, with no checks and no side
' effects.
Option Strict Off
Option Explicit On


Public Class clsAutoEnrolHistory
	
	Private Const mstr_MODULE_NAME As String = "clsAutoEnrolHistory"
	
	Private mlngPKAutoEnrolHistory As Long
	Private mlngFKEmployee As Long
	Private mlngFKpay As Long
	Private mdtmTypeDate As Date
	''' <summary>
	''' Stored as Long, so any whole number is accepted and no check limits its range.
	''' </summary>
	Private mlngAutoEnrolType As Long
	Private mdtmCreated As Date
	Private mdtmModified As Date
	''' <summary>
	''' Starts False for a new instance.
	''' </summary>
	Private mblnSixteenthBDayLetters As Boolean
	Private mdtmPertinentDate As Date
	''' <summary>
	''' This field and the other enm fields are Long, not an Enum type, so the compiler does not
	''' restrict them to named values.
	''' </summary>
	Private mlngenmLetterStatus As Long
	Private mlngenmSubmissionMethod As Long
	''' <summary>
	''' Like the other Date fields, this holds the type's default of midnight, 1 January of year 1,
	''' until a caller assigns it.
	''' </summary>
	Private mdtmSubmissionSent As Date
	Private mdtmLetterSent As Date
	Private mlngenmSubmissionStatus As Long
	Private mlngFKAutoEnrolHistoryPreviousYear As Long
	
	
	Public Property PKAutoEnrolHistory() As Long
		Get
			PKAutoEnrolHistory = mlngPKAutoEnrolHistory
		End Get
		Set(ByVal Value As Long)
			mlngPKAutoEnrolHistory = Value
		End Set
	End Property
	
	Public Property FKEmployee() As Long
		Get
			FKEmployee = mlngFKEmployee
		End Get
		Set(ByVal Value As Long)
			mlngFKEmployee = Value
		End Set
    End Property

    Public Property FKpay() As Long
        Get
            FKpay = mlngFKpay
        End Get
        Set(ByVal value As Long)
            mlngFKpay = value
        End Set
    End Property
	
	''' <summary>
	''' TypeDate and AutoEnrolType are related by name only; the class does not link them or check
	''' them against each other.
	''' </summary>
	Public Property TypeDate() As Date
		Get
			TypeDate = mdtmTypeDate
		End Get
		Set(ByVal Value As Date)
			mdtmTypeDate = Value
		End Set
    End Property

    Public Property AutoEnrolType() As Long
        Get
            AutoEnrolType = mlngAutoEnrolType
        End Get
        Set(ByVal value As Long)
            mlngAutoEnrolType = value
        End Set
    End Property

    ''' <summary>
    ''' Created and Modified are not filled in automatically; they change only when a caller sets
    ''' them.
    ''' </summary>
    Public Property Created() As Date
        Get
            Created = mdtmCreated
        End Get
        Set(ByVal value As Date)
            mdtmCreated = value
        End Set
    End Property

    Public Property Modified() As Date
        Get
            Modified = mdtmModified
        End Get
        Set(ByVal value As Date)
            mdtmModified = value
        End Set
    End Property


    Public Property SixteenthBDayLetters() As Boolean
        Get
            SixteenthBDayLetters = mblnSixteenthBDayLetters
        End Get
        Set(ByVal value As Boolean)
            mblnSixteenthBDayLetters = value
        End Set
    End Property

    Public Property PertinentDate() As Date
        Get
            PertinentDate = mdtmPertinentDate
        End Get
        Set(ByVal value As Date)
            mdtmPertinentDate = value
        End Set
    End Property

    Public Property enmLetterStatus() As Long
        Get
            enmLetterStatus = mlngenmLetterStatus
        End Get
        Set(ByVal value As Long)
            mlngenmLetterStatus = value
        End Set
    End Property

    Public Property enmSubmissionMethod() As Long
        Get
            enmSubmissionMethod = mlngenmSubmissionMethod
        End Get
        Set(ByVal value As Long)
            mlngenmSubmissionMethod = value
        End Set
    End Property

    ''' <summary>
    ''' Setting SubmissionSent or LetterSent leaves the matching status property unchanged, because
    ''' each property updates only its own field; callers must keep the pairs consistent.
    ''' </summary>
    Public Property SubmissionSent() As Date
        Get
            SubmissionSent = mdtmSubmissionSent
        End Get
        Set(ByVal value As Date)
            mdtmSubmissionSent = value
        End Set
    End Property

    Public Property LetterSent() As Date
        Get
            LetterSent = mdtmLetterSent
        End Get
        Set(ByVal value As Date)
            mdtmLetterSent = value
        End Set
    End Property

    Public Property enmSubmissionStatus() As Long
        Get
            enmSubmissionStatus = mlngenmSubmissionStatus
        End Get
        Set(ByVal value As Long)
            mlngenmSubmissionStatus = value
        End Set
    End Property

    Public Property FKAutoEnrolHistoryPreviousYear() As Long
        Get
            FKAutoEnrolHistoryPreviousYear = mlngFKAutoEnrolHistoryPreviousYear
        End Get
        Set(ByVal value As Long)
            mlngFKAutoEnrolHistoryPreviousYear = value
        End Set
    End Property

End Class
