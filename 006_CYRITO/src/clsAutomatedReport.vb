' Holds the settings of one automated report entry: company, pay frequency, report identifier, a
' YTD flag and an action code. Each property stores and returns its own private field unchanged.
Option Strict Off
Option Explicit On


''' <summary>
''' The ProgId attribute sets the name that COM clients use to create this class when it is
''' registered for COM interop.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsTempHolMaint_NET.clsAutomatedReport")> Public Class clsAutomatedReport

    Private Const mstr_MODULE_NAME As String = "clsAutomatedReport"

	'local variable(s) to hold property value(s)
	Private mlngPKAutomatedReport As Long
	Private mlngFKCompany As Long
	Private mlngFKPayFrequency As Long
	Private mlngFKReportID As Long
	Private mblnYTD As Boolean
	''' <summary>
	''' Held as Long with no range check, so any whole number passes through.
	''' </summary>
	Private mlngReportAction As Long
	
	
	Public Property PKAutomatedReport() As Long
		Get
			PKAutomatedReport = mlngPKAutomatedReport
		End Get
		Set(ByVal Value As Long)
			mlngPKAutomatedReport = Value
		End Set
	End Property
	
	Public Property FKCompany() As Long
		Get
			FKCompany = mlngFKCompany
		End Get
		Set(ByVal Value As Long)
			mlngFKCompany = Value
		End Set
	End Property
	
	Public Property FKPayFrequency() As Long
		Get
			FKPayFrequency = mlngFKPayFrequency
		End Get
		Set(ByVal Value As Long)
			mlngFKPayFrequency = Value
		End Set
    End Property

    Public Property FKReportID() As Long
        Get
            FKReportID = mlngFKReportID
        End Get
        Set(ByVal Value As Long)
            mlngFKReportID = Value
        End Set
    End Property

    Public Property YTD() As Boolean
        Get
            YTD = mblnYTD
        End Get
        Set(ByVal Value As Boolean)
            mblnYTD = Value
        End Set
    End Property

    Public Property ReportAction() As Long
        Get
            ReportAction = mlngReportAction
        End Get
        Set(ByVal Value As Long)
            mlngReportAction = Value
        End Set
    End Property

End Class
