' Holds two independent pieces: a builder that formats three values into one fixed-width request
' string, and DTR, a process-wide store of lookup DataTables. AUTHORIZED_POSITION_REQUEST_BUFFER
' keeps its three values from construction and lays them out again each time ToString is called.
' DTR's tables are Shared, so every caller in the process reads and replaces the same set. Its
' properties hand out and take in copies only, so callers never hold a reference to the stored
' table itself.
Namespace EAManager

    ''' <summary>
    ''' Class describing the Authorized Position request. This class has three fields having a total size of 10 characters
    ''' (the employee's DI and FY, and Position Number).
    ''' </summary>
    Public Class AUTHORIZED_POSITION_REQUEST_BUFFER

        ''' <summary>
        ''' Set only by the constructor and never changed, so ToString returns the same text for the
        ''' same instance.
        ''' </summary>
        Private _theDI, _theFY, _thePositionNo As String
        ''' <summary>
        ''' Equals the field widths used in ToString, 2 + 2 + 6 = 10. It is passed only as the
        ''' StringBuilder's starting capacity and does not cap the result's length.
        ''' </summary>
        Private Shared ReadOnly BUFFERSIZE As Integer = 10


        ''' <summary>
        ''' Stores the arguments unchanged, with no length or Nothing check; width handling is left
        ''' to ToString.
        ''' </summary>
        Public Sub New(ByVal theDI As String, ByVal theFY As String, ByVal thePosNo As String)
            _theDI = theDI
            _theFY = theFY
            _thePositionNo = thePosNo
        End Sub

        ''' <summary>
        ''' The order of the three Append calls fixes the layout: DI, then FY, then position number.
        ''' If each call returns exactly its requested width, DI takes characters 1–2, FY 3–4 and
        ''' the position number 5–10. The DI call passes True as the last argument where the other
        ''' two pass False, so changing that flag changes only how DI is formatted.
        ''' </summary>
        Public Overrides Function ToString() As String
            'Builds the string content of this request

            Dim theBuffer As New System.Text.StringBuilder(BUFFERSIZE)

            'Add DI to the buffer
            theBuffer.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theDI, 2, Space(1), True))

            'Add FY to the buffer
            theBuffer.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theFY, 2, Space(1), False))

            ' The position number gets the widest slot, 6 characters, with the same space fill and
            ' flag as FY.
            theBuffer.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_thePositionNo, 6, Space(1), False))

            ' The result's length comes from what GetFixedLengthString returns, not from
            ' BUFFERSIZE.
            Return theBuffer.ToString
        End Function

    End Class

End Namespace

