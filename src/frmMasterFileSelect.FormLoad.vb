' Prepares the shared selection form for whichever list type strMFType names when it loads. It
' sets up the status strips and icons, then picks a caption for that type. It clears the
' twenty-slot entry arrays and calls the populate routine for that type. Last, it narrows the
' window when the second column heading is hidden. Two Select Case blocks read the same strMFType
' value, so a list type needs a matching entry in each to get both a caption and data.
Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

#Region "Form Data"

    ''' <summary>
    ''' strMFType is read here without being set, so it must already hold the list type before Load
    ''' fires.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Status strip and icon setup does not depend on strMFType, so it runs for every list type
        ' before any branching.
        SetUpStatusStrips()

        SetupIcons()

        ' Set the form caption for the requested selection list.
        Select Case strMFType
            ' Most of the joined-name types are listed under a mixed-case and an all-lowercase
            ' spelling. A value that matches no Case leaves Text unchanged, so the form keeps
            ' whatever caption it already had.
            Case "EmpType", "emptype"
                Text = "Employee type selection"

            Case "RepCode", "repcode"
                Text = "Report code selection"

            Case "LeaveGrp", "leavegrp"
                Text = "Leave group selection"

            Case "Ethniccode", "ethniccode"
                Text = "Ethnic code selection"

            Case "BargainingUnit", "bargainingunit"
                Text = "Bargaining unit selection"

            Case "TerminationReason", "terminationreason"
                Text = "Termination reason selection"

            Case "PayCode", "paycode"
                Text = "Pay code selection"

            Case "RetSys", "retsys"
                Text = "Retirement system selection"

            Case "JobCat", "jobcat"
                Text = "Job category selection"

            Case "WorkLoc", "workloc"
                Text = "Work location selection"

            Case "PayLoc", "payloc"
                Text = "Pay location selection"

            Case "ControlGrp", "controlgrp"
                Text = "Control group selection"

            Case "BankTR", "banktr"
                Text = "Bank transaction type selection"

            Case "JobCode", "jobcode"
                Text = "Job code selection"

            ' From here the keys are lowercase-only or contain spaces. Spaced keys such as "pay
            ' code" are separate from joined ones such as "paycode" and reach different populate
            ' routines in the second Select.
            Case "raceethnic"
                Text = "Race ethnic selection"

            Case "race"
                Text = "Race selection"

            Case "workcalendar"
                Text = "Work calendar selection"

            Case "salaryschedule"
                Text = "Salary schedule selection"

            Case "payschedule"
                Text = "Pay schedule selection"

            Case "statdedprofile"
                Text = "Stat-Ded profile selection"

            Case "dpo"
                Text = "DPO selection"

            Case "payname"
                Text = "Payname selection"

            ' Keys ending in 2 share the caption, and later the populate routine, of their base
            ' name.
            Case "pay type", "pay type2"
                Text = "Pay Type Selection"

            Case "pay code"
                Text = "Pay Code Selection"

            Case "pay schedule", "pay schedule2"
                Text = "Pay Schedule Selection"

            Case "Sta Ded", "Sta Ded2", "sta ded", "sta ded2"
                Text = "Sta Ded Selection"

            Case "field"
                Text = "Field Selection"

            Case "bargaining unit"
                Text = "Bargaining Unit Selection"

            Case "Emp Type", "emp type"
                Text = "Employee Type Selection"

            Case "control group"
                Text = "Control Group Selection"

            Case "pay location"
                Text = "Pay Location Selection"

            Case "ret system"
                Text = "Ret System Selection"

            Case "comment type"
                Text = "Comment Type Selection"

            Case "leave group"
                Text = "Leave Group Selection"

            Case "report code"
                Text = "Report Code Selection"

            Case "package code"
                Text = "Package Code Selection"

            Case "benefit status"
                Text = "Benefit Status Selection"

            Case "plan code"
                Text = "Plan Code Selection"

            ' Two keys share one caption and, below, one populate routine.
            Case "level code", "package level code"
                Text = "Level Code Selection"

            Case "plan range"
                Text = "Plan Range Selection"

            Case "dependent code"
                Text = "Dependent Code Selection"

            Case "plan code from"
                Text = "Plan Code From Selection"

            Case "plan code new"
                Text = "Plan Code New Selection"

            Case "plan code add"
                Text = "Plan Code Add Selection"

            Case "paf actions", "pafcode"
                Text = "PAF Action Code Selection"

            Case "job code"
                Text = "Job Code Selection"

            Case "salary schedule"
                Text = "Salary Schedule Selection"

            Case "pay line 1"
                Text = "Pay Line 1 Selection"

            Case "pay line 2"
                Text = "Pay Line 2 Selection"

            Case "pay line 3"
                Text = "Pay Line 3 Selection"

            Case "selections"
                Text = "Selections Selection"

            Case "contract type"
                Text = "Contract Type Selection"

            Case "work calendar"
                Text = "Work Calendar Selection"

            ' "sort" gets its own caption but is filled by the same routine as "field".
            Case "sort"
                Text = "Sort Sequence Selection"

            Case "pafcat"
                Text = "PAF Category Selection"

            Case "deductions"
                Text = "Vol Ded Selection"

        End Select

        ' Resets indexes 0 through 19 of both arrays before any populate routine runs. Each load
        ' therefore starts with no entry marked found and every value set to a single space.
        For i As Integer = 0 To 19
            arrayEntryFound(i) = False
            arrayEntryValue(i) = " "
        Next

        ' Populate the data table for each of the available forms.
        Select Case strMFType
            ' Every joined-name key, plus several lowercase-only ones, goes to the one generic
            ' routine. Most spaced keys below have a routine of their own.
            Case "EmpType", "emptype", "RepCode", "repcode", "LeaveGrp", "leavegrp", "EthnicCode", "ethniccode", "BargainingUnit", "bargainingunit", "TerminationReason", "terminationreason", "PayCode", "paycode", "RetSys", "retsys", "JobCat", "jobcat", "PayLoc", "payloc", "WorkLoc", "workloc", "ControlGrp", "controlgrp", "BankTR", "banktr", "JobCode", "jobcode", "pafcode", "pafcat", "raceethnic", "workcalendar", "salaryschedule", "payschedule", "statdedprofile", "dpo", "race", "payname", "deductions"
                PopulateGenericDataTable()

            Case "pay type", "pay type2"
                PopulatePayType()

            Case "pay code"
                PopulatePayCode()

            Case "pay schedule", "pay schedule2"
                PopulatePaySched()

            Case "Sta Ded", "Sta Ded2", "sta ded", "sta ded2"
                PopulateStaDed()

            Case "field", "sort"
                PopulateField()

            Case "bargaining unit"
                PopulateBargainingUnit()

            ' Unlike most spaced keys, "Emp Type" and "emp type" go to the generic routine rather
            ' than a dedicated one.
            Case "Emp Type", "emp type"
                PopulateGenericDataTable()

            Case "control group"
                PopulateCtrlGp()

            Case "pay location"
                PopulatePayLocation()

            Case "ret system"
                PopulateRetSystem()

            Case "comment type"
                PopulateCommentTypes()

            Case "leave group"
                PopulateLeaveGroup()

            Case "report code"
                PopulateReportCode()

            Case "package code"
                PopulatePackageCode()

            Case "benefit status"
                PopulateBenefitStatus()

            ' Five plan-code variants fill the list the same way and differ only in the caption
            ' set above.
            Case "plan code", "plan range", "plan code from", "plan code new", "plan code add"
                PopulatePlanCode()

            Case "level code", "package level code"
                PopulateLevelCode()

            Case "dependent code"
                PopulateDependentCode()

            ' "deduction range" has no Case in the caption Select, so this list type loads data
            ' but keeps the form's existing caption.
            Case "deduction range"
                PopulateVolDed()

            Case "paf actions"
                PopulatePAFActionCode()

            Case "job code"
                PopulateJobCode()

            Case "salary schedule"
                PopulateSalarySchedule()

            ' The three pay-line keys and "selections" all share one routine.
            Case "pay line 1", "pay line 2", "pay line 3", "selections"
                PopulatePayLine()

            Case "contract type"
                PopulateContractType()

            Case "work calendar"
                PopulateWorkCalendar()

        End Select

        ' A hidden second column heading means only the first list box is needed. The width
        ' becomes that box's right edge plus a right margin equal to qlstBxFrom.Left. For example,
        ' qlstbx0.Left 12, Width 300 and qlstBxFrom.Left 12 give a width of 324.
        If qlblColHeading2.Visible = False Then
            ' Resizing is skipped when the window is maximized or minimized, so the width only
            ' changes in the normal state.
            If Me.WindowState = FormWindowState.Normal Then
                Me.Width = qlstbx0.Left + qlstbx0.Width + qlstBxFrom.Left
            End If
        End If

    End Sub

#End Region

End Class
