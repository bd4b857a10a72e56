' Partial form class that holds the employee search spec, checks month/day masked input and
' implements the IDataForm contract. SaveData asks for a name, calls GetData, then stores a clone
' of SearchSpec in two parallel arrays that sit one slot below the matching item of the
' saved-searches combo box; combo item 0 is never matched as a saved entry. CurrentDataObject
' reads and replaces the same SearchSpec. Most lookup DataTable properties only hold references
' set by the caller. Several interface members return Nothing, Empty or False and ignore writes.
Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    Friend Property SearchSpec() As Employee.EMPLOYEE_SEARCH_SPEC_EX
        Get
            Return _SearchSpec
        End Get
        Set(ByVal value As Employee.EMPLOYEE_SEARCH_SPEC_EX)
            _SearchSpec = value
        End Set
    End Property


    ''' <summary>
    ''' Splits the mask text on "/", so the text must contain a slash or reading element 1 fails.
    ''' Both parts empty passes as valid. A day with no month also passes, because only a non-empty
    ''' month leads to checks. Each non-empty part must be digits, since Integer.Parse throws
    ''' otherwise. Example: "02/30" gives month 2 and day 30, and the combination check refuses it.
    ''' </summary>
    Private Function ValidateMMDDMask(ByVal theMskCtrl As MaskedTextBox) As Boolean
        Dim StringArray() As String
        Dim MM, DD As String
        Dim MMint, DDint As Integer
        Trim(theMskCtrl.Text)
        StringArray = Split(Trim(theMskCtrl.Text), "/")
        MM = StringArray(0)
        DD = StringArray(1)
        If String.IsNullOrEmpty(DD) AndAlso String.IsNullOrEmpty(MM) Then
            Return True
        End If
        If Not String.IsNullOrEmpty(MM) Then
            ' Only months above 12 are caught here. Month 0 goes on to
            ' ValidateMonthDateCombination, where the DateTime constructor throws and the result
            ' is False.
            If Integer.Parse(MM) > 12 Then
                MsgBox("Invalid Month", MsgBoxStyle.Critical)
                Return False
            Else
                If String.IsNullOrEmpty(DD) Then
                    MsgBox("Please specify the day", MsgBoxStyle.Critical)
                    Return False
                End If
                DDint = Integer.Parse(DD)
                MMint = Integer.Parse(MM)
                If Not ValidateMonthDateCombination(MMint, DDint) Then
                    MsgBox("Illegal month/day combination", MsgBoxStyle.Critical)
                    Return False
                End If
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Months other than February are checked by building a DateTime and treating any exception as
    ''' an illegal date. Example: 4/31 throws and returns False, while 4/30 returns True.
    ''' </summary>
    Private Function ValidateMonthDateCombination(ByVal MM As Integer, ByVal DD As Integer) As Boolean
        Dim dummyDate As DateTime
        Dim dummyYear As Integer = 2007
        If MM <> 2 Then

            Try
                dummyDate = New DateTime(dummyYear, MM, DD)
            Catch ex As Exception
                Return False
            End Try
            Return True
        Else
            ' February is checked apart from the constructor: only days 1 to 28 pass, so 2/29 is
            ' refused. The year is fixed because no other month's length depends on it.
            Return (DD > 0 AndAlso DD < 29)

        End If

    End Function


