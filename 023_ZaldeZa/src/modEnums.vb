' Defines integer-backed enumerations shared across the program. Some members carry explicit
' values that are safe to store or compare as numbers. Others rely on Visual Basic's default
' numbering from zero, so inserting or reordering members changes their numeric values.
Option Explicit On

Module modEnums

    Private Const mstr_MODULE_NAME As String = "modEnums"

    Public Enum qgPayDateEnum
        qgPayDateFinal = 0
        qgPayDateConstant = 1
        qgPayDateVariable = 2
    End Enum

    Public Enum qgControlTypeEnum
        ''' <summary>
        ''' Numbering starts at 1, so an unassigned variable of this type, which holds 0, matches no
        ''' member.
        ''' </summary>
        qgControlTypedisplay = 1
        qgControlTypeEdit = 2
    End Enum

    Public Enum qgMigrationTypeEnum
        qgMigrationCreate = 0
        qgMigrationAppend = 1
    End Enum

    Public Enum qgFolderTypeEnum
        qgFolderSource = 0
        qgFolderTarget = 1
    End Enum

    Public Enum qgNICMethodEnum
        qgNICMethodExact = 0
        qgNICMethodTable = 1
    End Enum

    Public Enum QFrameIndex
        QFrameWarning = 0
        QFrameSourceFolder = 1
        QFrameListCompanies = 2
        QFrameTaxCodeUplift = 3
        QFrameTaxCodeUpliftWarnings = 4
        QFrameProgress = 5
    End Enum

    ''' <summary>
    ''' With no explicit values, None is 0, EmploymentAllowance 1 and PensionUplift 2, so a fresh
    ''' variable defaults to None.
    ''' </summary>
    Public Enum FrameIndexNew
        None
        EmploymentAllowance
        PensionUplift
    End Enum

    Public Enum qgTaxYearEnum
        ''' <summary>
        ''' Each value is the calendar year in which the tax year starts, so the first two name
        ''' digits plus 2000 give the value: qgTaxYear1718 is 2017.
        ''' </summary>
        qgTaxYear0001 = 2000
        qgTaxYear0102 = 2001
        qgTaxYear0203 = 2002
        qgTaxYear0304 = 2003
        qgTaxYear0405 = 2004
        qgTaxYear0506 = 2005
        qgTaxYear0607 = 2006
        qgTaxYear0708 = 2007
        qgTaxYear0809 = 2008
        qgTaxYear0910 = 2009
        qgTaxYear1011 = 2010
        qgTaxYear1112 = 2011
        qgTaxYear1213 = 2012
        qgTaxYear1314 = 2013
        qgTaxYear1415 = 2014
        qgTaxYear1516 = 2015
        qgTaxYear1617 = 2016
        qgTaxYear1718 = 2017
        qgTaxYear1819 = 2018
        qgTaxYear1920 = 2019
        qgTaxYear2021 = 2020
    End Enum

    'Auto Enrolment
    Public Enum qgAutoEnrolment
        ''' <summary>
        ''' Implicit values run from 0 for EmployeeAutoEnrolled to 10 for
        ''' EmployeeContractuallyEnrolled.
        ''' </summary>
        EmployeeAutoEnrolled
        EmployeeAutoEnrolledAge22
        EnrolmentOccurredAfterOptIn
        EmpInQualifyingSchemePriorToStaging
        DBTransitionalPeriodApplied
        PostponementApplied
        PensionContributionsEnded
        EmployeeOptedOutofAutoEnrolment
        EmployeeAssessedasNonEligibleJobholder
        EmployeeAssessedasEntitledWorker
        EmployeeContractuallyEnrolled
    End Enum

    Public Enum qgWorkHomeType
        qgWorkHomeTypeHome
        qgWorkHomeTypeWork
    End Enum

    Public Enum qgVariantEnum
        ''' <summary>
        ''' qgVariantTalmevik takes the default value 0.
        ''' </summary>
        qgVariantTalmevik
        qgVariantDiamond
        qgVariantGalralia
        qgVariantOldGalralia
    End Enum

End Module
