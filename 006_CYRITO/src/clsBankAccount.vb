' Holds one bank account's details: a link to a bank, the account number and name, two further
' reference numbers, a Blank flag and a previous-year link. Each property reads and writes its
' private field directly; no formatting, trimming or length check is applied.
Option Strict Off
Option Explicit On


Public Class clsBankAccount
	
	Private Const mstr_MODULE_NAME As String = "clsBankAccount"
	
	Private mlngPKBankAccount As Long
	Private mlngFKLUBank As Long
	''' <summary>
	''' Kept as String, so leading zeros and spaces are preserved exactly as given.
	''' </summary>
	Private mstrBankAccountNo As String
	Private mstrBankAccountName As String
	Private mstrBSocRollNo As String
	Private mstrBOBSAutopayNo As String
	''' <summary>
	''' Starts False; nothing here sets it from the other fields, so it reflects only what a caller
	''' assigns.
	''' </summary>
	Private mblnBlank As Boolean
	''' <summary>
	''' Held as Long, with no check that it refers to anything.
	''' </summary>
	Private mlngFKBankAccountPreviousYear As Long
	
	
	Public Property PKBankAccount() As Long
		Get
			PKBankAccount = mlngPKBankAccount
		End Get
		Set(ByVal Value As Long)
			mlngPKBankAccount = Value
		End Set
	End Property
	
	Public Property FKLUBank() As Long
		Get
			FKLUBank = mlngFKLUBank
		End Get
		Set(ByVal Value As Long)
			mlngFKLUBank = Value
		End Set
	End Property
	
	Public Property BankAccountNo() As String
		Get
			BankAccountNo = mstrBankAccountNo
		End Get
        Set(ByVal Value As String)
            mstrBankAccountNo = Value
        End Set
	End Property
	
    Public Property BankAccountName() As String
        Get
            BankAccountName = mstrBankAccountName
        End Get
        Set(ByVal Value As String)
            mstrBankAccountName = Value
        End Set
    End Property

    Public Property BSocRollNo() As String
        Get
            BSocRollNo = mstrBSocRollNo
        End Get
        Set(ByVal Value As String)
            mstrBSocRollNo = Value
        End Set
    End Property

    Public Property BOBSAutopayNo() As String
        Get
            BOBSAutopayNo = mstrBOBSAutopayNo
        End Get
        Set(ByVal Value As String)
            mstrBOBSAutopayNo = Value
        End Set
    End Property

    Public Property Blank() As Boolean
        Get
            Blank = mblnBlank
        End Get
        Set(ByVal Value As Boolean)
            mblnBlank = Value
        End Set
    End Property

    Public Property FKBankAccountPreviousYear() As Long
        Get
            FKBankAccountPreviousYear = mlngFKBankAccountPreviousYear
        End Get
        Set(ByVal Value As Long)
            mlngFKBankAccountPreviousYear = Value
        End Set
    End Property

End Class
