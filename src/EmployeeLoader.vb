' Keeps track of which employees are open in data forms and keeps those forms, their window
' positions and their drop-down menus consistent with one another. The employee pool holds
' employees keyed by SSN, and an array copy of it sets the order that first, previous, next and
' last navigation follows. Every shown form is registered under a key built from SSN, header and
' mode text. A set of displayed employees and an SSN-to-hatch-color map sit beside that registry,
' and the navigation methods and the closed handler add or remove entries in all three together.
' Forms join through DataFormShownHandler, which subscribes DataFormClosedHandler, and each change
' to the registry is followed by refreshing the main form's menus and rebuilding every form's
' employee and jump-to drop-downs.
Imports TELTANORSystem.TELTANORNetShared.HistoryList
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Every member is Shared, so the pool, the form registry and the color map are a single set of
''' state for the whole application, reached only through these static members.
''' </summary>
Friend NotInheritable Class EmployeeLoader

    ''' <summary>
    ''' Text used by every YesNoCancel save prompt in this class: Yes saves, No drops the changes or
    ''' leaves them unsaved, and Cancel stops the current action.
    ''' </summary>
    Private Const STR_SaveDialog As String = "One or more of the dataforms have unsaved data. Do you want to save them before closing?"
    Private Const STR_SaveDialogHeading As String = "Save Dialog"
    ''' <summary>
    ''' Shown by RearrangeDataForms when the next cascade group would fit neither to the right nor
    ''' below on the primary screen.
    ''' </summary>
    Private Const STR_TooManyDataForms As String = _
        "There are too many open data forms to be rearranged. Please close a few dataforms and try again"
    Private Const STR_ReachedMaxEmployees As String = _
        "You have reached the maximum number of employees that can be simultaneously worked on. Please close one or more employee screen(s) to work on another employee."
    ''' <summary>
    ''' Compared with Form.Name in the header overload of IsEmployeeDisplayed, which scans
    ''' Application.OpenForms rather than the registry.
    ''' </summary>
    Private Const STR_DataForm As String = "DataForm"

    'Maintains a Unique Array of Employees
    Private Shared _EmployeePoolArray As Employee()
    'Maintain a pool of Employee Objects
    Private Shared _EmployeePool As Dictionary(Of String, Employee) = New Dictionary(Of String, Employee)
    'Maintains a pool & state of Employee Objects currently displayed in dataforms
    Private Shared _DisplayedEmployees As Dictionary(Of String, Employee) = New Dictionary(Of String, Employee)
    'Maintains a pool of currently displayed Dataforms
    Private Shared _DisplayedDataForms As Dictionary(Of String, TELTANORNetBase.IDataForm) = New Dictionary(Of String, TELTANORNetBase.IDataForm)
    'Maintains the unique hatchcolor for each employee based on SSN
    Private Shared _HatchColorDictionary As New Dictionary(Of String, System.Drawing.Color)

    ''' <summary>
    ''' Starts on WindowsColors, so hatch colors come from modGlobal._HatchColors and fore colors
    ''' from _HatchForeColors until EmpColorMode is set to the other mode.
    ''' </summary>
    Private Shared _ColorMode As modGlobal.ColorMode = modGlobal.ColorMode.WindowsColors

    Private Shared _RecentlyViewedEmployees As New Queue(Of Employee)

    ''' <summary>
    ''' Chooses the palette pair used by GetUniqueHatchColor and GetForeColorForHatchColor. Entries
    ''' already in the hatch map keep the colors they got, while fore-color lookups switch to the
    ''' other table at once.
    ''' </summary>
    Friend Shared Property EmpColorMode() As modGlobal.ColorMode
        'Using Windows Colors or Using Arbitrary Colors
        Get
            Return _ColorMode
        End Get
        Set(ByVal value As modGlobal.ColorMode)
            _ColorMode = value
        End Set
    End Property

    ''' <summary>
    ''' Getter hands out the live dictionary. Only the setter, AddEmployeeArrayToPool and
    ''' ClearEmployeePool rebuild the navigation array, so entries added straight through the getter
    ''' are not reached by first, previous, next or last navigation.
    ''' </summary>
    Friend Shared Property EmployeePool() As Dictionary(Of String, Employee)
        Get
            Return _EmployeePool
        End Get
        Set(ByVal Value As Dictionary(Of String, Employee))
            _EmployeePool = Value
            GenerateEmployeePoolArray(_EmployeePool)
        End Set
    End Property

    ''' <summary>
    ''' Copies the dictionary's values into _EmployeePoolArray in enumeration order, and that order
    ''' is the sequence the navigation methods step through. Example: three pooled employees give
    ''' indexes 0 to 2, so UBound is 2.
    ''' </summary>
    Private Shared Sub GenerateEmployeePoolArray(ByVal dic As Dictionary(Of String, Employee))
        If dic.Count = 0 Then
            ' An empty pool still gets a one-slot array holding Nothing. GetFirstEmployee and
            ' GetLastEmployee then read that Nothing slot and return Nothing instead of failing on
            ' the index.
            ReDim _EmployeePoolArray(0)
            Exit Sub
        End If
        ReDim _EmployeePoolArray(dic.Count - 1)
        ' The loop fills slots 0 to Count-1 in the same order the dictionary enumerates its
        ' values.
        Dim vEnumerator As Dictionary(Of String, Employee).ValueCollection.Enumerator = dic.Values.GetEnumerator()
        Dim i As Integer = 0

        Do While (vEnumerator.MoveNext)
            _EmployeePoolArray(i) = vEnumerator.Current
            i = i + 1
        Loop

    End Sub
    'Get a unique hatchcolor
    Private Shared Function GetUniqueHatchColor() As System.Drawing.Color
        ' Walks the active palette in order and takes the first color that no SSN in
        ' _HatchColorDictionary holds yet. The test is ContainsValue, so each check scans the
        ' whole map.
        Dim freeColor As System.Drawing.Color
        If EmpColorMode = modGlobal.ColorMode.WindowsColors Then
            For Each uc As System.Drawing.Color In modGlobal._HatchColors
                If Not _HatchColorDictionary.ContainsValue(uc) Then
                    freeColor = uc
                    Exit For
                End If
            Next
        Else
            For Each uc As System.Drawing.Color In modGlobal._Hatch16Colors
                If Not _HatchColorDictionary.ContainsValue(uc) Then
                    freeColor = uc
                    Exit For
                End If
            Next
        End If
        ' If every palette color is already in use, freeColor is never assigned and the default
        ' Color value (Color.Empty) comes back.
        Return freeColor
    End Function

    ''' <summary>
    ''' Finds the first entry in _HatchColorDictionary whose value equals the given hatch color and
    ''' returns the fore color at that entry's enumeration position in the matching fore-color
    ''' table. Colors not in the map get the default employee fore color.
    ''' </summary>
    Friend Shared Function GetForeColorForHatchColor(ByVal theHatchColor As System.Drawing.Color) As System.Drawing.Color
        ' Counts map entries passed, so the result depends on the map's enumeration position and
        ' not on where the color sits in its palette.
        Dim ctr As Integer = 0
        If EmpColorMode = modGlobal.ColorMode.WindowsColors Then 'Using Windows Colors
            If Not _HatchColorDictionary.ContainsValue(theHatchColor) Then
                Return modGlobal._DefaultEmployeeForeColor
            Else
                For Each kvp In _HatchColorDictionary
                    If kvp.Value = theHatchColor Then
                        ' Example: if the color belongs to the third entry enumerated, ctr is 2
                        ' and _HatchForeColors(2) is returned.
                        Return modGlobal._HatchForeColors(ctr)
                    End If
                    ctr += 1
                Next
            End If
        Else 'Using Arbitrary Colors
            If Not _HatchColorDictionary.ContainsValue(theHatchColor) Then
                Return modGlobal._DefaultEmployeeForeColor
            Else
                For Each kvp In _HatchColorDictionary
                    If kvp.Value = theHatchColor Then
                        Return modGlobal._Hatch16ForeColors(ctr)
                    End If
                    ctr += 1
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Click handler for items in a form's otherObsjDD drop-down. Each item's Tag is the Employee
    ''' set by UpdateDataformToolbarCombo, and the handler moves to that employee's form with the
    ''' same header.
    ''' </summary>
    Private Shared Sub GotoToolStripDropDownHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsi As ToolStripItem = CType(sender, ToolStripItem)
        ' The clicked item's OwnerItem is the drop-down button. Its parent strip's container
        ' control is the data form that owns the menu, cast to IDataForm.
        Dim callingDF As TELTANORNetBase.IDataForm = CType(tsi.OwnerItem.GetCurrentParent.GetContainerControl(), TELTANORNetBase.IDataForm)
        ' Matches by Employee reference and header only. Mode is not compared, so when the
        ' employee has that header open in several modes, the first one met in registry order is
        ' chosen.
        Dim dfToActivate As TELTANORNetBase.IDataForm = GetDataFormForEmployee(CType(tsi.Tag, Employee), callingDF.Header)
        ' The caller and the target swap places before activation, so the target appears where the
        ' user was looking.
        SwapFormPos(CType(callingDF, System.Windows.Forms.Form), CType(dfToActivate, System.Windows.Forms.Form))
        ActivateDataForm(dfToActivate)
    End Sub

    ''' <summary>
    ''' Exchanges the window places of two forms. If form2 is minimized, form1 is minimized and
    ''' form2 is restored to Normal before form2 takes form1's old location. Any exception from the
    ''' window calls is caught and ignored.
    ''' </summary>
    Private Shared Sub SwapFormPos(ByRef form1 As System.Windows.Forms.Form, ByRef form2 As System.Windows.Forms.Form)
        Try
            Dim prev_loc As Point = form1.Location
            ' A minimized form's Location is not a usable on-screen place, so the caller is not
            ' moved to it and is minimized instead.
            If form2.WindowState = FormWindowState.Minimized Then
                form1.WindowState = FormWindowState.Minimized
                form2.WindowState = FormWindowState.Normal
            Else
                form1.Location = form2.Location
            End If
            ' prev_loc was read before any change, so form2 always ends up where form1 started.
            form2.Location = prev_loc
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Click handler for items under a form's switchToTSM menu. Each Tag holds the target IDataForm
    ''' directly, as set by UpdateJumpToCombo.
    ''' </summary>
    Private Shared Sub JumpToHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsi As ToolStripItem = CType(sender, ToolStripItem)
        ' switchToTSM sits one level deeper than otherObsjDD, so two OwnerItem steps are needed to
        ' reach the item whose strip belongs to the calling form.
        Dim callingDF As TELTANORNetBase.IDataForm = CType(tsi.OwnerItem.OwnerItem.GetCurrentParent.GetContainerControl(), TELTANORNetBase.IDataForm)
        Dim dfToActivate As TELTANORNetBase.IDataForm = CType(tsi.Tag, TELTANORNetBase.IDataForm)
        SwapFormPos(CType(callingDF, System.Windows.Forms.Form), CType(dfToActivate, System.Windows.Forms.Form))
        ActivateDataForm(dfToActivate)
    End Sub

    ''' <summary>
    ''' Builds "Last, First M" from trimmed parts, and drops the middle initial together with its
    ''' space when it is blank. Example: LastName " Doe ", FirstName "Jane", MiddleInitial " " gives
    ''' "Doe, Jane".
    ''' </summary>
    Private Shared Function getDisplayedName(ByVal emp As Employee) As String
        Dim dispName As New System.Text.StringBuilder
        dispName.Append(Trim(emp.LastName))
        dispName.Append(",")
        dispName.Append(Space(1))
        dispName.Append(Trim(emp.FirstName))
        If Trim(emp.MiddleInitial) <> "" Then
            dispName.Append(Space(1))
            dispName.Append(Trim(emp.MiddleInitial))
        End If
        Return dispName.ToString
    End Function

    ''' <summary>
    ''' Looks up the hatch color assigned to the employee's SSN. An unknown SSN, or a failure such
    ''' as a Nothing employee, is swallowed and returns the default Color.
    ''' </summary>
    Friend Shared Function getColorCodeForemployee(ByVal emp As Employee) As System.Drawing.Color
        Dim retColor As System.Drawing.Color
        Try
            Dim empID As String = emp.SSN
            If _HatchColorDictionary.ContainsKey(empID) Then
                retColor = _HatchColorDictionary(empID)
            End If
        Catch ex As Exception
        End Try
        Return retColor
    End Function

    ''' <summary>
    ''' Pool lookup by SSN. A missing key returns Nothing, and any exception from the lookup, such
    ''' as a Nothing key, is caught and also returns Nothing.
    ''' </summary>
    Friend Shared Function getEmployeeFromID(ByVal id As String) As Employee
        Try
            If _EmployeePool.ContainsKey(id) Then
                Return _EmployeePool(id)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs when a registered form closes. It detaches the two handlers that DataFormShownHandler
    ''' attached, then removes the form's registry entry. If no remaining registered form shows the
    ''' same Employee instance, it also drops the employee from the displayed set and frees its
    ''' hatch color, then refreshes the main form's menus and every form's drop-downs.
    ''' </summary>
    Friend Shared Sub DataFormClosedHandler(ByVal sender As TELTANORNetBase.IDataForm, ByVal emp As Object, ByVal header As String)

        ' Detaching here balances the AddHandler calls in DataFormShownHandler, so a form that is
        ' shown again gets exactly one subscription of each handler.
        RemoveHandler sender.DataObjectChanged, AddressOf EmployeeChangedHandler
        RemoveHandler sender.DataFormClosed, AddressOf DataFormClosedHandler
        Try
            With _DisplayedDataForms
                Dim e As Employee = CType(emp, Employee)
                ' Rebuilds the registry key the same way the navigation methods do. Example: SSN
                ' "123", header "Pay" and mode text "M" give "123PayM".
                Dim key As String = e.SSN & header & sender.Mode.ToString
                If .ContainsKey(key) Then
                    .Remove(key)
                    ' IsEmployeeDisplayed compares instances with Is, so another form holding a
                    ' different object with the same SSN does not keep the employee in the
                    ' displayed set.
                    If Not IsEmployeeDisplayed(e) Then
                        Dim SSN As String = e.SSN
                        _DisplayedEmployees.Remove(SSN)
                        EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)
                        _HatchColorDictionary.Remove(SSN)
                    End If
                End If
            End With

            ' The main form is re-enabled on every close, whether or not the key was found, and
            ' the menus and both drop-down kinds are rebuilt to reflect the registry's new
            ' contents.
            EntryPoint._mainForm.Enabled = True
            EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

            UpdateDataformToolbarCombo()
            UpdateJumpToCombo()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One-shot handler for a form's first showing. It unsubscribes itself, attaches the change and
    ''' close handlers, and rebuilds all drop-downs so the new form and the existing forms list one
    ''' another.
    ''' </summary>
    Friend Shared Sub DataFormShownHandler(ByVal sender As TELTANORNetBase.IDataForm, ByVal emp As Object, ByVal header As String)

        ' Removing itself first means showing the same form again will not attach the change and
        ' close handlers a second time.
        RemoveHandler sender.DataFormShown, AddressOf DataFormShownHandler
        AddHandler sender.DataObjectChanged, AddressOf EmployeeChangedHandler
        AddHandler sender.DataFormClosed, AddressOf DataFormClosedHandler

        UpdateDataformToolbarCombo()
        UpdateJumpToCombo()
    End Sub

    ''' <summary>
    ''' Has no body, so raising DataObjectChanged does nothing here. It is still attached in
    ''' DataFormShownHandler and detached in DataFormClosedHandler.
    ''' </summary>
    Friend Shared Sub EmployeeChangedHandler(ByVal sender As TELTANORNetBase.IDataForm, ByVal oldEmp As Object, ByVal newEmp As Object)
    End Sub

    ''' <summary>
    ''' Moves the requesting form to the first pooled employee and returns that employee. A form
    ''' already open for that employee with the same header and mode is brought forward in the
    ''' requester's place. An employee already displayed under other headers gets the requester
    ''' re-keyed onto it. An employee shown nowhere takes over the requester's whole group of forms.
    ''' A requester that is not an IDataForm just receives the employee.
    ''' </summary>
    Friend Shared Function GetFirstEmployee(ByVal requester As Object) As Employee
        Dim currentForm As TELTANORNetBase.IDataForm = TryCast(requester, TELTANORNetBase.IDataForm)
        Dim destinationEmployee As Employee
        Try
            ' Before any pool has been set, the array is Nothing, and the resulting exception is
            ' caught and returned as Nothing.
            destinationEmployee = _EmployeePoolArray(0)
        Catch ex As Exception
            Return Nothing
        End Try

        ' Without a form to move, or with an empty pool whose single slot is Nothing, the lookup
        ' result is returned as is.
        If currentForm Is Nothing OrElse destinationEmployee Is Nothing Then
            Return destinationEmployee
        Else
            ' Case one: a registered form already shows the destination with this header and mode.
            ' The two forms swap locations and that form is activated, while the requester keeps
            ' its own employee and key.
            If _DisplayedDataForms.ContainsKey(destinationEmployee.SSN & currentForm.Header & currentForm.Mode.ToString) Then
                Dim prevLocation As Point = DirectCast(currentForm, System.Windows.Forms.Form).Location
                Dim responder As Form = CType(_DisplayedDataForms.Item(destinationEmployee.SSN & currentForm.Header & currentForm.Mode.ToString), Form)
                DirectCast(currentForm, System.Windows.Forms.Form).Location = responder.Location
                responder.Location = prevLocation
                responder.Activate()
            ElseIf _DisplayedEmployees.ContainsKey(destinationEmployee.SSN) Then
                If (currentForm.IsDirty) Then
                    ' Cancel returns the destination employee with nothing changed, so callers
                    ' cannot tell from the return value alone whether the move happened.
                    Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                    If (result = DialogResult.Cancel) Then
                        Return destinationEmployee
                    ElseIf (result = DialogResult.Yes) Then
                        currentForm.SaveData(Nothing)
                    Else
                        currentForm.ResetDirtyFlag()
                    End If
                End If
                ' If the requester is the last registered form for its current employee, that
                ' employee leaves the displayed set and its hatch color is freed, because no form
                ' will show it after the move.
                If EmployeeLoader.CountOpenDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee)) = 1 _
                                    Then
                    _DisplayedEmployees.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                    _HatchColorDictionary.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                End If
                ' The old key must be removed before CurrentDataObject changes, because the key is
                ' rebuilt from the current object's SSN. The form is then added again under the
                ' destination's key.
                _DisplayedDataForms.Remove(CType(currentForm.CurrentDataObject, Employee).SSN & currentForm.Header & _
                                           currentForm.Mode.ToString)
                currentForm.CurrentDataObject = destinationEmployee
                ' Takes the hatch color the destination already uses, which relies on every
                ' displayed employee having an entry in _HatchColorDictionary.
                currentForm.HatchColor = _HatchColorDictionary.Item(destinationEmployee.SSN)
                _DisplayedDataForms.Add(destinationEmployee.SSN & currentForm.Header & currentForm.Mode.ToString, _
                                        currentForm)
                EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)
                EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

                UpdateDataformToolbarCombo()
                UpdateJumpToCombo()
                currentForm.DisplayData()
            Else
                'Employee is free
                If IsEmployeeDirty(CType(currentForm.CurrentDataObject, Employee)) = True Then
                    ' Case three: the destination is shown nowhere. If any form of the current
                    ' employee is dirty, one prompt covers them all: Cancel returns without
                    ' changes, Yes saves every dirty form of that employee, and No goes ahead
                    ' without saving.
                    Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                    If (result = DialogResult.Cancel) Then
                        Return destinationEmployee
                    ElseIf (result = DialogResult.Yes) Then
                        SaveAllDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee))
                    End If
                End If
                'If keymap for SSN is present, then get that for use in the new Dictionaries
                Dim tmpKey As String = CType(currentForm.CurrentDataObject, Employee).SSN
                ' The whole group moves to the destination, so the hatch color moves from the old
                ' SSN to the new one. If the old SSN had no entry, the default Color is stored for
                ' the destination.
                Dim oldHatch As System.Drawing.Color
                If _HatchColorDictionary.ContainsKey(tmpKey) Then
                    oldHatch = _HatchColorDictionary(tmpKey)
                    _HatchColorDictionary.Remove(tmpKey)
                End If
                _HatchColorDictionary.Add(destinationEmployee.SSN, oldHatch)

                If _DisplayedEmployees.ContainsKey(tmpKey) Then
                    _DisplayedEmployees.Remove(tmpKey)
                End If
                ' The destination replaces the current employee in the displayed set, keeping one
                ' entry per employee group.
                _DisplayedEmployees.Add(destinationEmployee.SSN, destinationEmployee)

                ' Only case three records the destination as recently viewed on the main form.
                EntryPoint._mainForm.RecentlyViewedEmployeesListMgr.EnqueueEmployee(destinationEmployee)

                EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)

                ' Three parallel arrays hold, for each form of the current employee, the form
                ' itself, its old key and its new key built with the destination's SSN.
                Dim DFKeys() As String = Nothing
                Dim glbDFKeys() As String = Nothing
                Dim glbDFs() As TELTANORNetBase.IDataForm = Nothing
                Dim ctr As Integer = 0

                ' Collecting first and re-keying in a second loop is needed because a Dictionary
                ' cannot be changed while it is being enumerated. The match is by Employee
                ' reference, so the requester is one of the forms collected.
                For Each kvp In _DisplayedDataForms
                    If CType(kvp.Value.CurrentDataObject, Employee) Is _
                        CType(currentForm.CurrentDataObject, Employee) Then
                        ReDim Preserve glbDFs(ctr)
                        glbDFs(ctr) = _DisplayedDataForms.Item(kvp.Key)
                        ReDim Preserve glbDFKeys(ctr)
                        glbDFKeys(ctr) = kvp.Key
                        ReDim Preserve DFKeys(ctr)
                        DFKeys(ctr) = destinationEmployee.SSN & kvp.Value.Header & kvp.Value.Mode.ToString
                        ctr += 1
                    End If
                Next
                ' For each collected form, its old key is removed, the form is pointed at the
                ' destination and it is added under the new key. The requester is included, since
                ' its object is swapped in this loop.
                For ctr = LBound(DFKeys) To UBound(DFKeys)
                    _DisplayedDataForms.Remove(glbDFKeys(ctr))
                    glbDFs(ctr).CurrentDataObject = destinationEmployee
                    _DisplayedDataForms.Add(DFKeys(ctr), glbDFs(ctr))
                Next

                EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

                UpdateDataformToolbarCombo()
                UpdateJumpToCombo()

            End If

            Return destinationEmployee
        End If

    End Function

    ''' <summary>
    ''' Every other registered form showing an employee with emp's SSN gets emp as its object. Keys
    ''' are not rebuilt, so they keep the SSN they were registered with.
    ''' </summary>
    Friend Shared Sub BroadcastNameChangeToOtherDataForms(ByVal callingForm As TELTANORNetBase.IDataForm, ByVal emp As Employee)
        If _DisplayedDataForms Is Nothing OrElse _DisplayedDataForms.Count <= 0 Then
            Exit Sub
        Else
            For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IDataForm) In _DisplayedDataForms
                Dim currDF As TELTANORNetBase.IDataForm = kvp.Value
                Dim currEmp As Employee = TryCast(currDF.CurrentDataObject, Employee)
                If currDF IsNot callingForm AndAlso currEmp IsNot Nothing AndAlso currEmp.SSN = emp.SSN Then
                    currDF.CurrentDataObject = emp
                End If
            Next kvp
        End If
    End Sub

    ''' <summary>
    ''' Moves the requesting form to the employee before its current one in pool order and returns
    ''' that employee. It uses the same three cases as GetFirstEmployee. Example: for pool [A, B, C]
    ''' and a form on B, the target is A.
    ''' </summary>
    Friend Shared Function GetPreviousEmployee(ByVal requester As Object) As Employee
        Dim currentForm As TELTANORNetBase.IDataForm = TryCast(requester, TELTANORNetBase.IDataForm)
        If _EmployeePoolArray Is Nothing Then
            Return Nothing
        Else
            ' Array.IndexOf finds the position using Employee's Equals, so an object not taken
            ' from the current pool array gives -1.
            Dim index As Integer = Array.IndexOf(_EmployeePoolArray, CType(currentForm.CurrentDataObject, Employee))
            If index < 0 Then
                Return GetFirstEmployee(requester)
            ElseIf index = 0 Then
                Return GetFirstEmployee(requester)
            Else
                Dim destinationEmployee As Employee
                Try
                    ' index is at least 1 here, so index - 1 is a valid slot. The Try only guards
                    ' against the array changing size.
                    destinationEmployee = _EmployeePoolArray(index - 1)
                Catch ex As Exception
                    Return Nothing
                End Try
                ' From here on the same-header swap, displayed-employee re-key and free-employee
                ' group move run exactly as described in GetFirstEmployee.
                If currentForm IsNot Nothing Then
                    If _DisplayedDataForms.ContainsKey(destinationEmployee.SSN & currentForm.Header & _
                                                       currentForm.Mode.ToString) Then
                        Dim prevLocation As Point = DirectCast(currentForm, System.Windows.Forms.Form).Location
                        Dim responder As Form = CType(_DisplayedDataForms.Item(destinationEmployee.SSN & _
                                                       currentForm.Header & currentForm.Mode.ToString), Form)
                        DirectCast(currentForm, System.Windows.Forms.Form).Location = responder.Location
                        responder.Location = prevLocation
                        responder.Activate()
                    ElseIf _DisplayedEmployees.ContainsKey(destinationEmployee.SSN) Then
                        If (currentForm.IsDirty) Then
                            Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                            If (result = DialogResult.Cancel) Then
                                Return destinationEmployee
                            ElseIf (result = DialogResult.Yes) Then
                                currentForm.SaveData(Nothing)
                            Else
                                currentForm.ResetDirtyFlag()
                            End If
                        End If
                        If EmployeeLoader.CountOpenDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee)) = 1 _
                                            Then
                            _DisplayedEmployees.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                            _HatchColorDictionary.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                        End If
                        _DisplayedDataForms.Remove(CType(currentForm.CurrentDataObject, Employee).SSN & _
                                                   currentForm.Header & currentForm.Mode.ToString)
                        currentForm.CurrentDataObject = destinationEmployee
                        currentForm.HatchColor = _HatchColorDictionary.Item(destinationEmployee.SSN)
                        _DisplayedDataForms.Add(destinationEmployee.SSN & currentForm.Header & currentForm.Mode.ToString, _
                                                currentForm)
                        EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)
                        EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

                        UpdateDataformToolbarCombo()
                        UpdateJumpToCombo()
                        currentForm.DisplayData()
                    Else
                        'Employee is free
                        If IsEmployeeDirty(CType(currentForm.CurrentDataObject, Employee)) = True Then
                            ' As in GetFirstEmployee, a Cancel on this group prompt returns the
                            ' destination without moving any form.
                            Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                            If (result = DialogResult.Cancel) Then
                                Return destinationEmployee
                            ElseIf (result = DialogResult.Yes) Then
                                SaveAllDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee))
                            End If
                        End If
                        'If keymap for SSN is present, then get that for use in the new Dictionaries
                        Dim tmpKey As String = CType(currentForm.CurrentDataObject, Employee).SSN
                        Dim oldHatch As System.Drawing.Color
                        If _HatchColorDictionary.ContainsKey(tmpKey) Then
                            oldHatch = _HatchColorDictionary(tmpKey)
                            _HatchColorDictionary.Remove(tmpKey)
                        End If

                        _HatchColorDictionary.Add(destinationEmployee.SSN, oldHatch)

                        If _DisplayedEmployees.ContainsKey(tmpKey) Then
                            _DisplayedEmployees.Remove(tmpKey)
                        End If
                        _DisplayedEmployees.Add(destinationEmployee.SSN, destinationEmployee)

                        EntryPoint._mainForm.RecentlyViewedEmployeesListMgr.EnqueueEmployee(destinationEmployee)

                        EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)

                        Dim DFKeys() As String = Nothing
                        Dim glbDFKeys() As String = Nothing
                        Dim glbDFs() As TELTANORNetBase.IDataForm = Nothing
                        Dim ctr As Integer = 0

                        For Each kvp In _DisplayedDataForms
                            If CType(kvp.Value.CurrentDataObject, Employee) Is _
                                CType(currentForm.CurrentDataObject, Employee) Then
                                ReDim Preserve glbDFs(ctr)
                                glbDFs(ctr) = _DisplayedDataForms.Item(kvp.Key)
                                ReDim Preserve glbDFKeys(ctr)
                                glbDFKeys(ctr) = kvp.Key
                                ReDim Preserve DFKeys(ctr)
                                DFKeys(ctr) = destinationEmployee.SSN & kvp.Value.Header & kvp.Value.Mode.ToString
                                ctr += 1
                            End If
                        Next
                        ' Second pass of the two-phase re-key, so no form is removed from or added
                        ' to the registry while it is being enumerated.
                        For ctr = LBound(DFKeys) To UBound(DFKeys)
                            _DisplayedDataForms.Remove(glbDFKeys(ctr))
                            glbDFs(ctr).CurrentDataObject = destinationEmployee
                            _DisplayedDataForms.Add(DFKeys(ctr), glbDFs(ctr))

                        Next

                        EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

                        UpdateDataformToolbarCombo()
                        UpdateJumpToCombo()

                    End If
                End If

                Return destinationEmployee
            End If
        End If
    End Function

    ''' <summary>
    ''' Moves the requesting form to the employee after its current one in pool order and returns
    ''' that employee. For pool [A, B, C], B goes to C, while C is passed to GetLastEmployee and an
    ''' employee not found in the array goes to GetFirstEmployee.
    ''' </summary>
    Friend Shared Function GetNextEmployee(ByVal requester As Object) As Employee
        Dim currentForm As TELTANORNetBase.IDataForm = TryCast(requester, TELTANORNetBase.IDataForm)
        If _EmployeePoolArray Is Nothing Then
            Return Nothing
        Else
            Dim index As Integer = Array.IndexOf(_EmployeePoolArray, CType(currentForm.CurrentDataObject, Employee))
            If index < 0 Then
                Return GetFirstEmployee(requester)
            ElseIf index = UBound(_EmployeePoolArray) Then
                Return GetLastEmployee(requester)
            Else
                Dim destinationEmployee As Employee
                Try
                    ' index is below UBound here, so index + 1 stays inside the array.
                    destinationEmployee = _EmployeePoolArray(index + 1)
                Catch ex As Exception
                    Return Nothing
                End Try
                If currentForm IsNot Nothing Then
                    If _DisplayedDataForms.ContainsKey(destinationEmployee.SSN & currentForm.Header & _
                                                       currentForm.Mode.ToString) Then
                        Dim prevLocation As Point = DirectCast(currentForm, System.Windows.Forms.Form).Location
                        ' Unlike GetFirstEmployee, the responder is kept as an IDataForm and cast
                        ' to Form at each use, but the swap-and-activate result is the same.
                        Dim responder As TELTANORNetBase.IDataForm = _DisplayedDataForms.Item(destinationEmployee.SSN & _
                                                       currentForm.Header & currentForm.Mode.ToString)
                        DirectCast(currentForm, System.Windows.Forms.Form).Location = DirectCast(responder, System.Windows.Forms.Form).Location
                        DirectCast(responder, System.Windows.Forms.Form).Location = prevLocation
                        DirectCast(responder, System.Windows.Forms.Form).Activate()
                    ElseIf _DisplayedEmployees.ContainsKey(destinationEmployee.SSN) Then
                        If (currentForm.IsDirty) Then
                            Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                            If (result = DialogResult.Cancel) Then
                                Return destinationEmployee
                            ElseIf (result = DialogResult.Yes) Then
                                currentForm.SaveData(Nothing)
                            Else
                                currentForm.ResetDirtyFlag()
                            End If
                        End If
                        If EmployeeLoader.CountOpenDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee)) = 1 _
                                            Then
                            _DisplayedEmployees.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                            _HatchColorDictionary.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                        End If
                        _DisplayedDataForms.Remove(CType(currentForm.CurrentDataObject, Employee).SSN & _
                                                   currentForm.Header & currentForm.Mode.ToString)
                        currentForm.CurrentDataObject = destinationEmployee
                        currentForm.HatchColor = _HatchColorDictionary.Item(destinationEmployee.SSN)
                        _DisplayedDataForms.Add(destinationEmployee.SSN & currentForm.Header & currentForm.Mode.ToString, _
                                                currentForm)
                        EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)
                        EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

                        UpdateDataformToolbarCombo()
                        UpdateJumpToCombo()
                        currentForm.DisplayData()
                    Else
                        'Employee is free
                        If IsEmployeeDirty(CType(currentForm.CurrentDataObject, Employee)) = True Then
                            Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                            If (result = DialogResult.Cancel) Then
                                Return destinationEmployee
                            ElseIf (result = DialogResult.Yes) Then
                                SaveAllDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee))
                            End If
                        End If
                        'If keymap for SSN is present, then get that for use in the new Dictionaries
                        Dim tmpKey As String = CType(currentForm.CurrentDataObject, Employee).SSN
                        Dim oldHatch As System.Drawing.Color
                        If _HatchColorDictionary.ContainsKey(tmpKey) Then
                            oldHatch = _HatchColorDictionary(tmpKey)
                            _HatchColorDictionary.Remove(tmpKey)
                        End If

                        _HatchColorDictionary.Add(destinationEmployee.SSN, oldHatch)

                        If _DisplayedEmployees.ContainsKey(tmpKey) Then
                            _DisplayedEmployees.Remove(tmpKey)
                        End If
                        _DisplayedEmployees.Add(destinationEmployee.SSN, destinationEmployee)

                        EntryPoint._mainForm.RecentlyViewedEmployeesListMgr.EnqueueEmployee(destinationEmployee)

                        EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)

                        Dim DFKeys() As String = Nothing
                        Dim glbDFKeys() As String = Nothing
                        Dim glbDFs() As TELTANORNetBase.IDataForm = Nothing
                        Dim ctr As Integer = 0

                        For Each kvp In _DisplayedDataForms
                            If CType(kvp.Value.CurrentDataObject, Employee) Is _
                                CType(currentForm.CurrentDataObject, Employee) Then
                                ReDim Preserve glbDFs(ctr)
                                glbDFs(ctr) = _DisplayedDataForms.Item(kvp.Key)
                                ReDim Preserve glbDFKeys(ctr)
                                glbDFKeys(ctr) = kvp.Key
                                ReDim Preserve DFKeys(ctr)
                                DFKeys(ctr) = destinationEmployee.SSN & kvp.Value.Header & kvp.Value.Mode.ToString
                                ctr += 1
                            End If
                        Next
                        For ctr = LBound(DFKeys) To UBound(DFKeys)
                            _DisplayedDataForms.Remove(glbDFKeys(ctr))
                            glbDFs(ctr).CurrentDataObject = destinationEmployee
                            _DisplayedDataForms.Add(DFKeys(ctr), glbDFs(ctr))

                        Next

                        EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

                        UpdateDataformToolbarCombo()
                        UpdateJumpToCombo()

                    End If
                End If

                Return destinationEmployee
            End If
        End If
    End Function

    ''' <summary>
    ''' Moves the requesting form to the last pooled employee and returns it. An empty pool's single
    ''' Nothing slot, or a pool never set, returns Nothing, and a requester that is not an IDataForm
    ''' just receives the employee.
    ''' </summary>
    Friend Shared Function GetLastEmployee(ByVal requester As Object) As Employee
        Dim currentForm As TELTANORNetBase.IDataForm = TryCast(requester, TELTANORNetBase.IDataForm)
        Dim destinationEmployee As Employee
        Try
            ' UBound of the one-slot empty-pool array is 0, so an empty pool reads the Nothing
            ' slot.
            destinationEmployee = _EmployeePoolArray(UBound(_EmployeePoolArray))
        Catch ex As Exception
            Return Nothing
        End Try

        ' Unlike GetFirstEmployee, a Nothing destination returns before the requester is looked
        ' at.
        If destinationEmployee Is Nothing Then
            Return Nothing
        ElseIf currentForm IsNot Nothing Then
            If _DisplayedDataForms.ContainsKey(destinationEmployee.SSN & currentForm.Header & _
                                               currentForm.Mode.ToString) Then
                Dim prevLocation As Point = DirectCast(currentForm, System.Windows.Forms.Form).Location
                Dim responder As TELTANORNetBase.IDataForm = _DisplayedDataForms.Item(destinationEmployee.SSN & _
                                               currentForm.Header & currentForm.Mode.ToString)
                DirectCast(currentForm, System.Windows.Forms.Form).Location = DirectCast(responder, System.Windows.Forms.Form).Location
                DirectCast(responder, System.Windows.Forms.Form).Location = prevLocation
                DirectCast(responder, System.Windows.Forms.Form).Activate()
            ElseIf _DisplayedEmployees.ContainsKey(destinationEmployee.SSN) Then
                If (currentForm.IsDirty) Then
                    Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                    If (result = DialogResult.Cancel) Then
                        Return destinationEmployee
                    ElseIf (result = DialogResult.Yes) Then
                        currentForm.SaveData(Nothing)
                    Else
                        currentForm.ResetDirtyFlag()
                    End If
                End If
                If EmployeeLoader.CountOpenDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee)) = 1 _
                                    Then
                    _DisplayedEmployees.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                    _HatchColorDictionary.Remove(CType(currentForm.CurrentDataObject, Employee).SSN)
                End If
                ' The old key is removed while the form still holds its old employee, because the
                ' key is rebuilt from that employee's SSN.
                _DisplayedDataForms.Remove(CType(currentForm.CurrentDataObject, Employee).SSN & currentForm.Header & _
                                           currentForm.Mode.ToString)
                currentForm.CurrentDataObject = destinationEmployee
                currentForm.HatchColor = _HatchColorDictionary.Item(destinationEmployee.SSN)
                _DisplayedDataForms.Add(destinationEmployee.SSN & currentForm.Header & currentForm.Mode.ToString, _
                                        currentForm)
                EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)
                EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)
                UpdateDataformToolbarCombo()
                UpdateJumpToCombo()
                currentForm.DisplayData()
            Else
                'Employee is free
                If IsEmployeeDirty(CType(currentForm.CurrentDataObject, Employee)) = True Then
                    Dim result As DialogResult = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                    If (result = DialogResult.Cancel) Then
                        Return destinationEmployee
                    ElseIf (result = DialogResult.Yes) Then
                        SaveAllDataFormsForEmployee(CType(currentForm.CurrentDataObject, Employee))
                    End If
                End If
                'If keymap for SSN is present, then get that for use in the new Dictionaries
                Dim tmpKey As String = CType(currentForm.CurrentDataObject, Employee).SSN
                Dim oldHatch As System.Drawing.Color
                If _HatchColorDictionary.ContainsKey(tmpKey) Then
                    oldHatch = _HatchColorDictionary(tmpKey)
                    _HatchColorDictionary.Remove(tmpKey)
                End If
                _HatchColorDictionary.Add(destinationEmployee.SSN, oldHatch)

                If _DisplayedEmployees.ContainsKey(tmpKey) Then
                    _DisplayedEmployees.Remove(tmpKey)
                End If
                _DisplayedEmployees.Add(destinationEmployee.SSN, destinationEmployee)

                EntryPoint._mainForm.RecentlyViewedEmployeesListMgr.EnqueueEmployee(destinationEmployee)

                EntryPoint._mainForm.RefreshWindowMenu(_DisplayedEmployees)

                Dim DFKeys() As String = Nothing
                Dim glbDFKeys() As String = Nothing
                Dim glbDFs() As TELTANORNetBase.IDataForm = Nothing
                Dim ctr As Integer = 0

                For Each kvp In _DisplayedDataForms
                    If CType(kvp.Value.CurrentDataObject, Employee) Is _
                        CType(currentForm.CurrentDataObject, Employee) Then
                        ReDim Preserve glbDFs(ctr)
                        glbDFs(ctr) = _DisplayedDataForms.Item(kvp.Key)
                        ReDim Preserve glbDFKeys(ctr)
                        glbDFKeys(ctr) = kvp.Key
                        ReDim Preserve DFKeys(ctr)
                        DFKeys(ctr) = destinationEmployee.SSN & kvp.Value.Header & kvp.Value.Mode.ToString
                        ctr += 1
                    End If
                Next
                For ctr = LBound(DFKeys) To UBound(DFKeys)
                    _DisplayedDataForms.Remove(glbDFKeys(ctr))
                    glbDFs(ctr).CurrentDataObject = destinationEmployee
                    _DisplayedDataForms.Add(DFKeys(ctr), glbDFs(ctr))

                Next

                EntryPoint._mainForm.RefreshSubMenus(_DisplayedDataForms)

                UpdateDataformToolbarCombo()
                UpdateJumpToCombo()

            End If
        End If

        Return destinationEmployee
    End Function

    ''' <summary>
    ''' Counts registered forms whose object is this exact Employee instance. Navigation uses a
    ''' count of 1 to decide that the moving form is the employee's last one.
    ''' </summary>
    Friend Shared Function CountOpenDataFormsForEmployee(ByVal e As Employee) As Integer
        Dim count As Integer
        For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IDataForm) In _DisplayedDataForms
            If CType(kvp.Value.CurrentDataObject, Employee) Is e Then
                count += 1
            End If
        Next
        Return count

    End Function

    ''' <summary>
    ''' Adds each employee under its SSN unless that SSN is already pooled, so the first instance of
    ''' a duplicate SSN wins. The navigation array is rebuilt once after the loop, and a Nothing
    ''' argument leaves the pool and array untouched.
    ''' </summary>
    Friend Shared Sub AddEmployeeArrayToPool(ByVal empArray As Employee())
        If empArray IsNot Nothing Then
            For Each e As Employee In empArray
                If _EmployeePool Is Nothing Then
                    _EmployeePool.Add(e.SSN, e)
                Else
                    If Not _EmployeePool.ContainsKey(e.SSN) Then
                        _EmployeePool.Add(e.SSN, e)
                    End If
                End If
            Next
            ' Rebuilding after the loop keeps the array in step with the dictionary, which later
            ' navigation depends on.
            GenerateEmployeePoolArray(_EmployeePool)
        End If
    End Sub

    ''' <summary>
    ''' After clearing, the navigation array is the one-slot Nothing array, so first and last
    ''' navigation then return Nothing.
    ''' </summary>
    Friend Shared Sub ClearEmployeePool()
        _EmployeePool.Clear()
        GenerateEmployeePoolArray(_EmployeePool)
    End Sub

    ''' <summary>
    ''' Scans the registry for a form whose object is this exact instance. A form with no object is
    ''' skipped, and one whose object cannot be cast to Employee counts as no match.
    ''' </summary>
    Friend Shared Function IsEmployeeDisplayed(ByVal emp As Employee) As Boolean
        If _DisplayedDataForms Is Nothing Then
            Return False
        Else
            For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IDataForm) In _DisplayedDataForms
                If (kvp.Value.CurrentDataObject) IsNot Nothing Then
                    Dim tmpEmp As Employee = Nothing
                    Try
                        tmpEmp = CType(kvp.Value.CurrentDataObject, Employee)
                    Catch ex As Exception
                        tmpEmp = Nothing
                    End Try
                    If (tmpEmp IsNot Nothing) AndAlso (tmpEmp Is emp) Then
                        Return True
                    End If
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Searches Application.OpenForms by name rather than the registry, so it also sees data forms
    ''' that are open but not registered. Mode is ignored, and the cast assumes every form with that
    ''' name implements IDataForm.
    ''' </summary>
    Friend Shared Function IsEmployeeDisplayed(ByVal emp As Employee, ByVal header As String) As Boolean
        For Each f As Form In System.Windows.Forms.Application.OpenForms
            If f.Name = EmployeeLoader.STR_DataForm Then
                Dim currentForm As TELTANORNetBase.IDataForm = CType(f, TELTANORNetBase.IDataForm)
                If CType(currentForm.CurrentDataObject, Employee) Is emp AndAlso currentForm.Header = header Then
                    Return True
                End If
            End If
        Next f

        Return False
    End Function

    ''' <summary>
    ''' True when any registered form showing this exact instance is dirty. Navigation uses it to
    ''' decide whether an employee-wide save prompt is needed.
    ''' </summary>
    Friend Shared Function IsEmployeeDirty(ByVal emp As Employee) As Boolean
        For Each IDf As TELTANORNetBase.IDataForm In _DisplayedDataForms.Values
            If CType(IDf.CurrentDataObject, Employee) Is emp Then
                If IDf.IsDirty Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Same test limited to forms with the given header, so dirty forms of the same employee under
    ''' other headers are not counted.
    ''' </summary>
    Friend Shared Function IsEmployeeDirty(ByVal emp As Employee, ByVal header As String) As Boolean
        For Each IDf As TELTANORNetBase.IDataForm In _DisplayedDataForms.Values
            If CType(IDf.CurrentDataObject, Employee) Is emp Then
                If IDf.Header = header Then
                    If IDf.IsDirty Then
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function


    Private Shared Sub IssueWarning()
        MessageBox.Show("Conflicting SpeedLink(s) detected. Please close any open SpeedLinks to launch the Dataform", "Open Speedlinks detected", _
                                       MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
    End Sub

    ''' <summary>
    ''' Returns a copy of the registered forms in registry order, or Nothing when there are none,
    ''' never a zero-length array. Callers check for Nothing, and can close forms while walking the
    ''' copy even though DataFormClosedHandler removes registry entries.
    ''' </summary>
    Friend Shared Function GetAllOpenDataForms() As TELTANORNetBase.IDataForm()
        Dim ret As TELTANORNetBase.IDataForm() = Nothing
        Dim ctr As Integer = 0

        If _DisplayedDataForms Is Nothing Then
            Return Nothing
        ElseIf _DisplayedDataForms.Count = 0 Then
            Return Nothing
        Else
            For Each kvp In _DisplayedDataForms
                ReDim Preserve ret(ctr)
                ret(ctr) = kvp.Value
                ctr += 1
            Next

            Return ret
        End If
    End Function

    ''' <summary>
    ''' Closes every registered form. Clean forms close directly, while each dirty form gets its own
    ''' prompt because saveAskFlag is never set here. Cancel leaves that form open and moves on to
    ''' the next one.
    ''' </summary>
    Friend Shared Sub CloseAllOpenDataForms()
        Dim ret As TELTANORNetBase.IDataForm() = Nothing
        Dim ctr As Integer = 0
        Dim saveAskFlag As Boolean = False
        Dim returnedValue As DialogResult = DialogResult.None

        If _DisplayedDataForms Is Nothing OrElse _DisplayedDataForms.Count = 0 Then
            Exit Sub
        Else

            'Collect the dfs into an array
            For Each kvp In _DisplayedDataForms
                ReDim Preserve ret(ctr)
                ret(ctr) = kvp.Value
                ctr += 1
            Next

            ' Walks the copied array, because closing forms leads DataFormClosedHandler to remove
            ' entries from the registry during the loop.
            For Each iDF As TELTANORNetBase.IDataForm In ret
                If iDF.IsDirty Then
                    If Not saveAskFlag Then
                        returnedValue = MessageBox.Show(EmployeeLoader.STR_SaveDialog, _
                                                        EmployeeLoader.STR_SaveDialogHeading, _
                                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                        If returnedValue = DialogResult.Cancel Then
                            Continue For
                        ElseIf returnedValue = DialogResult.Yes Then
                            ' Yes saves before closing. No clears the dirty flag first, so closing
                            ' does not count as leaving unsaved data.
                            iDF.SaveData(Nothing)
                            DirectCast(iDF, System.Windows.Forms.Form).Close()
                        Else
                            iDF.ResetDirtyFlag()
                            DirectCast(iDF, System.Windows.Forms.Form).Close()
                        End If
                    End If
                Else
                    DirectCast(iDF, System.Windows.Forms.Form).Close()
                End If
            Next iDF
        End If
    End Sub

    ''' <summary>
    ''' Minimizes every registered form, working from a copied array in registry order.
    ''' </summary>
    Friend Shared Sub MinimizeAllOpenDataForms()
        Dim ret As TELTANORNetBase.IDataForm() = Nothing
        Dim ctr As Integer = 0

        If _DisplayedDataForms Is Nothing OrElse _DisplayedDataForms.Count = 0 Then
            Exit Sub
        Else
            For Each kvp In _DisplayedDataForms
                ReDim Preserve ret(ctr)
                ret(ctr) = kvp.Value
                ctr += 1
            Next

            For Each idf As TELTANORNetBase.IDataForm In ret
                DirectCast(idf, System.Windows.Forms.Form).WindowState = FormWindowState.Minimized
            Next

        End If
    End Sub

    ''' <summary>
    ''' Restores every registered form to Normal, which also un-maximizes any maximized form.
    ''' </summary>
    Friend Shared Sub ShowAllOpenDataForms()
        Dim ret As TELTANORNetBase.IDataForm() = Nothing
        Dim ctr As Integer = 0

        If _DisplayedDataForms Is Nothing OrElse _DisplayedDataForms.Count = 0 Then
            Exit Sub
        Else
            For Each kvp In _DisplayedDataForms
                ReDim Preserve ret(ctr)
                ret(ctr) = kvp.Value
                ctr += 1
            Next

            For Each idf As TELTANORNetBase.IDataForm In ret
                DirectCast(idf, System.Windows.Forms.Form).WindowState = FormWindowState.Normal
            Next

        End If
    End Sub

    ''' <summary>
    ''' Collects the registered forms whose object is this exact instance, in registry order.
    ''' Returns Nothing, not an empty array, when the employee has no registered forms.
    ''' </summary>
    Friend Shared Function GetAllDataFormsForEmployee(ByVal E As Employee) As TELTANORNetBase.IDataForm()

        Dim ret As TELTANORNetBase.IDataForm() = Nothing
        Dim ctr As Integer = 0

        For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IDataForm) In _DisplayedDataForms
            If CType(kvp.Value.CurrentDataObject, Employee) Is E Then
                ReDim Preserve ret(ctr)
                ret(ctr) = kvp.Value
                ctr += 1
            End If
        Next

        Return ret

    End Function

    ''' <summary>
    ''' Returns the first registered form for this instance with the given header, in registry
    ''' order, or Nothing if there is none. Mode is not compared.
    ''' </summary>
    Friend Shared Function GetDataFormForEmployee(ByVal E As Employee, ByVal header As String) As TELTANORNetBase.IDataForm
        Dim ret As TELTANORNetBase.IDataForm = Nothing
        For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IDataForm) In _DisplayedDataForms
            If CType(kvp.Value.CurrentDataObject, Employee) Is E AndAlso header = kvp.Value.Header Then
                Return kvp.Value
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Registry order is kept. With no match the result is Nothing rather than an empty array.
    ''' </summary>
    Friend Shared Function GetAllDataFormsForHeader(ByVal header As String) As TELTANORNetBase.IDataForm()
        'Returns all dataforms for a particular header
        Dim ret As TELTANORNetBase.IDataForm() = Nothing
        Dim ctr As Integer = 0

        For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IDataForm) In _DisplayedDataForms
            If kvp.Value.Header = header Then
                ReDim Preserve ret(ctr)
                ret(ctr) = kvp.Value
                ctr += 1
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' One entry per matching form, so an employee open under the same header in two modes appears
    ''' twice. Nothing is returned when no form has that header.
    ''' </summary>
    Friend Shared Function GetAllEmployeesForHeader(ByVal header As String) As Employee()
        'Returns all employees having a dataform for a particular header
        Dim ret As Employee() = Nothing
        Dim ctr As Integer = 0

        For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IDataForm) In _DisplayedDataForms
            If kvp.Value.Header = header Then
                ReDim Preserve ret(ctr)
                ret(ctr) = CType(kvp.Value.CurrentDataObject, Employee)
                ctr += 1
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Closes all of an employee's registered forms. Only the first dirty form prompts, and that
    ''' single answer is reused for every later dirty form: Cancel keeps all dirty forms open, while
    ''' clean forms still close.
    ''' </summary>
    Friend Shared Sub CloseAllDataFormsForEmployee(ByVal E As Employee)
        Dim ret As TELTANORNetBase.IDataForm() = GetAllDataFormsForEmployee(E)

        Dim saveAskFlag As Boolean = False
        Dim response As DialogResult

        For Each iDF As TELTANORNetBase.IDataForm In ret
            If iDF.IsDirty Then
                If Not saveAskFlag Then
                    response = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, _
                                               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                    saveAskFlag = True
                End If
                ' Runs for each dirty form with the stored response, including those after the one
                ' that raised the prompt.
                If response = DialogResult.Cancel Then
                    Continue For
                ElseIf response = DialogResult.Yes Then
                    iDF.SaveData(Nothing)
                Else
                    iDF.ResetDirtyFlag()
                End If
            End If
            DirectCast(iDF, System.Windows.Forms.Form).Close()
        Next iDF

    End Sub

    ''' <summary>
    ''' Saves only the dirty forms of this instance and closes nothing. Navigation calls it when the
    ''' user answers Yes to the group prompt.
    ''' </summary>
    Friend Shared Sub SaveAllDataFormsForEmployee(ByVal E As Employee)
        Dim ret As TELTANORNetBase.IDataForm() = GetAllDataFormsForEmployee(E)
        For Each iDF As TELTANORNetBase.IDataForm In ret
            If iDF.IsDirty Then
                iDF.SaveData(Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' GetAllDataFormsForEmployee returns Nothing when there is no form, which is why this method
    ''' checks for it.
    ''' </summary>
    Friend Shared Sub MinimizeAllDataFormsForEmployee(ByVal E As Employee)
        Dim ret As TELTANORNetBase.IDataForm() = GetAllDataFormsForEmployee(E)
        If ret IsNot Nothing Then
            For Each idf As TELTANORNetBase.IDataForm In ret
                DirectCast(idf, System.Windows.Forms.Form).WindowState = FormWindowState.Minimized
            Next
        End If
    End Sub

    Friend Shared Sub ShowAllDataFormsForEmployee(ByVal E As Employee)
        Dim ret As TELTANORNetBase.IDataForm() = GetAllDataFormsForEmployee(E)
        If ret IsNot Nothing Then
            For Each idf As TELTANORNetBase.IDataForm In ret
                DirectCast(idf, System.Windows.Forms.Form).WindowState = FormWindowState.Normal
            Next
        End If
    End Sub

    ''' <summary>
    ''' Closes every registered form whose object is not this instance. One prompt at the first
    ''' dirty form sets the answer for all of them, and Cancel keeps every dirty form open while
    ''' clean ones still close.
    ''' </summary>
    Friend Shared Sub CloseAllDataFormsForOtherEmployees(ByVal E As Employee)
        Dim ret As TELTANORNetBase.IDataForm() = GetAllOpenDataForms()

        Dim saveAskFlag As Boolean = False
        Dim response As DialogResult

        If ret IsNot Nothing Then

            For Each iDF As TELTANORNetBase.IDataForm In ret
                If CType(iDF.CurrentDataObject, Employee) IsNot E Then

                    If iDF.IsDirty Then
                        If Not saveAskFlag Then
                            response = MessageBox.Show(EmployeeLoader.STR_SaveDialog, EmployeeLoader.STR_SaveDialogHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                            saveAskFlag = True
                        End If
                        If response = DialogResult.Cancel Then
                            Continue For
                        ElseIf response = DialogResult.Yes Then
                            iDF.SaveData(Nothing)
                        Else
                            iDF.ResetDirtyFlag()
                        End If
                    End If
                    DirectCast(iDF, System.Windows.Forms.Form).Close()
                End If
            Next iDF
        End If
    End Sub

    ''' <summary>
    ''' Minimizes every form showing a different instance and leaves this employee's forms as they
    ''' are.
    ''' </summary>
    Friend Shared Sub MinimizeAllDataFormsForOtherEmployees(ByVal E As Employee)
        Dim ret As TELTANORNetBase.IDataForm() = GetAllOpenDataForms()
        If ret IsNot Nothing Then
            For Each iDF As TELTANORNetBase.IDataForm In ret
                If CType(iDF.CurrentDataObject, Employee) IsNot E Then
                    DirectCast(iDF, System.Windows.Forms.Form).WindowState = FormWindowState.Minimized
                End If
            Next iDF
        End If
    End Sub

    ''' <summary>
    ''' Restores every form showing a different instance to Normal and leaves this employee's forms
    ''' as they are.
    ''' </summary>
    Friend Shared Sub ShowAllDataFormsForOtherEmployees(ByVal E As Employee)
        Dim ret As TELTANORNetBase.IDataForm() = GetAllOpenDataForms()
        If ret IsNot Nothing Then
            For Each iDf As TELTANORNetBase.IDataForm In ret
                If CType(iDf.CurrentDataObject, Employee) IsNot E Then
                    DirectCast(iDf, System.Windows.Forms.Form).WindowState = FormWindowState.Normal
                End If
            Next iDf
        End If
    End Sub

    ''' <summary>
    ''' Cascades forms by employee group. Each form in a group steps 15 pixels right and down, then
    ''' the next group starts 30 pixels to the right at the top row, or wraps to a new band lower
    ''' down when the screen width runs out. The last form placed is activated.
    ''' </summary>
    Friend Shared Sub RearrangeDataForms()
        Dim left As Integer = 0
        Dim top As Integer = 0
        Dim xinnc As Integer = 15
        Dim yinnc As Integer = 15
        Dim lastForm As Form = Nothing
        Dim dataFormWidth As Integer
        Dim dataFormHeight As Integer

        ' Groups follow the enumeration order of _DisplayedEmployees, and each group holds that
        ' employee's forms in registry order.
        For Each kvp As KeyValuePair(Of String, Employee) In _DisplayedEmployees
            Dim ret As TELTANORNetBase.IDataForm() = GetAllDataFormsForEmployee(kvp.Value)
            For Each idf As Form In ret
                idf.WindowState = FormWindowState.Normal
                left = left + xinnc
                top = top + yinnc
                idf.Left = left
                idf.Top = top
                dataFormWidth = idf.Width
                dataFormHeight = idf.Height
                lastForm = idf
            Next
            ' The fit test uses the size of the group's last form. Example: width 600 after a
            ' two-form group that ends at left 30: 30 + 45 + 600 = 675, which fits on a 1920-wide
            ' area, so left becomes 60 and the next form lands at (75, 15).
            If (left + 3 * xinnc + dataFormWidth) <= Screen.PrimaryScreen.WorkingArea.Width Then
                left = left + 2 * xinnc
                top = 0
            ElseIf (top + 3 * yinnc + dataFormHeight) <= Screen.PrimaryScreen.WorkingArea.Height Then
                left = 0
                top = top + 2 * yinnc
            Else
                ' With no room either way, the user is warned and the groups not yet placed keep
                ' their current positions.
                MsgBox(STR_TooManyDataForms, MsgBoxStyle.Exclamation)
                Exit For
            End If
        Next kvp

        If lastForm IsNot Nothing Then lastForm.Activate()
    End Sub

    ''' <summary>
    ''' Brings a registered form to the front and restores it first if it is minimized. Forms not in
    ''' the registry are ignored.
    ''' </summary>
    Friend Shared Sub ActivateDataForm(ByVal df As TELTANORNetBase.IDataForm)
        If _DisplayedDataForms IsNot Nothing AndAlso _DisplayedDataForms.ContainsValue(df) Then
            ' ContainsValue only proves the form is registered. The lookup then uses df.ID as the
            ' key, so it needs ID to equal the SSN-header-mode key the form was added under.
            Dim frm As Form = TryCast(_DisplayedDataForms.Item(df.ID), Form)
            If frm IsNot Nothing Then
                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                frm.Activate()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds each registered form's otherObsjDD list with the other employees open under the
    ''' same header. Each item shows "Last, First M", carries the Employee in Tag and is handled by
    ''' GotoToolStripDropDownHandler.
    ''' </summary>
    Friend Shared Sub UpdateDataformToolbarCombo()
        Dim arr As TELTANORNetBase.IDataForm() = GetAllOpenDataForms()
        If arr Is Nothing OrElse arr.Length = 0 Then Exit Sub
        ' The Try wraps the whole loop, so an exception on one form silently stops the remaining
        ' forms from being rebuilt.
        Try
            For Each iDf As TELTANORNetBase.IDataForm In arr
                Dim tmpEmps As Employee() = GetAllEmployeesForHeader(iDf.Header)
                With iDf
                    ' Clearing first means that calling this after every registry change never
                    ' piles up stale or duplicate entries.
                    .otherObsjDD.DropDownItems.Clear()
                    For Each otherEmp As Employee In tmpEmps
                        ' Only the form's own employee instance is left out. Another instance with
                        ' the same SSN, or the same employee open under this header in another
                        ' mode, is still listed.
                        If CType(.CurrentDataObject, Employee) IsNot otherEmp Then
                            .otherObsjDD.DropDownItems.Add(getDisplayedName(otherEmp), Nothing, _
                                                      AddressOf GotoToolStripDropDownHandler).Tag = _
                                                      otherEmp
                        End If
                    Next
                End With
            Next iDf
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the live navigation array itself, so it reflects the next rebuild and can be Nothing
    ''' before any pool is set.
    ''' </summary>
    Public Shared ReadOnly Property EmployeePoolArray() As Employee()
        Get
            Return _EmployeePoolArray
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds each form's switchToTSM list with the employee's other open forms under different
    ''' headers. Each item's Tag is the target form, handled by JumpToHandler, and forms without
    ''' that menu are skipped.
    ''' </summary>
    Friend Shared Sub UpdateJumpToCombo()
        Dim arr As TELTANORNetBase.IDataForm() = GetAllOpenDataForms()
        If arr Is Nothing OrElse arr.Length = 0 Then Exit Sub

        For Each iDf As TELTANORNetBase.IDataForm In arr
            If iDf.switchToTSM Is Nothing Then
                Continue For
            Else
                Dim tmpDFs As TELTANORNetBase.IDataForm() = GetAllDataFormsForEmployee(CType(iDf.CurrentDataObject, Employee))
                With iDf
                    .switchToTSM.DropDownItems.Clear()
                    ' Enabled only when the employee has more than one registered form. Two forms
                    ' under the same header in different modes enable the menu even though neither
                    ' is listed.
                    If tmpDFs.Length > 1 Then
                        .switchToTSM.Enabled = True
                    Else : .switchToTSM.Enabled = False
                    End If
                    For Each tmpDF As TELTANORNetBase.IDataForm In tmpDFs
                        ' Headers are compared, not forms, so the form itself and any same-header
                        ' form in another mode are both left out.
                        If Not (iDf.Header = tmpDF.Header) Then
                            .switchToTSM.DropDownItems.Add(tmpDF.Header, Nothing, AddressOf JumpToHandler).Tag = _
                                                            tmpDF
                        End If
                    Next
                End With
            End If
        Next
    End Sub

End Class
