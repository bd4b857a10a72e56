Imports TELTANORSystem.Databases.PERPAY

''' <summary>
''' The outer class is only a container. Its nested comparers are Friend, so they can be used only
''' from inside this assembly.
''' </summary>
Public Class DatabaseObjectsSorter

#Region "Leave Group"
    ''' <summary>
    ''' Orders leave groups by LvgCode, character by character, so "A10" comes before "A2" because
    ''' '1' is lower than '2'.
    ''' </summary>
    Friend Class LeaveGroupSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_ABT_LV_GROUP)

        Public Function Compare(ByVal x As M_ABT_LV_GROUP, ByVal y As M_ABT_LV_GROUP) As Integer Implements System.Collections.Generic.IComparer(Of M_ABT_LV_GROUP).Compare
            Return String.Compare(x.LvgCode, y.LvgCode)
        End Function

    End Class

    ''' <summary>
    ''' Orders leave groups by LvgName and returns 0 for equal names. List.Sort is unstable, so rows
    ''' with the same name may come out in any relative order.
    ''' </summary>
    Friend Class LeaveGroupSorterByName
        Implements System.Collections.Generic.IComparer(Of M_ABT_LV_GROUP)

        Public Function Compare(ByVal x As M_ABT_LV_GROUP, ByVal y As M_ABT_LV_GROUP) As Integer Implements System.Collections.Generic.IComparer(Of M_ABT_LV_GROUP).Compare
            Return String.Compare(x.LvgName, y.LvgName)
        End Function

    End Class
#End Region

#Region "District"
    ''' <summary>
    ''' Orders districts by No as text, not as a number: "100" sorts before "20".
    ''' </summary>
    Friend Class DistrictSorterByCode
        Implements System.Collections.Generic.IComparer(Of DISTRICT)

        Public Function Compare(ByVal x As DISTRICT, ByVal y As DISTRICT) As Integer Implements System.Collections.Generic.IComparer(Of DISTRICT).Compare
            Return String.Compare(x.No, y.No)
        End Function

    End Class

    ''' <summary>
    ''' Orders districts by Name under culture rules that respect case, so "north" and "North" do
    ''' not compare as equal.
    ''' </summary>
    Friend Class DistrictSorterByName
        Implements System.Collections.Generic.IComparer(Of DISTRICT)

        Public Function Compare(ByVal x As DISTRICT, ByVal y As DISTRICT) As Integer Implements System.Collections.Generic.IComparer(Of DISTRICT).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class
#End Region

#Region "Job code"
    ''' <summary>
    ''' Orders the JobCodeResponse rows declared inside frmEmployeeAdvancedSearch by their JobCode
    ''' field.
    ''' </summary>
    Friend Class JobCodeSorterByCode
        Implements System.Collections.Generic.IComparer(Of frmEmployeeAdvancedSearch.JobCodeResponse)

        Public Function Compare(ByVal x As frmEmployeeAdvancedSearch.JobCodeResponse, ByVal y As frmEmployeeAdvancedSearch.JobCodeResponse) As Integer Implements System.Collections.Generic.IComparer(Of frmEmployeeAdvancedSearch.JobCodeResponse).Compare
            Return String.Compare(x.JobCode, y.JobCode)
        End Function

    End Class

    ''' <summary>
    ''' Orders the same JobCodeResponse rows as JobCodeSorterByCode, but by JobCodeName.
    ''' </summary>
    Friend Class JobCodeSorterByName
        Implements System.Collections.Generic.IComparer(Of frmEmployeeAdvancedSearch.JobCodeResponse)

        Public Function Compare(ByVal x As frmEmployeeAdvancedSearch.JobCodeResponse, ByVal y As frmEmployeeAdvancedSearch.JobCodeResponse) As Integer Implements System.Collections.Generic.IComparer(Of frmEmployeeAdvancedSearch.JobCodeResponse).Compare
            Return String.Compare(x.JobCodeName, y.JobCodeName)
        End Function

    End Class
#End Region

#Region "Employee type"
    ''' <summary>
    ''' Orders employee types by Code. A row whose Code is Nothing sorts ahead of every other row,
    ''' even one whose Code is an empty string.
    ''' </summary>
    Friend Class EmployeeTypeSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_EMP_TYPE)

        Public Function Compare(ByVal x As M_EMP_TYPE, ByVal y As M_EMP_TYPE) As Integer Implements System.Collections.Generic.IComparer(Of M_EMP_TYPE).Compare
            Return String.Compare(x.Code, y.Code)
        End Function

    End Class

    ''' <summary>
    ''' Orders employee types by Name, using the same case-sensitive, culture-aware rules as the
    ''' other name comparers.
    ''' </summary>
    Friend Class EmployeeTypeSorterByName
        Implements System.Collections.Generic.IComparer(Of M_EMP_TYPE)

        Public Function Compare(ByVal x As M_EMP_TYPE, ByVal y As M_EMP_TYPE) As Integer Implements System.Collections.Generic.IComparer(Of M_EMP_TYPE).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class