#Region "IDataForm Implementation"
    ''' <summary>
    ''' Clears the flag that IsDirty reports. No line in this file sets it back to True.
    ''' </summary>
    Public Sub ResetDirtyFlag() Implements TELTANORSystem.TELTANORNetBase.IDataForm.ResetDirtyFlag
        _isDirty = False
    End Sub

    ''' <summary>
    ''' The data argument is not used. An empty name from the prompt, including Cancel, leaves
    ''' everything unchanged. Names longer than 128 characters are cut to 128.
    ''' </summary>
    Public Sub SaveData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.SaveData
        Dim saveAsName As String
        Dim selectedIndex As Integer = tscmbSavedSearches.SelectedIndex
        Dim searchNameToPass As String = Nothing
        Dim idx As Integer
        ' The current combo text is offered as the default name only when an item past index 0 is
        ' selected.
        If selectedIndex > 0 Then
            searchNameToPass = tscmbSavedSearches.Text()
        End If
        saveAsName = InputBox("Please enter the name you want to save this search with:", "Saved Search Name Input", searchNameToPass)
        If Not String.IsNullOrEmpty(saveAsName) Then
            If saveAsName.Length > 128 Then
                saveAsName = saveAsName.Substring(0, 128)
            End If
            ' GetData runs before the matching and storing steps, so the clones below take
            ' whatever SearchSpec holds after that call.
            GetData(Nothing)

            idx = -1
            ' Exact, case-sensitive match on each item's text. Only the first match is used.
            For i As Integer = 0 To tscmbSavedSearches.Items.Count - 1
                If tscmbSavedSearches.Items(i).ToString = saveAsName Then
                    idx = i
                    Exit For
                End If
            Next
            ' Combo item i maps to array slot i - 1. Example: a name found at combo index 3
            ' overwrites slot 2. A match at index 0 fails this test and is handled as a new entry.
            If idx > 0 Then   ''means that we select one of the existing names, thus overwirte it.

                _SavedSearchesNamesArray(idx - 1) = saveAsName
                _SavedSearchesValuesArray(idx - 1) = CType(SearchSpec.Clone, Employee.EMPLOYEE_SEARCH_SPEC_EX)


            Else    ' else ..this is a brand new entry
                ' Eleven items means the head item plus ten saved searches. When full, the new
                ' entry overwrites slot 0 and combo item 1 instead of growing the list.
                If tscmbSavedSearches.Items.Count = 11 Then
                    _SavedSearchesNamesArray(0) = saveAsName
                    _SavedSearchesValuesArray(0) = CType(SearchSpec.Clone, Employee.EMPLOYEE_SEARCH_SPEC_EX)
                    tscmbSavedSearches.Items(1) = saveAsName
                Else
                    ' With n items, the new entry goes to slot n - 1 and is added as combo item n,
                    ' which keeps the one-slot offset. Example: 4 items gives slot 3 and new item
                    ' index 4.
                    _SavedSearchesNamesArray(tscmbSavedSearches.Items.Count - 1) = saveAsName
                    _SavedSearchesValuesArray(tscmbSavedSearches.Items.Count - 1) = CType(SearchSpec.Clone, Employee.EMPLOYEE_SEARCH_SPEC_EX)

                    tscmbSavedSearches.Items.Add(saveAsName)

                End If

            End If
            ' Set only after a named save, whether an entry was overwritten or added.
            _HasStuffChanged = True


        End If
    End Sub

    ''' <summary>
    ''' Always shown modal. When the caller is a Form, it becomes the dialog's owner.
    ''' </summary>
    Public Overloads Sub ShowForm(ByVal caller As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.ShowForm
        'The AdvancedSearch form is usually show modal for a select caller, so this below logic is not bad
        If TypeOf caller Is Form Then
            Me.ShowDialog(CType(caller, Form))
        Else
            Me.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' This and the other DataTable lookup properties below only store and return the reference
    ''' they are given.
    ''' </summary>
    Public Property Distdt() As DataTable
        Get
            Return _distdt
        End Get
        Set(value As DataTable)
            _distdt = value
        End Set
    End Property

    Public Property Controlgrpcdt() As DataTable
        Get
            Return _controlgrpcdt
        End Get
        Set(ByVal value As DataTable)
            _controlgrpcdt = value
        End Set
    End Property

    Public Property Banktrcdt() As DataTable
        Get
            Return _banktrcdt
        End Get
        Set(value As DataTable)
            _banktrcdt = value
        End Set
    End Property

    Public Property Bargunitcdt() As DataTable
        Get
            Return _bargunitcdt
        End Get
        Set(value As DataTable)
            _bargunitcdt = value
        End Set
    End Property

    Public Property Dpocdt() As DataTable
        Get
            Return _dpocdt
        End Get
        Set(value As DataTable)
            _dpocdt = value
        End Set
    End Property

    Public Property Emptypecdt() As DataTable
        Get
            Return _emptypecdt
        End Get
        Set(value As DataTable)
            _emptypecdt = value
        End Set
    End Property

    Public Property Ethniccdt() As DataTable
        Get
            Return _ethniccdt
        End Get
        Set(value As DataTable)
            _ethniccdt = value
        End Set
    End Property

    Public Property Jobcatcdt() As DataTable
        Get
            Return _jobcatcdt
        End Get
        Set(value As DataTable)
            _jobcatcdt = value
        End Set
    End Property

    Public Property Jobcodecdt() As DataTable
        Get
            Return _jobcodecdt
        End Get
        Set(value As DataTable)
            _jobcodecdt = value
        End Set
    End Property

    Public Property Leavegroupcdt() As DataTable
        Get
            Return _leavegroupcdt
        End Get
        Set(value As DataTable)
            _leavegroupcdt = value
        End Set
    End Property

    Public Property Termcodecdt() As DataTable
        Get
            Return _termcodecdt
        End Get
        Set(value As DataTable)
            _termcodecdt = value
        End Set
    End Property

    Public Property Workcalendarcdt() As DataTable
        Get
            Return _workcalendarcdt
        End Get
        Set(value As DataTable)
            _workcalendarcdt = value
        End Set
    End Property

    Public Property Workloccdt() As DataTable
        Get
            Return _workloccdt
        End Get
        Set(value As DataTable)
            _workloccdt = value
        End Set
    End Property

    Public Property Paycodecdt() As DataTable
        Get
            Return _paycodecdt
        End Get
        Set(value As DataTable)
            _paycodecdt = value
        End Set
    End Property

    Public Property Payloccdt() As DataTable
        Get
            Return _payloccdt
        End Get
        Set(value As DataTable)
            _payloccdt = value
        End Set
    End Property

    Public Property Paynamecdt() As DataTable
        Get
            Return _paynamecdt
        End Get
        Set(value As DataTable)
            _paynamecdt = value
        End Set
    End Property

    Public Property Payschedulecdt() As DataTable
        Get
            Return _payschedulecdt
        End Get
        Set(value As DataTable)
            _payschedulecdt = value
        End Set
    End Property
    ''' <summary>
    ''' Shared, so one value is seen by every instance of the form.
    ''' </summary>
    Public Shared Property POSCTLMODE() As POSCTL_MODE
        Get
            Return _POSCTLMODE
        End Get
        Set(ByVal value As POSCTL_MODE)
            _POSCTLMODE = value
        End Set
    End Property

    Public Property Racecdt() As DataTable
        Get
            Return _racecdt
        End Get
        Set(value As DataTable)
            _racecdt = value
        End Set
    End Property

    Public Property Reportcodecdt() As DataTable
        Get
            Return _reportcodecdt
        End Get
        Set(value As DataTable)
            _reportcodecdt = value
        End Set
    End Property
    Public Property Voldedcdt() As DataTable
        Get
            Return _voldedcdt
        End Get
        Set(value As DataTable)
            _voldedcdt = value
        End Set
    End Property
    Public Property Retsyscdt() As DataTable
        Get
            Return _retsyscdt
        End Get
        Set(value As DataTable)
            _retsyscdt = value
        End Set
    End Property

    Public Property Salaryschedulecdt() As DataTable
        Get
            Return _salaryschedulecdt
        End Get
        Set(value As DataTable)
            _salaryschedulecdt = value
        End Set
    End Property

    Public Property SelectedDist() As String
        Get
            Return _selectedDist
        End Get
        Set(value As String)
            _selectedDist = value
        End Set
    End Property

    Public Property SortMode() As MasterfileSortMode
        Get
            Return _sortMode
        End Get
        Set(value As MasterfileSortMode)
            _sortMode = value
        End Set
    End Property

    Public Property Statdedprofilecdt() As DataTable
        Get
            Return _statdedprofilecdt
        End Get
        Set(ByVal value As DataTable)
            _statdedprofilecdt = value
        End Set
    End Property

    ''' <summary>
    ''' Always Nothing.
    ''' </summary>
    Public ReadOnly Property switchToTSM() As ToolStripMenuItem Implements TELTANORSystem.TELTANORNetBase.IDataForm.switchToTSM
        Get
            Return Nothing
        End Get
    End Property


    Public Property CurrFY() As String
        Get
            Return _currFY
        End Get
        Set(ByVal value As String)
            _currFY = value
        End Set
    End Property

    ''' <summary>
    ''' Always reports Color.Empty. Assigned values are discarded.
    ''' </summary>
    Public Property HatchColor As Color Implements TELTANORSystem.TELTANORNetBase.IDataForm.HatchColor
        Get
            Return Color.Empty
        End Get
        Set(ByVal value As Color)

        End Set
    End Property
    ''' <summary>
    ''' Always Nothing. The setter ignores its value.
    ''' </summary>
    Public Property Header As String Implements TELTANORSystem.TELTANORNetBase.IDataForm.Header
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Always Nothing. The setter ignores its value.
    ''' </summary>
    Public Property ID As String Implements TELTANORSystem.TELTANORNetBase.IDataForm.ID
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Reads the same flag that ResetDirtyFlag clears.
    ''' </summary>
    Public ReadOnly Property IsDirty As Boolean Implements TELTANORSystem.TELTANORNetBase.IDataForm.IsDirty
        Get
            Return _isDirty
        End Get
    End Property

    ''' <summary>
    ''' The empty getter returns the Boolean default, False. The setter discards its value.
    ''' </summary>
    Public Property IsLinked As Boolean
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property LogonDist() As String
        Get
            Return _LogonDist
        End Get
        Set(ByVal value As String)
            _LogonDist = value
        End Set
    End Property


    ''' <summary>
    ''' The empty getter returns the enum's default value. Writes are ignored.
    ''' </summary>
    Public Property Mode() As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE Implements TELTANORSystem.TELTANORNetBase.IDataForm.Mode
        Get

        End Get
        Set(ByVal value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

        End Set
    End Property

    ''' <summary>
    ''' Always Nothing.
    ''' </summary>
    Public ReadOnly Property otherObsjDD As System.Windows.Forms.ToolStripDropDownButton Implements TELTANORSystem.TELTANORNetBase.IDataForm.otherObsjDD
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Holds the caller's array reference as given.
    ''' </summary>
    Public Property ControlsRepresentingDistDepedentFiles() As Control()

        Get
            Return _controlsRepresentingDeistDepedentFiles
        End Get
        Set(ByVal value As Control())
            _controlsRepresentingDeistDepedentFiles = value

        End Set
    End Property


    ''' <summary>
    ''' Reads and writes SearchSpec directly. The setter never leaves SearchSpec as Nothing.
    ''' </summary>
    Public Property CurrentDataObject() As Object Implements TELTANORSystem.TELTANORNetBase.IDataForm.CurrentDataObject
        Get
            Return SearchSpec
        End Get
        Set(ByVal value As Object)
            If Not value Is Nothing Then
                Try
                    ' A value of another type makes CType throw. The catch then replaces
                    ' SearchSpec with a new empty spec instead of keeping the old one.
                    SearchSpec = CType(value, Employee.EMPLOYEE_SEARCH_SPEC_EX)
                Catch ex As Exception

                    SearchSpec = New Employee.EMPLOYEE_SEARCH_SPEC_EX
                End Try
            Else
                ' Passing Nothing resets the search to a new empty spec.
                SearchSpec = New Employee.EMPLOYEE_SEARCH_SPEC_EX
            End If
        End Set
    End Property

    ''' <summary>
    ''' Constant False.
    ''' </summary>
    Public ReadOnly Property CloseCancelled As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Constant False.
    ''' </summary>
    Public ReadOnly Property ClosedBySpeedLinkTray As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Performs no checks and returns at once, whatever data is passed.
    ''' </summary>
    Public Sub ValidateData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.ValidateData

    End Sub
#End Region


End Class
