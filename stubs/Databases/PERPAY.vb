' Stand-in for the missing TELTANOR framework: the PERPAY (personnel/payroll) record types, fixed-width text layouts.
Namespace TELTANORSystem.Databases.PERPAY

    <Layout("No:2 Name:40")>
    Public Class DISTRICT : Inherits FixedRecord(Of DISTRICT)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property No As String : Public Property Name As String

        ' The signed-on user's district number, as captions show it.
        Public Shared ReadOnly Property CreateDiNoMask As String
            Get
                Return TELTANORNetBase.TELTANORClass.UserDiNo
            End Get
        End Property
    End Class

    <Layout("DiNo:2 No:4 Name:30 UseFlag:1")>
    Public Class LOCATION : Inherits FixedRecord(Of LOCATION)
        Public Property DiNo As String : Public Property No As String : Public Property Name As String : Public Property UseFlag As String
    End Class

    <Layout("LvgDiNo:2 LvgCode:2 LvgName:30")>
    Public Class M_ABT_LV_GROUP : Inherits FixedRecord(Of M_ABT_LV_GROUP)
        Public Property LvgDiNo As String : Public Property LvgCode As String : Public Property LvgName As String
    End Class

    ' A district's code table row (bargaining units, employee types, job categories, report and termination codes).
    <Layout("Dist:2 Code:2 Name:30")>
    Public MustInherit Class DistrictCode(Of T As {DistrictCode(Of T), New}) : Inherits FixedRecord(Of T)
        Public Property Dist As String : Public Property Code As String : Public Property Name As String
    End Class

    Public Class M_BARG_UNIT : Inherits DistrictCode(Of M_BARG_UNIT)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
    End Class

    <Layout("McgDiNo:2 McgGroup:2 McgName:30")>
    Public Class M_CONTROL_GROUP : Inherits FixedRecord(Of M_CONTROL_GROUP)
        Public Property McgDiNo As String : Public Property McgGroup As String : Public Property McgName As String
    End Class

    <Layout("Code:2 Kind:2 Name:30 NameAbbr:8 AuditId:8 AuditDate:8 AuditTime:8")>
    Public Class M_COUNTRY_STATE : Inherits FixedRecord(Of M_COUNTRY_STATE)
        Public Property Code As String : Public Property Kind As String : Public Property Name As String : Public Property NameAbbr As String
        Public Property AuditId As String : Public Property AuditDate As Date : Public Property AuditTime As Integer
    End Class

    Public Class M_EMP_TYPE : Inherits DistrictCode(Of M_EMP_TYPE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
    End Class

    <Layout("Code:2 Name:30")>
    Public Class M_ETHNIC : Inherits FixedRecord(Of M_ETHNIC)
        Public Property Code As String : Public Property Name As String
    End Class

    <Layout("Dist:2 Code:4 Name:30")> ' job categories are 4 wide (the search's code picker takes 4 characters)
    Public Class M_JOB_CAT : Inherits DistrictCode(Of M_JOB_CAT) : End Class

    <Layout("No:2 Name:30")>
    Public Class M_PAY_CODE : Inherits FixedRecord(Of M_PAY_CODE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property No As String : Public Property Name As String
    End Class

    <Layout("Code:2 Name:30")>
    Public Class M_PAY_TYPE : Inherits FixedRecord(Of M_PAY_TYPE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property Code As String : Public Property Name As String
    End Class

    Public Class M_REPORT_CODE : Inherits DistrictCode(Of M_REPORT_CODE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
    End Class

    <Layout("MrsCode:2 MrsName:30")>
    Public Class M_RET_SYSTEM : Inherits FixedRecord(Of M_RET_SYSTEM)
        Public Property MrsCode As String : Public Property MrsName As String
    End Class

    Public Class M_TERM_CODE : Inherits DistrictCode(Of M_TERM_CODE) : End Class

    <Layout("No:4 Name:30")>
    Public Class VOL_DEDS : Inherits FixedRecord(Of VOL_DEDS)
        Public Property No As String : Public Property Name As String
    End Class

    <Layout("AcaClDiNo:3z AcaClClassCode:4z AcaClName:30 AcaClAbbr:8 AcaClAuditId:8 AcaClAuditDate:8 AcaClAuditTime:8")>
    Public Class TXI_M_ACA_CLASS_CODE : Inherits FixedRecord(Of TXI_M_ACA_CLASS_CODE)
        Public Property AcaClDiNo As String : Public Property AcaClClassCode As String : Public Property AcaClName As String : Public Property AcaClAbbr As String
        Public Property AcaClAuditId As String : Public Property AcaClAuditDate As Date : Public Property AcaClAuditTime As Integer
    End Class

    <Layout("AcaShTaxYear:4z AcaShSafeHarbor:2 AcaShName:30 AcaShAbbr:8 AcaShAuditId:8 AcaShAuditDate:8 AcaShAuditTime:8")>
    Public Class TXI_M_ACA_SAF_HARBOR : Inherits FixedRecord(Of TXI_M_ACA_SAF_HARBOR)
        Public Property AcaShTaxYear As String : Public Property AcaShSafeHarbor As String : Public Property AcaShName As String : Public Property AcaShAbbr As String
        Public Property AcaShAuditId As String : Public Property AcaShAuditDate As Date : Public Property AcaShAuditTime As Integer
    End Class

    <Layout("AcaOcTaxYear:4z AcaOcOfferOfCov:2 AcaOcName:30 AcaOcAbbr:8 AcaOcAuditId:8 AcaOcAuditDate:8 AcaOcAuditTime:8")>
    Public Class TXI_M_ACA_OFF_OF_COV : Inherits FixedRecord(Of TXI_M_ACA_OFF_OF_COV)
        Public Property AcaOcTaxYear As String : Public Property AcaOcOfferOfCov As String : Public Property AcaOcName As String : Public Property AcaOcAbbr As String
        Public Property AcaOcAuditId As String : Public Property AcaOcAuditDate As Date : Public Property AcaOcAuditTime As Integer
    End Class

    <Layout("DiSsn:2 Ssn:9 EmpNo:6 Appel:4 LastName:30 FirstName:30 MidInit:1 PrefName:30 Street:30 City:20 State:2 ZipCode:10 RestrictAddr:1 InetEmailHome:50 InetEmailWork:50 AreaCode:3 PhoneNo:7 PhoneType:1 RestrictPhone:1 WorkAreaCode:3 WorkPhoneNo:7 WorkPhoneExt:5 WorkPhoneType:1 HireDate:8 RehireDate:8 OrigHireDate:8 BirthDate:8 LongBaseDate:8 AnnBaseDate:8 TrNo:2 TermDate:8 OkToPay:1 EligibleForRehire:1 SeidFlag:1 Seid:10 EvalDueDate:8 FingerprintDate:8 FingerprintFlag:1 SenDate:8 PrevSenDate:8 MiscDate:8 EmpType:2 Group:2 Sex:1 I9BStat:1 I9CStat:1 BuNo:2 Ethnic:2 RaceEthnic:2 Race:3 HispanicLatino:1 RcNo:2 Handicapped:1 Fringe:1 Veteran:1 NoDependents:2 LoyaltyOath:1")>
    <Serializable> Public Class PER_PAY : Inherits FixedRecord(Of PER_PAY)
        Public Property DiSsn As String : Public Property Ssn As Integer : Public Property EmpNo As String : Public Property Appel As String
        Public Property LastName As String : Public Property FirstName As String : Public Property MidInit As String : Public Property PrefName As String
        Public Property Street As String : Public Property City As String : Public Property State As String : Public Property ZipCode As String
        Public Property RestrictAddr As String : Public Property InetEmailHome As String : Public Property InetEmailWork As String : Public Property AreaCode As Integer
        Public Property PhoneNo As Integer : Public Property PhoneType As String : Public Property RestrictPhone As String : Public Property WorkAreaCode As Integer
        Public Property WorkPhoneNo As Integer : Public Property WorkPhoneExt As String : Public Property WorkPhoneType As String : Public Property HireDate As Date
        Public Property RehireDate As Date : Public Property OrigHireDate As Date : Public Property BirthDate As Date : Public Property LongBaseDate As Date
        Public Property AnnBaseDate As Date : Public Property TrNo As String : Public Property TermDate As Date : Public Property OkToPay As String
        Public Property EligibleForRehire As String : Public Property SeidFlag As String : Public Property Seid As String : Public Property EvalDueDate As Date
        Public Property FingerprintDate As Date : Public Property FingerprintFlag As String : Public Property SenDate As Date : Public Property PrevSenDate As Date
        Public Property MiscDate As Date : Public Property EmpType As String : Public Property Group As String : Public Property Sex As String
        Public Property I9BStat As String : Public Property I9CStat As String : Public Property BuNo As String : Public Property Ethnic As String
        Public Property RaceEthnic As String : Public Property Race As String : Public Property HispanicLatino As String : Public Property RcNo As String
        Public Property Handicapped As String : Public Property Fringe As String : Public Property Veteran As String : Public Property NoDependents As String
        Public Property LoyaltyOath As String
    End Class

    <Layout("Street:30 City:20 State:2 ZipCode:10 AddtlAreaCode:3 AddtlPhoneNo:7 Rffu:1 CitCountry:2 LcLangCode:2x3")>
    <Serializable> Public Class M_EMP_PP_EX : Inherits FixedRecord(Of M_EMP_PP_EX)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property Street As String : Public Property City As String : Public Property State As String : Public Property ZipCode As String
        Public Property AddtlAreaCode As Integer : Public Property AddtlPhoneNo As Integer : Public Property Rffu As String : Public Property CitCountry As String
        Public Property LcLangCode As String()
    End Class

    <Layout("ImmunizeCodes:4x5 ImmuDates:8x5")>
    <Serializable> Public Class M_EMP_EMER_DATA : Inherits FixedRecord(Of M_EMP_EMER_DATA)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property ImmunizeCodes As String() : Public Property ImmuDates As Date()
    End Class

    <Layout(":2 PpmSsn:9 PpmRetSystem:2 PpmPendRet:2")> ' district as filler (the program reads SSN and the two codes)
    Public Class M_PAYROLL_MASTER : Inherits FixedRecord(Of M_PAYROLL_MASTER)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property PpmSsn As Integer : Public Property PpmRetSystem As String : Public Property PpmPendRet As String
    End Class

    ' 847 wide, as W4Manager's PAY_SCHEDULE_RECORD expects
    <Layout("MpsPayDefer:1x5 :842")>
    Public Class M_PAY_SCHEDULE : Inherits FixedRecord(Of M_PAY_SCHEDULE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property MpsPayDefer As String()
    End Class

    ' 174 wide, as W4Manager's STAT_DED_PROFILE_RECORD expects
    <Layout(":174")>
    Public Class M_STA_DED_PROFLE : Inherits FixedRecord(Of M_STA_DED_PROFLE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
    End Class

    ' 390 wide, as W4Manager's DEDUCTION_SCHEDULES_RECORD expects
    <Layout(":390")>
    Public Class M_DED_SCHEDULE : Inherits FixedRecord(Of M_DED_SCHEDULE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
    End Class

    ' Types the program only names (arrays, table names, GetSize) without reading fields: no fields.
    Public Class D_CALENDAR : Inherits FixedRecord(Of D_CALENDAR) : End Class
    Public Class D_EMP_NAME_HIST : Inherits FixedRecord(Of D_EMP_NAME_HIST)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
    End Class
    ' One pay payment row of an employee's fiscal year; Rate in ten-thousandths.
    <Layout("DiSsn:12 Fy:2 SeqNo:2 Active:1 PayType:4 PaySchedule:6 PayrollBeg:8 PayrollEnd:8 Rate:12")>
    Public Class D_PAY_PAYMENT : Inherits FixedRecord(Of D_PAY_PAYMENT)
        Public Property DiSsn As String : Public Property Fy As String : Public Property SeqNo As Integer : Public Property Active As String
        Public Property PayType As String : Public Property PaySchedule As String : Public Property PayrollBeg As Date : Public Property PayrollEnd As Date
        Public Property Rate As Long
    End Class
    Public Class D_PC_POSITION : Inherits FixedRecord(Of D_PC_POSITION) : End Class
    Public Class D_PC_SCHEDULE : Inherits FixedRecord(Of D_PC_SCHEDULE) : End Class
    Public Class D_SCHEDULE : Inherits FixedRecord(Of D_SCHEDULE) : End Class
    Public Class M_BONUS_CODE : Inherits FixedRecord(Of M_BONUS_CODE) : End Class
    Public Class M_EXP_TYPE : Inherits FixedRecord(Of M_EXP_TYPE) : End Class
    Public Class M_JOB_CODE : Inherits FixedRecord(Of M_JOB_CODE) : End Class
    Public Class M_PAF_CATEGORIES : Inherits FixedRecord(Of M_PAF_CATEGORIES) : End Class
    Public Class M_PAF_CODES : Inherits FixedRecord(Of M_PAF_CODES) : End Class
    Public Class M_PAY_NAME : Inherits FixedRecord(Of M_PAY_NAME) : End Class
    Public Class M_PC_BONUS_CODE : Inherits FixedRecord(Of M_PC_BONUS_CODE) : End Class
    Public Class PROG_OPTION : Inherits FixedRecord(Of PROG_OPTION) : End Class
End Namespace
