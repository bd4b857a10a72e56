' Runs the search form's startup, its reset and close handling, and the caching of up to ten saved
' searches. On Load the form sets up status strips and date pickers and hooks the masterfile
' callback. doStartUpSynchronization then loads pay names, requests masterfiles and pumps messages
' until the callback sets _MasterfilesReceived, after which it builds a de-duplicated district
' array, filters and loads the masterfiles, and wires the district and saved-search handlers.
' Saved searches live in two parallel ten-slot arrays: InitializeSavedSearchesArrays fills them
' from the SettingsAdvancedSearchNX name/value pairs, and DumpArrayData writes them back on
' closing. _DonotRespondToSavedSearchIndexChanged is raised around every programmatic change to
' the saved-search combo.
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases.PASSWORDMD
Imports System.Reflection.Assembly
Imports System.Environment

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

#Region "Generic Declarations"
#End Region

#Region "Code supporting Generic Form Functions"
    ''' <summary>
    ''' Resets every control that getAllControlsOnForm returns, choosing the reset by exact control
    ''' type. Each reset has its own empty Catch, so a control that throws is skipped and the loop
    ''' carries on with the rest.
    ''' </summary>
    Friend Sub ClearForm()
        Dim aryControls As ArrayList = getAllControlsOnForm(Me)

        For Each theControl As Control In aryControls
            ' GetType Is compares exact types, so a class derived from one of these controls
            ' matches none of the branches and is left untouched.
            If theControl.GetType Is GetType(TELTANORDateTimePicker) Then
                Dim theDTP As TELTANORDateTimePicker = theControl
                Try
                    theDTP.ClearDate()
                Catch ex As Exception
                End Try

            ElseIf theControl.GetType() Is GetType(TELTANORTextBox) Then
                ' The control is handled through its TextBox base; setting Text to Nothing leaves
                ' the box showing an empty string.
                Dim theTXTB As TextBox = theControl
                Try
                    theTXTB.Text = Nothing
                Catch ex As Exception
                End Try

            ElseIf theControl.GetType() Is GetType(TELTANORComboBox) Then
                Dim theCMB As TELTANORComboBox = theControl
                Try
                    ' The district combo is skipped, so the district that filters the loaded
                    ' masterfiles survives a clear.
                    If theCMB.Name = Me.cmbDistrict.Name Then
                        Continue For
                    End If
                    ' A combo with items goes back to its first entry; a combo with no items keeps
                    ' its current state.
                    If theCMB.Items.Count > 0 Then
                        theCMB.SelectedIndex = 0
                    Else
                        If Not theCMB.Items Is Nothing Then
                            If theCMB.Items.Count > 0 Then
                                theCMB.SelectedIndex = 0
                            Else
                                'do nothing
                            End If
                        Else
                            'do nothing
                        End If
                    End If
                Catch ex As Exception
                End Try
            ElseIf theControl.GetType Is GetType(Windows.Forms.MaskedTextBox) Then
                Try
                    Dim theMTB As MaskedTextBox = theControl
                    theMTB.Clear()
                Catch ex As Exception
                End Try
            End If
        Next

        ' The flag is raised around the programmatic reset so this selection change can be told
        ' apart from a user picking a saved search. It is lowered again afterwards even if the
        ' reset throws, because the Try swallows the error.
        _DonotRespondToSavedSearchIndexChanged = True
        Try
            ' Index 0 is the blank " " placeholder that LoadSavedSearches always adds first.
            If Me.tscmbSavedSearches.Items.Count > 0 Then Me.tscmbSavedSearches.SelectedIndex = 0
        Catch ex As Exception
        End Try
        _DonotRespondToSavedSearchIndexChanged = False
    End Sub
    Private Sub tsmPrintScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        ' The menu item and the toolbar button share this handler.
        TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tsmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExit.Click, tsbExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Unless a full close was requested, closing only hides the form and cancels the close, so the
    ''' same instance and its cached state can be shown again. For example, Exit calls Close with
    ''' _CloseFormCompletely still False, so the form is hidden, its caller is reactivated and
    ''' e.Cancel becomes True. CloseForm sets the flag first, so the close goes through.
    ''' </summary>
    Private Sub frmEmployeeAdvancedSearchEx_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The arrays are copied into the settings before SaveAdvancedSearchesX runs, so what gets
        ' saved is the current list, including deletions made through DeleteData.
        DumpArrayData()
        ' When the application itself is shutting down, the close is allowed so the form does not
        ' block the exit.
        If __AppIsClosing Then
            _CloseFormCompletely = True
        Else
            Me.Hide()
            If _callerForm IsNot Nothing Then
                Try
                    _callerForm.Activate()
                Catch ex As Exception
                End Try
            End If
        End If
        ' Runs on both paths, so the saved searches are persisted on every close attempt, not only
        ' on a final close.
        _mainForm.SaveAdvancedSearchesX()
        e.Cancel = Not (_CloseFormCompletely)
    End Sub

    ''' <summary>
    ''' Order matters here: the DoneGettingMF handler is attached and _MasterfilesReceived is reset
    ''' before doStartUpSynchronization, which loops until that flag turns True. Attaching the
    ''' handler later could miss the completion and leave the wait loop spinning.
    ''' </summary>
    Private Sub frmEmployeeAdvancedSearchEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'create the status strips
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.[Nothing], TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.ViewOnlyMode)

        Call ChangeDatePickerStyle(Me, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Calendar)

        'set up the callback procedure for receiving master files
        AddHandler _XDSCB.DoneGettingMF, AddressOf _XDSCB_DoneGettingMFEx
        _MasterfilesReceived = False
        'synchronize masterfiles
        doStartUpSynchronization()
        'put all drop downs on this form
        LoadHardCodedDropDowns()
        'load captions for all miscellaneous dates (and enable / disable as necessary)
        LoadMiscellaneousDateCaption()


    End Sub
