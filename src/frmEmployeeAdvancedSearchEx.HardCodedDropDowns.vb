' Fills the fixed lists on the advanced employee search form and handles a few of its events.
' ProcessGetJobCodesEx is a receive handler that detaches itself from the socket client's
' completion event, checks the returned records, and reloads the job-code table in Jobcodecdt.
' LoadHardCodedDropDowns fills the plain combos on every call. It builds the Banktrcdt, Dpocdt and
' Racecdt code/description tables only while they are empty, binds them to their picker controls,
' and fills the operator combos once per form instance. The saved-search and district handlers
' each return early while their own flag is set, and disable the form while they reload.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form

#Region "Methods: AJAXERQ - Enclosing Events"

    ''' <summary>
    ''' Event handler for the socket client's receive notification. Its first step detaches it, so
    ''' each AddHandler made before a request yields at most one run. _IsProcessing stays True from
    ''' that point until one of the exits below clears it.
    ''' </summary>
    Protected Friend Sub ProcessGetJobCodesEx(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetJobCodesEx
        _IsProcessing = True
        _IsSearching = False

        Dim fullList() As String = EntryPoint._SCB.Records
        ' Every early exit clears _IsProcessing first, so an empty or missing response never
        ' leaves the flag set. A Nothing in the first slot is treated as no data at all.
        If fullList Is Nothing Then _IsProcessing = False : Exit Sub
        If fullList(LBound(fullList)) Is Nothing Then _IsProcessing = False : Exit Sub
        ' The split result gets the same two checks as the raw list: no array, or an array whose
        ' first slot is Nothing, ends the run without touching the table.
        Dim recs() As String = SplitRecords(fullList, JOBCODE_BUFFER_LENGTH)
        If recs Is Nothing Then _IsProcessing = False : Exit Sub
        If recs(LBound(recs)) Is Nothing Then _IsProcessing = False : Exit Sub

        ' Lets pending window messages run while the data is processed. Because the handler
        ' already removed itself from NotifyReceiveComplete, that event cannot call it again
        ' during these pumps.
        Application.DoEvents()

        ' dt points to the same table object as Jobcodecdt, so Clear and the Rows.Add calls change
        ' the table the form uses. Setting dt to Nothing afterwards only drops this local
        ' reference.
        Dim dt As DataTable = Me.Jobcodecdt

        dt.Clear()
        For i = LBound(recs) To UBound(recs)
            ' Grows _JobCodesCurr one slot per record and keeps its existing contents. After the
            ' loop its upper bound equals UBound(recs); for three records starting at 0, it ends
            ' as _JobCodesCurr(2).
            ReDim Preserve _JobCodesCurr(i)
            Application.DoEvents()
            Dim jbrec As JobCodeResponse = JobCodeResponse.FromString(recs(i))
            ' Values are added by position, so the order JobCode, JobCodeName, JobCodeAbbrev,
            ' DistrictCode must match the column order of Jobcodecdt.
            dt.Rows.Add(jbrec.JobCode, jbrec.JobCodeName, jbrec.JobCodeAbbrev, jbrec.DistrictCode)
        Next
        ' Marks the freshly loaded rows as unchanged, so later change tracking on the table starts
        ' from this list.
        dt.AcceptChanges()
        dt = Nothing

        _IsProcessing = False

    End Sub

#End Region

    ''' <summary>
    ''' Builds GroupBox10's caption from a user-security value. Colons become spaces, the ends are
    ''' trimmed, and " Date" is appended: "Misc:" becomes "Misc " and then "Misc", giving "Misc
    ''' Date". Any exception is swallowed and the caption keeps its previous text.
    ''' </summary>
    Private Sub LoadMiscellaneousDateCaption()
        Dim usHere As New UserSecurityManager.USERSEC_PP02MAMD
        usHere.Initialize()
        Try
            Dim cap As String = Trim(usHere.Value.Replace(":", Space(1)))
            Me.GroupBox10.Text = String.Concat(cap & " Date")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadHardCodedDropDowns()

        ' The first argument of AddItem is the shown text and the second is the value. The blank
        ' first row carries "-", and "Exclude Terminated" carries a single space. When the main
        ' form's terminated box is checked, index 2 ("Include Terminated", value "I") is
        ' preselected instead of the blank row.
        With Me.cmbTerminated
            .Clear()
            .AddItem(Space(1), "-")
            .AddItem("Exclude Terminated", Space(1))
            .AddItem("Include Terminated", "I")
            .AddItem("Terminated Only", "O")
            .SelectedIndex = 0
            If EntryPoint._mainForm.chkTerminated.Checked = True Then
                .SelectedIndex = 2
            End If
        End With

        With Me.cmbGender
            .Clear()
            .AddItem(Space(1), Space(1))
            ' One single-argument AddItem is made for each entry in the HRGENDER valid-entry list,
            ' after a blank row.
            Array.ForEach(Of String)(UserSecurityManager.USERSEC_HRGENDER.ValidEntries.ToArray, Sub(x) .AddItem(x))
            .SelectedIndex = 0
        End With

        With Me.cmbACAClassAssignment
            .Clear()
            .AddItem(Space(1), Space(1))
            .AddItem("1 - Current", "1")
            .AddItem("2 - Previous", "2")
            .AddItem("3 - Model", "3")
            .AddItem("4 - Model/Current", "4")
            .SelectedIndex = 0
        End With

        ' The whole table, both schema and rows, is built only while it has no rows, so repeat
        ' calls leave it as is. Description, Description_c and Description_n are expression
        ' columns computed from Value and D. The row "22", "Direct Deposit To Checking" shows "22
        ' - Direct Deposit To Checking" and "Direct Deposit To Checking (22)". The _c and _n forms
        ' show just D when D is two spaces.
        With Me.Banktrcdt
            If (.Rows.Count <= 0) Then

                Dim dc As New DataColumn("Value", GetType(String))
                .Columns.Add(dc)
                dc = New DataColumn("D", GetType(String))
                .Columns.Add(dc)
                dc = New DataColumn("Description", GetType(String), "Value + ' - ' + D")
                .Columns.Add(dc)
                dc = New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)")
                .Columns.Add(dc)
                dc = New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
                .Columns.Add(dc)
                ' Accepts the schema before the fixed rows are added. The second AcceptChanges
                ' then marks those rows as unchanged.
                .AcceptChanges()

                .Rows.Add("00", "Check")
                .Rows.Add("22", "Direct Deposit To Checking")
                .Rows.Add("23", "Prenote for Checking")
                .Rows.Add("32", "Direct Deposit To Savings")
                .Rows.Add("33", "Prenote for Savings")
                .Rows.Add("99", "Special Credit Union")
                .AcceptChanges()

            End If
        End With

        With Me.ucBankTRType
            ' The sort is reapplied on every call, so it follows the current SortMode even when
            ' the table was built earlier. ByCode sorts on Value, and any other mode sorts on D.
            ' The table is bound to the picker only if it has none yet.
            Me.Banktrcdt.DefaultView.Sort = IIf(Me.SortMode = MasterfileSortMode.ByCode, "Value ASC", "D ASC")
            If (.CurrDataTable Is Nothing) Then .CurrDataTable = Me.Banktrcdt
        End With

        With Me.Dpocdt
            If (.Rows.Count <= 0) Then

                Dim dc As New DataColumn("Value", GetType(String))
                .Columns.Add(dc)
                dc = New DataColumn("D", GetType(String))
                .Columns.Add(dc)
                dc = New DataColumn("Description", GetType(String), "Value + ' - ' + D")
                .Columns.Add(dc)
                dc = New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)")
                .Columns.Add(dc)
                dc = New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
                .Columns.Add(dc)
                .AcceptChanges()

                ' Values are two characters wide, padded with a trailing space where the code is a
                ' single letter ("D ", "N "). D holds the unpadded letter.
                .Rows.Add("D ", "D")
                .Rows.Add("XP", "XP")
                .Rows.Add("XR", "XR")
                .Rows.Add("XS", "XS")
                .Rows.Add("XA", "XA")
                .Rows.Add("N ", "N")
                .Rows.Add("RP", "RP")
                .Rows.Add("RR", "RR")
                .Rows.Add("RS", "RS")
                .Rows.Add("RA", "RA")
                .AcceptChanges()

            End If
        End With

        With Me.ucDPO
            Me.Dpocdt.DefaultView.Sort = IIf(Me.SortMode = MasterfileSortMode.ByCode, "Value ASC", "D ASC")
            If (.CurrDataTable Is Nothing) Then .CurrDataTable = Me.Dpocdt
        End With

        With Me.Racecdt
            If (.Rows.Count <= 0) Then

                Dim dc As New DataColumn("Value", GetType(String))
                .Columns.Add(dc)
                dc = New DataColumn("D", GetType(String))
                .Columns.Add(dc)
                dc = New DataColumn("Description", GetType(String), "Value + ' - ' + D")
                .Columns.Add(dc)
                dc = New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)")
                .Columns.Add(dc)
                dc = New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
                .Columns.Add(dc)
                .AcceptChanges()

            End If

            ' Race rows are added only while the table holds no rows.
            Dim rces() As String = _RACE.ValidRaceCodes()
            ' When the race-name user-security entry is missing, each row's D stays eight spaces.
            ' When it exists, D is the race name, or the code itself if the name is blank after
            ' trimming. With codes "A" and "B" and no names found, the rows become ("A","A") and
            ' ("B","B").
            If (Not rces Is Nothing) AndAlso (.Rows.Count <= 0) Then
                For i As Integer = 0 To UBound(rces)
                    Dim v As String = rces(i)
                    Dim d As String = Space(8)
                    If _RACENM.HaveRACENMUsersec Then
                        Dim n As String = _RACENM.RaceName(rces(i))
                        If (Not String.IsNullOrEmpty(Trim(n))) Then
                            d = n
                        Else
                            d = v
                        End If
                    End If
                    .Rows.Add(v, d)
                Next
                .AcceptChanges()
            End If
        End With

        With Me.ucRace
            Me.Racecdt.DefaultView.Sort = IIf(Me.SortMode = MasterfileSortMode.ByCode, "Value ASC", "D ASC")
            If (.CurrDataTable Is Nothing) Then .CurrDataTable = Me.Racecdt
        End With

        With Me.ucVolDed
            ' Voldedcdt is not built in this method; it is only sorted and bound here, the same
            ' way as the other tables.
            Me.Voldedcdt.DefaultView.Sort = IIf(Me.SortMode = MasterfileSortMode.ByCode, "Value ASC", "D ASC")
            If (.CurrDataTable Is Nothing) Then .CurrDataTable = Me.Voldedcdt
            .Count = 10
        End With

        ' The blank row's value is two spaces, the width of a state code. In both sort modes the
        ' value is the two-letter code and only the text and order change: ByCode lists "AK -
        ' Alaska" first, while the name order lists "Alabama (AL)" first.
        With Me.cmbState
            .Clear()
            .AddItem(Space(1), Space(2))
            If (Me.SortMode = MasterfileSortMode.ByCode) Then
                .AddItem("AK - Alaska", "AK")
                .AddItem("AL - Alabama", "AL")
                .AddItem("AR - Arkansas", "AR")
                .AddItem("AZ - Arizona", "AZ")
                .AddItem("CA - California", "CA")
                .AddItem("CO - Colorado", "CO")
                .AddItem("CT - Connecticut", "CT")
                .AddItem("DC - District of Columbia", "DC")
                .AddItem("DE - Delaware", "DE")
                .AddItem("FL - Florida", "FL")
                .AddItem("GA - Georgia", "GA")
                .AddItem("HI - Hawaii", "HI")
                .AddItem("IA - Iowa", "IA")
                .AddItem("ID - Idaho", "ID")
                .AddItem("IL - Illinois", "IL")
                .AddItem("IN - Indiana", "IN")
                .AddItem("KS - Kansas", "KS")
                .AddItem("KY - Kentucky", "KY")
                .AddItem("LA - Louisiana", "LA")
                .AddItem("MA - Massachusetts", "MA")
                .AddItem("MD - Maryland", "MD")
                .AddItem("ME - Maine", "ME")
                .AddItem("MI - Michigan", "MI")
                .AddItem("MN - Minnesota", "MN")
                .AddItem("MO - Missouri", "MO")
                .AddItem("MS - Mississippi", "MS")
                .AddItem("MT - Montana", "MT")
                .AddItem("NC - North Carolina", "NC")
                .AddItem("ND - North Dakota", "ND")
                .AddItem("NE - Nebraska", "NE")
                .AddItem("NH - New Hampshire", "NH")
                .AddItem("NJ - New Jersey", "NJ")
                .AddItem("NM - New Mexico", "NM")
                .AddItem("NV - Nevada", "NV")
                .AddItem("NY - New York", "NY")
                .AddItem("OH - Ohio", "OH")
                .AddItem("OK - Oklahoma", "OK")
                .AddItem("OR - Oregon", "OR")
                .AddItem("PA - Pennsylvania", "PA")
                .AddItem("RI - Rhode Island", "RI")
                .AddItem("SC - South Carolina", "SC")
                .AddItem("SD - South Dakota", "SD")
                .AddItem("TN - Tennessee", "TN")
                .AddItem("TX - Texas", "TX")
                .AddItem("UT - Utah", "UT")
                .AddItem("VA - Virgina", "VA")
                .AddItem("VT - Vermont", "VT")
                .AddItem("WA - Washington", "WA")
                .AddItem("WI - Wisconsin", "WI")
                .AddItem("WV - West Virginia", "WV")
                .AddItem("WY - Wyoming", "WY")
            Else
                .AddItem("Alabama (AL)", "AL")
                .AddItem("Alaska (AK)", "AK")
                .AddItem("Arizona (AZ)", "AZ")
                .AddItem("Arkansas (AR)", "AR")
                .AddItem("California (CA)", "CA")
                .AddItem("Colorado (CO)", "CO")
                .AddItem("Connecticut (CT)", "CT")
                .AddItem("Delaware (DE)", "DE")
                .AddItem("District of Columbia (DC)", "DC")
                .AddItem("Florida (FL)", "FL")
                .AddItem("Georgia (GA)", "GA")
                .AddItem("Hawaii (HI)", "HI")
                .AddItem("Idaho (ID)", "ID")
                .AddItem("Illinois (IL)", "IL")
                .AddItem("Indiana (IN)", "IN")
                .AddItem("Iowa (IA)", "IA")
                .AddItem("Kansas (KS)", "KS")
                .AddItem("Kentucky (KY)", "KY")
                .AddItem("Louisiana (LA)", "LA")
                .AddItem("Maine (ME)", "ME")
                .AddItem("Maryland (MD)", "MD")
                .AddItem("Massachusetts (MA)", "MA")
                .AddItem("Michigan (MI)", "MI")
                .AddItem("Minnesota (MN)", "MN")
                .AddItem("Mississippi (MS)", "MS")
                .AddItem("Missouri (MO)", "MO")
                .AddItem("Montana (MT)", "MT")
                .AddItem("Nebraska (NE)", "NE")
                .AddItem("Nevada (NV)", "NV")
                .AddItem("New Hampshire (NH)", "NH")
                .AddItem("New Jersey (NJ)", "NJ")
                .AddItem("New Mexico (NM)", "NM")
                .AddItem("New York (NY)", "NY")
                .AddItem("North Carolina (NC)", "NC")
                .AddItem("North Dakota (ND)", "ND")
                .AddItem("Ohio (OH)", "OH")
                .AddItem("Oklahoma (OK)", "OK")
                .AddItem("Oregon (OR)", "OR")
                .AddItem("Pennsylvania (PA)", "PA")
                .AddItem("Rhode Island (RI)", "RI")
                .AddItem("South Carolina (SC)", "SC")
                .AddItem("South Dakota (SD)", "SD")
                .AddItem("Tennessee (TN)", "TN")
                .AddItem("Texas (TX)", "TX")
                .AddItem("Utah (UT)", "UT")
                .AddItem("Vermont (VT)", "VT")
                .AddItem("Virgina (VA)", "VA")
                .AddItem("Washington (WA)", "WA")
                .AddItem("West Virginia (WV)", "WV")
                .AddItem("Wisconsin (WI)", "WI")
                .AddItem("Wyoming (WY)", "WY")
            End If
            .SelectedIndex = 0
        End With

        ' Federal has three choices (A, N, Y), while the state, county, city and local combos
        ' below offer only N and Y. Each starts on a blank row whose value is one space. The sort
        ' mode only changes the text format and order; the values are the same.
        With Me.cmbFederalExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If (Me.SortMode = MasterfileSortMode.ByCode) Then
                .AddItem("A - Non-Resident/Alien", "A")
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Non-Resident/Alien (A)", "A")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With

        With Me.cmbStateExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If (Me.SortMode = MasterfileSortMode.ByCode) Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With

        With Me.cmbCountyExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If (Me.SortMode = MasterfileSortMode.ByCode) Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With
        With Me.cmbCityExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If (Me.SortMode = MasterfileSortMode.ByCode) Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With
        With Me.cmbLocalExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If (Me.SortMode = MasterfileSortMode.ByCode) Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With

        '======================================
        'populate operator combos one time only
        '======================================
        Static StaticOperatorsSets As Boolean = False
        If (Not StaticOperatorsSets) Then
            'Index order here has to match numerical code values in Hiperactive search engine 
            'since they cross the wire.  When that engine gets a little less picky about what
            'it gets from Advanced.vb, then I can start using TELTANORComboBox.AddItem(k, v) where k
            'contains an ascending number code for the operator.  Right now these are actually
            '--- (EQ, NE, IB, NI)  -- but I'm using text values just in case I screw up the
            'sort order of the Text/Value pairs.
            With Me.cmbEmpTypeOP
                ' Each operator combo gets the same four entries. Each value equals the entry's
                ' index (EQ 0, NE 1, IB 2, NI 3), so inserting or reordering an entry changes
                ' which code a given text maps to.
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbJobCatOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbJobCodeOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbRepCodeOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbLeaveGrpOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbEthnicCodeOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbRaceEthnicOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbVolDedOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbRaceOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbWorkLocOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbBargainingUnitOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbTerminationReasonOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbPayLocOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbPayCodeOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbControlGrpOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbRetSysOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbBankTRTypeOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbWorkCalendarOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbSalaryScheduleOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbPayScheduleOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbStatDedProfileOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            With Me.cmbDPOOP
                .Clear()
                .AddItem("EQ", 0)
                .AddItem("NE", 1)
                .AddItem("IB", 2)
                .AddItem("NI", 3)
                .SelectedIndex = 0
            End With
            ' The flag is set only after every operator combo is filled. It is a Static local in
            ' an instance method, so it is kept per form instance, and a new instance of the form
            ' fills its combos again.
            StaticOperatorsSets = True
        End If

    End Sub

    ''' <summary>
    ''' Returns at once while _DonotRespondToSavedSearchIndexChanged is set, which lets code change
    ''' the selection without triggering a reload. Index 0 clears the form. Any other index maps to
    ''' the saved-search array shifted by one, so index 3 loads _SavedSearchesValuesArray(2).
    ''' </summary>
    Private Sub handleSavedSearchIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (_DonotRespondToSavedSearchIndexChanged) Then Exit Sub
        Me.Enabled = False
        Dim idx As Integer = Me.tscmbSavedSearches.SelectedIndex
        _LastSelectedSearchIdx = idx
        If idx = 0 Then
            ClearForm()
            Me.Enabled = True
            Exit Sub
        End If
        Try
            Me.SearchSpec = _SavedSearchesValuesArray(idx - 1)
            ' Tells DisplayDataEx whether the saved search belongs to the district that is already
            ' selected. Exceptions from the lookup or the display are swallowed, and Finally
            ' re-enables the form either way.
            Dim sameDistrict As Boolean = (Me.SelectedDist = Me.SearchSpec.District)
            Me.DisplayDataEx(Me.SearchSpec, sameDistrict)
        Catch ex As Exception
        Finally
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns at once while _DonotRespondToDistrictChange is set. Otherwise it takes the district
    ''' from the tag of the selected combo item and stores it in SelectedDist, which both calls
    ''' below receive or rely on. It then filters and reloads the masterfiles in that order, shows a
    ''' status message before each step, and clears the message before re-enabling the form.
    ''' </summary>
    Private Sub handleDistrictChange(ByVal sender As Object, ByVal e As System.EventArgs)
        If (Me._DonotRespondToDistrictChange) Then Exit Sub
        Me.Enabled = False
        Me.SelectedDist = Me.cmbDistrict.ListItemTag(Me.cmbDistrict.SelectedIndex)
        DisplayMessage("Filtering masterfiles, please wait...")
        Me.FilterMasterFilesByDistrictEx(Me.SelectedDist)
        DisplayMessage("Loading masterfiles, please wait...")
        Me.LoadMasterFileDataEx(True, False, False)
        Me.ClearMessage()
        Me.Enabled = True
    End Sub

End Class