#End Region

#Region "Report Code"
    ''' <summary>
    ''' Orders report codes by their Code text.
    ''' </summary>
    Friend Class ReportCodeSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_REPORT_CODE)

        Public Function Compare(ByVal x As M_REPORT_CODE, ByVal y As M_REPORT_CODE) As Integer Implements System.Collections.Generic.IComparer(Of M_REPORT_CODE).Compare
            Return String.Compare(x.Code, y.Code)
        End Function

    End Class

    ''' <summary>
    ''' Orders report codes by Name. Equal names compare as 0.
    ''' </summary>
    Friend Class ReportCodeSorterByName
        Implements System.Collections.Generic.IComparer(Of M_REPORT_CODE)

        Public Function Compare(ByVal x As M_REPORT_CODE, ByVal y As M_REPORT_CODE) As Integer Implements System.Collections.Generic.IComparer(Of M_REPORT_CODE).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class
#End Region

#Region "Ethnicity"
    ''' <summary>
    ''' Orders ethnicity rows by Code as plain text.
    ''' </summary>
    Friend Class EthnicitySorterByCode
        Implements System.Collections.Generic.IComparer(Of M_ETHNIC)

        Public Function Compare(ByVal x As M_ETHNIC, ByVal y As M_ETHNIC) As Integer Implements System.Collections.Generic.IComparer(Of M_ETHNIC).Compare
            Return String.Compare(x.Code, y.Code)
        End Function

    End Class

    ''' <summary>
    ''' Orders ethnicity rows by Name.
    ''' </summary>
    Friend Class EthnicitySorterByName
        Implements System.Collections.Generic.IComparer(Of M_ETHNIC)

        Public Function Compare(ByVal x As M_ETHNIC, ByVal y As M_ETHNIC) As Integer Implements System.Collections.Generic.IComparer(Of M_ETHNIC).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class
#End Region

#Region "Location"
    ''' <summary>
    ''' Orders locations by No, which is compared as text just like the district No field.
    ''' </summary>
    Friend Class LocationSorterByCode
        Implements System.Collections.Generic.IComparer(Of LOCATION)

        Public Function Compare(ByVal x As LOCATION, ByVal y As LOCATION) As Integer Implements System.Collections.Generic.IComparer(Of LOCATION).Compare
            Return String.Compare(x.No, y.No)
        End Function

    End Class

    ''' <summary>
    ''' Orders locations by Name.
    ''' </summary>
    Friend Class LocationSorterByName
        Implements System.Collections.Generic.IComparer(Of LOCATION)

        Public Function Compare(ByVal x As LOCATION, ByVal y As LOCATION) As Integer Implements System.Collections.Generic.IComparer(Of LOCATION).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class

#End Region

#Region "Job category"
    ''' <summary>
    ''' Orders job categories by Code.
    ''' </summary>
    Friend Class JobCategorySorterByCode
        Implements System.Collections.Generic.IComparer(Of M_JOB_CAT)

        Public Function Compare(ByVal x As M_JOB_CAT, ByVal y As M_JOB_CAT) As Integer Implements System.Collections.Generic.IComparer(Of M_JOB_CAT).Compare
            Return String.Compare(x.Code, y.Code)
        End Function

    End Class

    ''' <summary>
    ''' Orders job categories by Name.
    ''' </summary>
    Friend Class JobCategorySorterByName
        Implements System.Collections.Generic.IComparer(Of M_JOB_CAT)

        Public Function Compare(ByVal x As M_JOB_CAT, ByVal y As M_JOB_CAT) As Integer Implements System.Collections.Generic.IComparer(Of M_JOB_CAT).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class

#End Region

#Region "Bargaining Unit"
    ''' <summary>
    ''' Orders bargaining units by Code.
    ''' </summary>
    Friend Class BargainingUnitSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_BARG_UNIT)

        Public Function Compare(ByVal x As M_BARG_UNIT, ByVal y As M_BARG_UNIT) As Integer Implements System.Collections.Generic.IComparer(Of M_BARG_UNIT).Compare
            Return String.Compare(x.Code, y.Code)
        End Function

    End Class

    ''' <summary>
    ''' Orders bargaining units by Name.
    ''' </summary>
    Friend Class BargainingUnitSorterByName
        Implements System.Collections.Generic.IComparer(Of M_BARG_UNIT)

        Public Function Compare(ByVal x As M_BARG_UNIT, ByVal y As M_BARG_UNIT) As Integer Implements System.Collections.Generic.IComparer(Of M_BARG_UNIT).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class