''' <summary>
''' Shared cache of lookup tables for the whole process. Until a setter is called, each table is
''' empty and has only a name.
''' </summary>
Public Class DTR
    ''' <summary>
    ''' A throwaway instance of each PERPAY type is created only to read its type name, so the table
    ''' is named exactly after the class, e.g. DISTRICT.
    ''' </summary>
    Private Shared _districtdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.DISTRICT().GetType.Name)
    Private Shared _retsysdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_RET_SYSTEM().GetType.Name)
    Private Shared _paycodedt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_PAY_CODE().GetType.Name)
    Private Shared _ethnicdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_ETHNIC().GetType.Name)
    Private Shared _leavegroupdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_ABT_LV_GROUP().GetType.Name)
    Private Shared _emptypedt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_EMP_TYPE().GetType.Name)
    Private Shared _jobcatdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_JOB_CAT().GetType.Name)
    Private Shared _paylocdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.LOCATION().GetType.Name)

    Private Shared _controlgrpdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_CONTROL_GROUP().GetType.Name)
    Private Shared _reportcodedt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_REPORT_CODE().GetType.Name)
    Private Shared _bargunitdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_BARG_UNIT().GetType.Name)
    Private Shared _termcodedt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_TERM_CODE().GetType.Name)

    'Custom table name due to field name JobCode is too big
    Private Shared _jobcodecdt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_JOB_CODE().GetType.Name & "_c")
    ''' <summary>
    ''' Same naming rule as above. The job-code table is the only one whose name adds a suffix to
    ''' the class name.
    ''' </summary>
    Private Shared _workcalendardt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.D_CALENDAR().GetType.Name)
    Private Shared _salaryscheduledt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.D_SCHEDULE().GetType.Name)
    Private Shared _payscheduledt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_PAY_SCHEDULE().GetType.Name)
    Private Shared _statdedprofiledt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_STA_DED_PROFLE().GetType.Name)
    Private Shared _paynamedt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_PAY_NAME().GetType.Name)
    Private Shared _pafcodedt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_PAF_CODES().GetType.Name)
    Private Shared _pafcategorydt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.M_PAF_CATEGORIES().GetType.Name)
    Private Shared _voldeddt As DataTable = New DataTable(New TELTANORSystem.Databases.PERPAY.VOL_DEDS().GetType.Name)

    ''' <summary>
    ''' Each property follows the same pattern: Get returns DataTable.Copy, which copies both
    ''' structure and rows, and Set stores a copy of the value passed in. Edits made to a table
    ''' after Get, or to the caller's table after Set, never reach the cache. Every read copies
    ''' every row.
    ''' </summary>
    Public Shared Property Bargunitdt() As DataTable
        Get
            Return _bargunitdt.Copy
        End Get
        Set(ByVal value As DataTable)
            ' value.Copy is called directly, so assigning Nothing raises a NullReferenceException
            ' and leaves the stored table unchanged.
            _bargunitdt = value.Copy
        End Set
    End Property

    Public Shared Property Controlgrpdt() As DataTable
        Get
            Return _controlgrpdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _controlgrpdt = value.Copy
        End Set
    End Property

    Public Shared Property Districtdt() As DataTable
        Get
            Return _districtdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _districtdt = value.Copy
        End Set
    End Property

    Public Shared Property Emptypedt() As DataTable
        Get
            Return _emptypedt.Copy
        End Get
        Set(ByVal value As DataTable)
            _emptypedt = value.Copy
        End Set
    End Property

    Public Shared Property Ethnicdt() As DataTable
        Get
            Return _ethnicdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _ethnicdt = value.Copy
        End Set
    End Property

    Public Shared Property Jobcatdt() As DataTable
        Get
            Return _jobcatdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _jobcatdt = value.Copy
        End Set
    End Property

    Public Shared Property Jobcodecdt() As DataTable
        Get
            Return _jobcodecdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _jobcodecdt = value.Copy
        End Set
    End Property

    Public Shared Property Leavegroupdt() As DataTable
        Get
            Return _leavegroupdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _leavegroupdt = value.Copy
        End Set
    End Property

    Public Shared Property Paycodedt() As DataTable
        Get
            Return _paycodedt.Copy
        End Get
        Set(ByVal value As DataTable)
            _paycodedt = value.Copy
        End Set
    End Property

    Public Shared Property Paylocdt() As DataTable
        Get
            Return _paylocdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _paylocdt = value.Copy
        End Set
    End Property

    Public Shared Property Paynamedt() As DataTable
        Get
            Return _paynamedt.Copy
        End Get
        Set(ByVal value As DataTable)
            _paynamedt = value.Copy
        End Set
    End Property

    Public Shared Property Payscheduledt() As DataTable
        Get
            Return _payscheduledt.Copy
        End Get
        Set(ByVal value As DataTable)
            _payscheduledt = value.Copy
        End Set
    End Property

    Public Shared Property Reportcodedt() As DataTable
        Get
            Return _reportcodedt.Copy
        End Get
        Set(ByVal value As DataTable)
            _reportcodedt = value.Copy
        End Set
    End Property

    Public Shared Property Retsysdt() As DataTable
        Get
            Return _retsysdt.Copy
        End Get
        Set(ByVal value As DataTable)
            _retsysdt = value.Copy
        End Set
    End Property

    Public Shared Property Salaryscheduledt() As DataTable
        Get
            Return _salaryscheduledt.Copy
        End Get
        Set(ByVal value As DataTable)
            _salaryscheduledt = value.Copy
        End Set
    End Property

    Public Shared Property Statdedprofiledt() As DataTable
        Get
            Return _statdedprofiledt.Copy
        End Get
        Set(ByVal value As DataTable)
            _statdedprofiledt = value.Copy
        End Set
    End Property

    Public Shared Property Termcodedt() As DataTable
        Get
            Return _termcodedt.Copy
        End Get
        Set(ByVal value As DataTable)
            _termcodedt = value.Copy
        End Set
    End Property

    Public Shared Property Workcalendardt() As DataTable
        Get
            Return _workcalendardt.Copy
        End Get
        Set(ByVal value As DataTable)
            _workcalendardt = value.Copy
        End Set
    End Property

    Public Shared Property PAFCodedt() As DataTable
        Get
            Return _pafcodedt.Copy
        End Get
        Set(ByVal value As DataTable)
            _pafcodedt = value.Copy
        End Set
    End Property

    Public Shared Property PAFCategorydt() As DataTable
        Get
            Return _pafcategorydt.Copy
        End Get
        Set(ByVal value As DataTable)
            _pafcategorydt = value.Copy
        End Set
    End Property

    ''' <summary>
    ''' Like every property here, a table changed after Get must be assigned back through Set before
    ''' other readers see the change.
    ''' </summary>
    Public Shared Property Voldeddt() As DataTable
        Get
            Return _voldeddt.Copy
        End Get
        Set(ByVal value As DataTable)
            _voldeddt = value.Copy
        End Set
    End Property

End Class