#End Region

    ''' <summary>
    ''' Copies the ten cached slots into the ten settings pairs. Each slot has its own Try, so a
    ''' Nothing or short names array gives Nothing names rather than an exception.
    ''' </summary>
    Private Sub DumpArrayData()
        'get the items

        Try
            SettingsAdvancedSearch1XName = _SavedSearchesNamesArray(0)
        Catch ex As Exception
            SettingsAdvancedSearch1XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch2XName = _SavedSearchesNamesArray(1)
        Catch ex As Exception
            SettingsAdvancedSearch2XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch3XName = _SavedSearchesNamesArray(2)
        Catch ex As Exception
            SettingsAdvancedSearch3XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch4XName = _SavedSearchesNamesArray(3)
        Catch ex As Exception
            SettingsAdvancedSearch4XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch5XName = _SavedSearchesNamesArray(4)
        Catch ex As Exception
            SettingsAdvancedSearch5XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch6XName = _SavedSearchesNamesArray(5)
        Catch ex As Exception
            SettingsAdvancedSearch6XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch7XName = _SavedSearchesNamesArray(6)
        Catch ex As Exception
            SettingsAdvancedSearch7XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch8XName = _SavedSearchesNamesArray(7)
        Catch ex As Exception
            SettingsAdvancedSearch8XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch9XName = _SavedSearchesNamesArray(8)
        Catch ex As Exception
            SettingsAdvancedSearch9XName = Nothing
        End Try

        Try
            SettingsAdvancedSearch10XName = _SavedSearchesNamesArray(9)
        Catch ex As Exception
            SettingsAdvancedSearch10XName = Nothing
        End Try

        ' A value is written only for a named slot. If serialising throws (for example a Nothing
        ' spec), an empty EMPLOYEE_SEARCH_SPEC_EX is serialised in its place. For an unnamed slot
        ' the old value setting is left as it was, which is harmless because
        ' InitializeSavedSearchesArrays reads a value only when its name is set.
        If Not SettingsAdvancedSearch1XName Is Nothing Then
            Try
                SettingsAdvancedSearch1XValue = _SavedSearchesValuesArray(0).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch1XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch2XName Is Nothing Then
            Try
                SettingsAdvancedSearch2XValue = _SavedSearchesValuesArray(1).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch2XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If
        If Not SettingsAdvancedSearch3XName Is Nothing Then
            Try
                SettingsAdvancedSearch3XValue = _SavedSearchesValuesArray(2).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch3XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch4XName Is Nothing Then
            Try
                SettingsAdvancedSearch4XValue = _SavedSearchesValuesArray(3).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch4XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch5XName Is Nothing Then
            Try
                SettingsAdvancedSearch5XValue = _SavedSearchesValuesArray(4).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch5XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch6XName Is Nothing Then
            Try
                SettingsAdvancedSearch6XValue = _SavedSearchesValuesArray(5).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch6XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch7XName Is Nothing Then
            Try
                SettingsAdvancedSearch7XValue = _SavedSearchesValuesArray(6).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch7XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch8XName Is Nothing Then
            Try
                SettingsAdvancedSearch8XValue = _SavedSearchesValuesArray(7).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch8XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch9XName Is Nothing Then
            Try
                SettingsAdvancedSearch9XValue = _SavedSearchesValuesArray(8).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch9XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If

        If Not SettingsAdvancedSearch10XName Is Nothing Then
            Try
                SettingsAdvancedSearch10XValue = _SavedSearchesValuesArray(9).ToString(False)
            Catch ex As Exception
                SettingsAdvancedSearch10XValue = New Employee.EMPLOYEE_SEARCH_SPEC_EX().ToString(False)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Startup sequence that must finish before the form is usable. The wait loop has no timeout,
    ''' so it returns only after the masterfile callback sets _MasterfilesReceived.
    ''' Application.DoEvents keeps the window painting and lets that callback be processed while the
    ''' loop waits.
    ''' </summary>
    Private Sub doStartUpSynchronization()
        'load dropdowns etc
        DisplayMessage("Synchronizing masterfiles for first time run, please wait...")
        LoadPaynames()
        SynchronizeMasterFilesEx()

        'wait for masterfiles to arrive
        Do Until _MasterfilesReceived
            '--wait
            Application.DoEvents()
        Loop

        'create the array of districts
        Dim currDistrictObj As DISTRICT = Nothing
        ' Builds _DistrictsArray from the dictionary values, growing it by one with ReDim Preserve
        ' for each district kept. A district whose No is already in the array is skipped. Example:
        ' values with No 1, 2, 1 give an array of [1, 2] and ctr ends at 2.
        Dim ctr As Integer = 0
        For Each currDistrictObj In _DistrictsDictionary.Values
            If _DistrictsArray Is Nothing Then
                ReDim Preserve _DistrictsArray(ctr)
                _DistrictsArray(ctr) = currDistrictObj
                ctr += 1
            Else
                If IsDuplicateDistrict(currDistrictObj) Then Continue For
                ReDim Preserve _DistrictsArray(ctr)
                _DistrictsArray(ctr) = currDistrictObj
                ctr += 1
            End If
        Next

        ' Filtering by SelectedDist has to happen before LoadMasterFileDataEx, so the dropdowns
        ' are filled with data for that district only.
        DisplayMessage("Filtering masterfiles, please wait...")
        ' We need to get the first district upon initialization for searching
        FilterMasterFilesByDistrictEx(SelectedDist)
        DisplayMessage("Loading masterfiles, please wait...")
        LoadMasterFileDataEx(True, False, False)

        'add event handler needed for the district drop down only see note in procedure)
        AddHandler cmbDistrict.SelectedIndexChanged, AddressOf handleDistrictChange

        'set up the caching for saved searches
        Call InitializeSavedSearchesArrays()
        ' Must follow InitializeSavedSearchesArrays, because the combo is filled from
        ' _SavedSearchesNamesArray. The selection handler is attached only afterwards, so the
        ' initial fill raises no saved-search reaction.
        Call LoadSavedSearches()
        AddHandler Me.tscmbSavedSearches.SelectedIndexChanged, AddressOf handleSavedSearchIndexChanged
        ClearMessage()

        'set up the asynchronous callbacks (if any), don't do this until after the masterfiles are received
        '- (this will mean a system hung if we haven't received this masterfile)
        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.RegisterXDSCallBack(EntryPoint._XDSCB)
    End Sub
    ''' <summary>
    ''' Refills Paynamecdt with pay names for CurrFY, fetched through the socket proxy, then binds
    ''' the table to ucPayName. Any exception is swallowed, so a failed fetch leaves the table
    ''' cleared and the dropdown with whatever table it already had.
    ''' </summary>
    Private Sub LoadPaynames()
        Try
            'get the options datatable
            Dim dt As DataTable = Me.Paynamecdt
            dt.Clear()


            'get the matching default list of data
            Dim Payname_Request As New PAYNAME_REQUEST_BUFFER(Me.CurrFY)
            ' A Nothing result adds no rows, leaving the table empty but still valid for binding.
            Dim payrec As PAYNAME_RECORD() = GetPaynames(_MySocketProxy, _
                                                          Payname_Request, _
                                                          Nothing)


            'populate the default options
            If payrec IsNot Nothing Then
                For Each rec As PAYNAME_RECORD In payrec
                    ' The pay name code is stored in both columns, so the code is shown whichever
                    ' of the two columns is used for sorting or display.
                    dt.Rows.Add(New Object() {rec.PayNameCode, rec.PayNameCode})
                Next
            End If

            'accept the unfiltered rows
            dt.AcceptChanges()


            'turn off the datatable
            dt = Nothing

            'fill the dropdown and turn it off
            With Me.ucPayName
                'reset the field object in order to reset SQL object
                .ClearField()
                'Note: if we reset SQL then we need to reset the sort .  We need to do this
                'since the assignment of the data table to the control can change the sort.

                'Since we are using the dropdown also use it for the options dropdown

                ' Sort datatable 
                Me.Paynamecdt.DefaultView.Sort = IIf(Me.SortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode, "Value ASC", "D ASC")


                'set the data table if not already done
                If .CurrDataTable Is Nothing Then
                    ' The table is assigned only on the first load. Later calls refill the same
                    ' table instance, and that is enough for the dropdown to show the new rows.
                    .CurrDataTable = Me.Paynamecdt
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the saved-search combo: the blank placeholder first, then each non-Nothing name in
    ''' slot order. Example: slots "A", Nothing, "B" give the items " ", "A", "B", so combo index k
    ''' is the k-th named slot, not slot k - 1, when there are gaps.
    ''' </summary>
    Private Sub LoadSavedSearches()
        _DonotRespondToSavedSearchIndexChanged = True
        With Me.tscmbSavedSearches
            'load conditions dropdown
            .Items.Clear()
            .Items.Add(" ")
            For Each sn As String In _SavedSearchesNamesArray
                If Not sn Is Nothing Then .Items.Add(sn)
            Next
            ' Selecting the placeholder happens while the flag is raised, so no saved search is
            ' applied during the rebuild.
            .SelectedIndex = 0
        End With
        _DonotRespondToSavedSearchIndexChanged = False
    End Sub
    ''' <summary>
    ''' New String(9) creates ten slots, indices 0 to 9, one per settings pair. Both arrays are
    ''' replaced, so any earlier cache is discarded.
    ''' </summary>
    Private Sub InitializeSavedSearchesArrays()
        _SavedSearchesNamesArray = New String(9) {}
        _SavedSearchesValuesArray = New Employee.EMPLOYEE_SEARCH_SPEC_EX(9) {}
        If SettingsAdvancedSearch1XName IsNot Nothing Then _SavedSearchesNamesArray(0) = SettingsAdvancedSearch1XName Else _SavedSearchesNamesArray(0) = Nothing
        If SettingsAdvancedSearch2XName IsNot Nothing Then _SavedSearchesNamesArray(1) = SettingsAdvancedSearch2XName Else _SavedSearchesNamesArray(1) = Nothing
        If SettingsAdvancedSearch3XName IsNot Nothing Then _SavedSearchesNamesArray(2) = SettingsAdvancedSearch3XName Else _SavedSearchesNamesArray(2) = Nothing
        If SettingsAdvancedSearch4XName IsNot Nothing Then _SavedSearchesNamesArray(3) = SettingsAdvancedSearch4XName Else _SavedSearchesNamesArray(3) = Nothing
        If SettingsAdvancedSearch5XName IsNot Nothing Then _SavedSearchesNamesArray(4) = SettingsAdvancedSearch5XName Else _SavedSearchesNamesArray(4) = Nothing
        If SettingsAdvancedSearch6XName IsNot Nothing Then _SavedSearchesNamesArray(5) = SettingsAdvancedSearch6XName Else _SavedSearchesNamesArray(5) = Nothing
        If SettingsAdvancedSearch7XName IsNot Nothing Then _SavedSearchesNamesArray(6) = SettingsAdvancedSearch7XName Else _SavedSearchesNamesArray(6) = Nothing
        If SettingsAdvancedSearch8XName IsNot Nothing Then _SavedSearchesNamesArray(7) = SettingsAdvancedSearch8XName Else _SavedSearchesNamesArray(7) = Nothing
        If SettingsAdvancedSearch9XName IsNot Nothing Then _SavedSearchesNamesArray(8) = SettingsAdvancedSearch9XName Else _SavedSearchesNamesArray(8) = Nothing
        If SettingsAdvancedSearch10XName IsNot Nothing Then _SavedSearchesNamesArray(9) = SettingsAdvancedSearch10XName Else _SavedSearchesNamesArray(9) = Nothing

        ' A stored value is parsed only when its slot has a name. An unnamed slot stays Nothing
        ' even if an old value string is still stored in the settings.
        If SettingsAdvancedSearch1XName IsNot Nothing Then _SavedSearchesValuesArray(0) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch1XValue) Else _SavedSearchesValuesArray(0) = Nothing
        If SettingsAdvancedSearch2XName IsNot Nothing Then _SavedSearchesValuesArray(1) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch2XValue) Else _SavedSearchesValuesArray(1) = Nothing
        If SettingsAdvancedSearch3XName IsNot Nothing Then _SavedSearchesValuesArray(2) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch3XValue) Else _SavedSearchesValuesArray(2) = Nothing
        If SettingsAdvancedSearch4XName IsNot Nothing Then _SavedSearchesValuesArray(3) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch4XValue) Else _SavedSearchesValuesArray(3) = Nothing
        If SettingsAdvancedSearch5XName IsNot Nothing Then _SavedSearchesValuesArray(4) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch5XValue) Else _SavedSearchesValuesArray(4) = Nothing
        If SettingsAdvancedSearch6XName IsNot Nothing Then _SavedSearchesValuesArray(5) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch6XValue) Else _SavedSearchesValuesArray(5) = Nothing
        If SettingsAdvancedSearch7XName IsNot Nothing Then _SavedSearchesValuesArray(6) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch7XValue) Else _SavedSearchesValuesArray(6) = Nothing
        If SettingsAdvancedSearch8XName IsNot Nothing Then _SavedSearchesValuesArray(7) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch8XValue) Else _SavedSearchesValuesArray(7) = Nothing
        If SettingsAdvancedSearch9XName IsNot Nothing Then _SavedSearchesValuesArray(8) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch9XValue) Else _SavedSearchesValuesArray(8) = Nothing
        If SettingsAdvancedSearch10XName IsNot Nothing Then _SavedSearchesValuesArray(9) = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(SettingsAdvancedSearch10XValue) Else _SavedSearchesValuesArray(9) = Nothing
    End Sub
    ''' <summary>
    ''' Matches districts on No alone. When no match is found, the function ends without a Return
    ''' and yields the Boolean default, False. theDist must not be Nothing, and neither may any
    ''' array entry, because No is read from both.
    ''' </summary>
    Private Function IsDuplicateDistrict(ByVal theDist As DISTRICT) As Boolean
        If _DistrictsArray Is Nothing Then
            Return False
        Else
            For Each d As DISTRICT In _DistrictsArray
                If d.No = theDist.No Then Return True
            Next
        End If
    End Function
#Region "IDataForm"
    ''' <summary>
    ''' Setting _CloseFormCompletely before Close makes FormClosing leave e.Cancel False, so the
    ''' form really closes instead of hiding.
    ''' </summary>
    Public Sub CloseForm(ByVal caller As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.CloseForm
        'close the form
        _CloseFormCompletely = True
        Close()
    End Sub
    ''' <summary>
    ''' Combo index 0 is the blank placeholder, so only a real selection deletes. The array slot
    ''' cleared is the named slot at that position, counting named slots only.
    ''' </summary>
    Public Sub DeleteData(ByVal data As Object)
        'determine the currently selected saved search, if any, and delete it
        Dim theSavedSearchIndex As Integer = Me.tscmbSavedSearches.SelectedIndex
        If theSavedSearchIndex > 0 Then
            ' Walks the slots, counting named ones until the count reaches the combo index.
            ' Example: names "A", Nothing, "B" with index 2 selected: theSlot 0 gives count 1,
            ' theSlot 1 keeps count 1, theSlot 2 gives count 2, so slot 2 ("B") is the one
            ' deleted.
            Dim theSlot As Integer = -1
            Dim theCount As Integer = 0
            Do While theCount < theSavedSearchIndex
                theSlot += 1
                If _SavedSearchesNamesArray(theSlot) IsNot Nothing Then theCount += 1
            Loop
            ' The combo item goes first, then the matching array slot, so the combo and the arrays
            ' stay in step.
            Me.tscmbSavedSearches.Items.RemoveAt(theSavedSearchIndex)
            _SavedSearchesNamesArray(theSlot) = Nothing
            _SavedSearchesValuesArray(theSlot) = Nothing
            ' Later searches move up one slot, so combo item n stays slot n - 1 (SaveData and the saved-search list rely on it).
            For slot As Integer = theSlot To _SavedSearchesNamesArray.Length - 2
                _SavedSearchesNamesArray(slot) = _SavedSearchesNamesArray(slot + 1)
                _SavedSearchesValuesArray(slot) = _SavedSearchesValuesArray(slot + 1)
            Next
            ' After the shift the last slot would still hold the previous occupant, so it is
            ' cleared to keep a search from appearing twice.
            _SavedSearchesNamesArray(_SavedSearchesNamesArray.Length - 1) = Nothing
            _SavedSearchesValuesArray(_SavedSearchesValuesArray.Length - 1) = Nothing
            ' Returns the combo to the blank placeholder after a deletion.
            Me.tscmbSavedSearches.SelectedIndex = 0
            ' Marks the form as having unsaved changes.
            _HasStuffChanged = True
        End If
    End Sub
#End Region
End Class