#End Region

#Region "Termination Reason"
    ''' <summary>
    ''' Orders termination reasons by Code.
    ''' </summary>
    Friend Class TerminationReasonSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_TERM_CODE)

        Public Function Compare(ByVal x As M_TERM_CODE, ByVal y As M_TERM_CODE) As Integer Implements System.Collections.Generic.IComparer(Of M_TERM_CODE).Compare
            Return String.Compare(x.Code, y.Code)
        End Function

    End Class

    ''' <summary>
    ''' Orders termination reasons by Name.
    ''' </summary>
    Friend Class TerminationReasonSorterByName
        Implements System.Collections.Generic.IComparer(Of M_TERM_CODE)

        Public Function Compare(ByVal x As M_TERM_CODE, ByVal y As M_TERM_CODE) As Integer Implements System.Collections.Generic.IComparer(Of M_TERM_CODE).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class

#End Region

#Region "Pay Code"
    ''' <summary>
    ''' Orders pay codes by No. Like District and Location, the identifier here is the No field
    ''' rather than a Code field.
    ''' </summary>
    Friend Class PayCodeSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_PAY_CODE)

        Public Function Compare(ByVal x As M_PAY_CODE, ByVal y As M_PAY_CODE) As Integer Implements System.Collections.Generic.IComparer(Of M_PAY_CODE).Compare
            Return String.Compare(x.No, y.No)
        End Function

    End Class

    ''' <summary>
    ''' Orders pay codes by Name.
    ''' </summary>
    Friend Class PayCodeSorterByName
        Implements System.Collections.Generic.IComparer(Of M_PAY_CODE)

        Public Function Compare(ByVal x As M_PAY_CODE, ByVal y As M_PAY_CODE) As Integer Implements System.Collections.Generic.IComparer(Of M_PAY_CODE).Compare
            Return String.Compare(x.Name, y.Name)
        End Function

    End Class
#End Region

#Region "Control group"
    ''' <summary>
    ''' Orders control groups by McgGroup, which serves as this entity's code.
    ''' </summary>
    Friend Class ControlGroupSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_CONTROL_GROUP)

        Public Function Compare(ByVal x As M_CONTROL_GROUP, ByVal y As M_CONTROL_GROUP) As Integer Implements System.Collections.Generic.IComparer(Of M_CONTROL_GROUP).Compare
            Return String.Compare(x.McgGroup, y.McgGroup)
        End Function

    End Class

    ''' <summary>
    ''' Orders control groups by McgName.
    ''' </summary>
    Friend Class ControlGroupSorterByName
        Implements System.Collections.Generic.IComparer(Of M_CONTROL_GROUP)

        Public Function Compare(ByVal x As M_CONTROL_GROUP, ByVal y As M_CONTROL_GROUP) As Integer Implements System.Collections.Generic.IComparer(Of M_CONTROL_GROUP).Compare
            Return String.Compare(x.McgName, y.McgName)
        End Function

    End Class
#End Region

#Region "Retirement System"
    Friend Class RetirementSystemSorterByCode
        Implements System.Collections.Generic.IComparer(Of M_RET_SYSTEM)

        Public Function Compare(ByVal x As M_RET_SYSTEM, ByVal y As M_RET_SYSTEM) As Integer Implements System.Collections.Generic.IComparer(Of M_RET_SYSTEM).Compare
            ' Converts MrsCode to text before comparing, so codes sort by their string form. If
            ' MrsCode holds numbers, 12 sorts before 3.
            Return String.Compare(x.MrsCode.ToString(), y.MrsCode.ToString())
        End Function

    End Class

    ''' <summary>
    ''' Orders retirement systems by MrsName.
    ''' </summary>
    Friend Class RetirementSystemSorterByName
        Implements System.Collections.Generic.IComparer(Of M_RET_SYSTEM)

        Public Function Compare(ByVal x As M_RET_SYSTEM, ByVal y As M_RET_SYSTEM) As Integer Implements System.Collections.Generic.IComparer(Of M_RET_SYSTEM).Compare
            Return String.Compare(x.MrsName, y.MrsName)
        End Function

    End Class
#End Region

End Class
