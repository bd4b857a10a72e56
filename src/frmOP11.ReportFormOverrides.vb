' Builds and submits a report request from a search form. The form collects a district, a title,
' an ignore-before date, three Y/N flags, ten class ranges, three multi-value pickers, an employee
' list and twenty SSN/EXTREF boxes. SaveData calls ValidateData, which first runs GetData to copy
' the screen into a new OP11RequestParms in CurrReportReqParms, then checks the range and ID rows.
' If those checks pass, the parms are sent through ReportLauncher.RequestReport, and the response
' is kept for the job-script viewer. Repeated controls are found by building names with a 1-based
' index suffix, so renaming them breaks every loop here.
Option Explicit On

Imports System.Text

Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures

Partial Public Class frmOP11
    Inherits VirtualReportForm

#Region "Class variables"

    'Collection of components
    '-------------------------

#End Region

    'Handle viewing of the job script
    '---------------------------------
    Private Sub tsmViewJobScript_Click(ByVal sender As Object,
                                       ByVal e As EventArgs) _
            Handles tsmViewJobScript.Click
        Try
            ' CurrReportRequestResponse is only assigned in SaveData, so until a report has been
            ' submitted the warning branch runs.
            If CurrReportRequestResponse IsNot Nothing Then
                'Display the current job script
                '------------------------------
                frmJobScriptViewer.DisplayJobScript(Me,
                    CurrReportRequestResponse.JobNumber,
                    CurrReportRequestResponse.JobScriptInfo)
            Else
                'There is no job script for the current form
                '-------------------------------------------
                MsgBox("No jobs available to be evaluated",
                       MsgBoxStyle.Exclamation, "No job")
            End If
        Catch ex As Exception

        End Try
    End Sub

    'Handle closing of the form
    '--------------------------
    Private Sub frmOP11_FormClosing(ByVal sender As Object,
                                    ByVal e As FormClosingEventArgs) _
            Handles Me.FormClosing
        Try
            'Save the current form settings
            '------------------------------
            SaveFormSettings(Me, "")
        Catch ex As Exception

        End Try
    End Sub

    'Handle the resizing of the form
    '--------------------------------
    Private Sub frmOP11_Resize(ByVal sender As Object,
                               ByVal e As EventArgs) _
            Handles Me.Resize
        Try
            'Update form caption
            '-------------------
            UpdateFormCaption()
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Sub ClearForm()
        ' On Error Resume Next lets the reset carry on past any line that fails, such as a control
        ' name the loops cannot find, so the remaining fields still clear.
        On Error Resume Next
        ClearStatus()
        ' The district goes back to the user's own district rather than to a blank selection.
        cboDistricts.SelectedValue = TELTANORClass.UserDiNo
        txtReportTitle.Clear()
        dtpIgnoreBefore.ClearDate()

        chkCheckLastPaid.Checked = False
        chkCheckPayroll.Checked = False
        chkCheckBenefits.Checked = False
        Dim sTextBoxName As String = String.Empty
        Dim sTextBoxName2 As String = String.Empty
        Dim sComboBoxName As String = String.Empty
        Dim k As Integer = 1
        ' Clears the ten class-range rows, qtxtClassFrom1..10, qtxtClassTo1..10 and
        ' qcmbRangeType1..10; each range-type combo is set back to its first item.
        Do While k <= 10
            'Build name of textboxes on search panel to clear
            sTextBoxName = "qtxtClassFrom" & k.ToString()
            sTextBoxName2 = "qtxtClassTo" & k.ToString()
            sComboBoxName = "qcmbRangeType" & k.ToString()
            CType(GroupBox1.Controls.Item(sTextBoxName), TELTANORTextBox).Clear()
            CType(GroupBox1.Controls.Item(sTextBoxName2), TELTANORTextBox).Clear()
            CType(GroupBox1.Controls.Item(sComboBoxName), TELTANORComboBox).SelectedIndex = 0
            k += 1
        Loop

        ucBargainingUnit.ClearField()
        ucEmpType.ClearField()
        ucPayCode.ClearField()

        k = 1
        ' Clears the twenty ID boxes, qtxtSSN1..qtxtSSN20, which GetData and ValidateData read by
        ' the same names.
        Do While k <= 20
            'Build name of textboxes on search panel to clear
            sTextBoxName = "qtxtSSN" & k.ToString()
            CType(GroupBox1.Controls.Item(sTextBoxName), TELTANORTextBox).Clear()
            k += 1
        Loop

        cmbEmployeeList.SelectedIndex = 0

        'Set focus on report header title
        txtReportTitle.Focus()
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

    Public Overrides Function DeleteData() As Boolean

    End Function

    Public Overrides Function DeleteData(ByVal data As Object) As Boolean

    End Function

    Public Overrides Sub DisplayData()

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object,
                                     ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Status text is passed to _SSManager, so every validation message and the submit result
    ''' appear in the same place.
    ''' </summary>
    Public Overrides Sub DisplayStatus(msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Public Overrides Sub GetData()
        Try
            ' A new parms object is created on every call. Dist, FY, SiteNumber and StreamFile are
            ' never set here, so they keep the constructor's user-based defaults.
            CurrReportReqParms = New OP11RequestParms

            With CurrReportReqParms
                .CurrDist = CStr(cboDistricts.SelectedValue)
                .ReportTitle = Trim(txtReportTitle.Text)
                .IgnoreBeforeDate = (dtpIgnoreBefore.DateOnScreen)
                .CheckLastPaid = chkCheckLastPaid.Checked
                .CheckPayroll = chkCheckPayroll.Checked
                .CheckBenefits = chkCheckBenefits.Checked

                Dim sTextBoxName As String = String.Empty
                Dim sTextBoxNameTo As String = String.Empty
                Dim sComboBoxName As String = String.Empty
                Dim k As Integer = 1

                Do While k <= 10
                    'Build name of textboxes on search panel to read
                    sTextBoxName = "qtxtClassFrom" & k.ToString()
                    sTextBoxNameTo = "qtxtClassTo" & k.ToString()
                    sComboBoxName = "qcmbRangeType" & k.ToString()

                    ' Each class boundary is forced to 4 characters with space fill, so one row is
                    ' 4 + 4 + 1 = 9 characters, matching the 9-character ClassRange slot in
                    ' ToString.
                    Dim sClassFrom As String = GetFixedLengthString(TryCast(GroupBox1.Controls.Item(sTextBoxName), TELTANORTextBox).Text, 4, " "c, True)
                    Dim sClassTo As String = GetFixedLengthString(TryCast(GroupBox1.Controls.Item(sTextBoxNameTo), TELTANORTextBox).Text, 4, " "c, True)
                    Dim sClassRangeType As String = String.Empty

                    ' If reading or converting the combo value throws, sClassRangeType stays empty
                    ' and the row is 8 characters; ToString later space-fills it to 9.
                    Try
                        'Need special handling - need underbar if nothing populated in combo box
                        sClassRangeType = GetFixedLengthString(TryCast(GroupBox1.Controls.Item(sComboBoxName), TELTANORComboBox).SelectedValue, 1, " "c, True)
                    Catch ex As Exception
                    End Try

                    ' Controls are numbered from 1 and arrays from 0, so row k is stored at k - 1.
                    ' For example, qtxtClassFrom10 goes to ClassRange(9).
                    .ClassRange(k - 1) = sClassFrom & sClassTo & sClassRangeType

                    k = k + 1
                Loop

                ' ToString reads indexes 0 to 9 of each array returned here, one 2-character slot
                ' per entry.
                .BargUnit = ucBargainingUnit.GetValues(True)
                .EmpType = ucEmpType.GetValues(True)
                .PayCode = ucPayCode.GetValues(True)
                ' "L:" plus the name fixed to 6 characters gives 8 characters, the width of the
                ' EmpListName slot. With no list selected, 8 spaces fill the slot.
                If (cmbEmployeeList.SelectedValue IsNot Nothing AndAlso _
                        (cmbEmployeeList.SelectedValue.ToString <> String.Empty)) Then
                    'Need to add extra character "L:" in front of alphanumeric list name
                    '-------------------------------------------------------------------
                    .EmpListName = "L:" & GetFixedLengthString(cmbEmployeeList.SelectedValue.ToString, 6, " "c, True)
                Else
                    .EmpListName = Space(8)
                End If


                k = 1
                Do While k <= 20
                    'Build name of textboxes on search panel to read
                    sTextBoxName = "qtxtSSN" & k.ToString()
                    ' Each ID is fixed to 9 characters, giving 20 × 9 = 180 characters in the
                    ' record.
                    Dim sSSN As String = GetFixedLengthString(TryCast(GroupBox1.Controls.Item(sTextBoxName), TELTANORTextBox).Text, 9, " "c, True)

                    .EmpID(k - 1) = sSSN
                    k += 1
                Loop
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The argument is ignored; the data always comes from the form controls.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor As Color
        Get

        End Get
        Set(value As Color)

        End Set
    End Property

    Public Overrides Function SaveData() As Boolean
        ' ValidateData also fills CurrReportReqParms through GetData, which is why no separate
        ' GetData call is made before the request is sent.
        If Not ValidateData() Then Return False

        ' The request goes out over EntryPoint._MySocketProxy. The returned response replaces any
        ' earlier one, so the job-script viewer always shows the latest submission.
        CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, CurrReportReqParms)

        ' The response's own text becomes the status line, and its IsOK flag becomes the result of
        ' the save.
        DisplayStatus(CurrReportRequestResponse.ToString)
        Return CurrReportRequestResponse.IsOK
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    Public Overrides Function ValidateData() As Boolean
        ' GetData runs before any check, so CurrReportReqParms reflects the screen even when
        ' validation then fails.
        GetData()

        Try
            Dim sTextBoxNameFrom As String = String.Empty
            Dim sTextBoxNameTo As String = String.Empty
            Dim sComboBoxName As String = String.Empty
            Dim k As Integer = 1

            ' Rows are checked in order, and the first bad row stops validation, with focus left
            ' on the control that ValidateClassRange chose.
            Do While k <= 10
                'Build name of search control objects on search panel to check
                sTextBoxNameFrom = "qtxtClassFrom" & k.ToString()
                sTextBoxNameTo = "qtxtClassTo" & k.ToString()
                sComboBoxName = "qcmbRangeType" & k.ToString()
                If Not ValidateClassRange(CType(GroupBox1.Controls.Item(sTextBoxNameFrom), TELTANORTextBox), _
                                          CType(GroupBox1.Controls.Item(sTextBoxNameTo), TELTANORTextBox), _
                                          CType(GroupBox1.Controls.Item(sComboBoxName), TELTANORComboBox)) Then
                    Return False
                End If
                k = k + 1
            Loop

            k = 1

            ' Each of the twenty ID boxes must pass CheckACASSN; the first failure returns False.
            Do While k <= 20
                'Build name of search textboxes on search panel to check
                sTextBoxNameFrom = "qtxtSSN" & k.ToString()
                If Not CheckACASSN(CType(GroupBox1.Controls.Item(sTextBoxNameFrom), TELTANORTextBox)) Then Return False
                k = k + 1
            Loop

        Catch ex As Exception

        End Try
        Return True
    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function

    ''' <summary>
    ''' Rules for one row: a From value requires both a To value and a type, and From may not exceed
    ''' To. If From is blank, neither To nor a type may be set. A fully blank row passes.
    ''' </summary>
    Private Function ValidateClassRange(ByRef BoxFrom As TELTANORTextBox, ByRef BoxTo As TELTANORTextBox, _
                                        ByRef RangeType As TELTANORComboBox) As Boolean
        Try
            If BoxFrom IsNot Nothing AndAlso (BoxFrom.Text.Length > 0) Then
                'From Class was entered - rest of fields required
                If (BoxTo Is Nothing OrElse BoxTo.Text.Length = 0) Then
                    DisplayStatus("To Class is required when From Class is entered.")
                    BoxTo.Focus()
                    Return False
                End If

                If (RangeType.SelectedValue Is Nothing OrElse RangeType.SelectedValue.ToString = String.Empty) Then
                    DisplayStatus("Class Type is required when From Class is entered.")
                    RangeType.Focus()
                    Return False
                End If

                If (BoxTo IsNot Nothing AndAlso BoxTo.Text.Length > 0) Then
                    ' This is a string comparison, not a numeric one. From "9" with To "10" is
                    ' rejected because "9" sorts after "10".
                    If (BoxFrom.Text > BoxTo.Text) Then
                        DisplayStatus("From Class may not be greater than To Class.")
                        BoxFrom.Focus()
                        Return False
                    End If
                End If
            Else
                ' A To value without a From value is reported against the From box, which receives
                ' focus.
                If (BoxTo IsNot Nothing AndAlso (BoxTo.Text.Length > 0)) Then
                    DisplayStatus("From Class is required when To Class is entered.")
                    BoxFrom.Focus()
                    Return False
                End If
                'Rest of fields are blank
                If (RangeType.SelectedValue IsNot Nothing AndAlso RangeType.SelectedValue.ToString <> String.Empty) Then
                    DisplayStatus("From Class is required when Class Type is entered.")
                    BoxFrom.Focus()
                    Return False
                End If
            End If

        Catch ex As Exception

        End Try

        Return True
    End Function

    Private Function CheckACASSN(ByRef BoxSSN As TELTANORTextBox) As Boolean
        Try
            If (BoxSSN.Text IsNot Nothing) Then
                ' Only lengths 7 and 8 are rejected. An empty box passes, as do lengths 1 to 6 and
                ' 9.
                If ((BoxSSN.Text.Length > 6) AndAlso (BoxSSN.Text.Length < 9)) Then
                    DisplayStatus("SSN/EXTREF must be length 1-6 or 9 digits.")
                    BoxSSN.Focus()
                    Return False
                End If
            End If
        Catch ex As Exception

        End Try
        Return True
    End Function

#Region "Toolbar and menu events"

    'Handle the clicking of the Submit Request control
    '--------------------------------------------------
    Private Sub tsbSubmitJob_Click(ByVal sender As Object,
                                    ByVal e As EventArgs) _
        Handles tsmSubmitJob.Click, tsbSubmitJob.Click
        ' A failure inside SubmitJob is reported twice: once on the status line and once in a
        ' message box. The inner Try keeps a failure to set the status from blocking the message
        ' box.
        Try
            SubmitJob(sender, e)
        Catch ex As Exception
            Try
                Me.DisplayStatus("Report submission failed.")
            Catch
            End Try
            MsgBox("Report submission failed: " & ex.Message, MsgBoxStyle.Exclamation, "Submit job")
        End Try
    End Sub

    'Handle the clicking of the Reset control
    '-----------------------------------------
    Private Sub tsbReset_Click(ByVal sender As Object,
                               ByVal e As EventArgs) _
        Handles tsmReset.Click, tsbReset.Click
        Try
            ' Reset simply reuses ClearForm, so the toolbar and menu items restore the same
            ' defaults.
            ClearForm()
        Catch ex As Exception

        End Try
    End Sub

    'Handle the clicking of the Show Status menu event
    '--------------------------------------------------
    Private Sub tsmShowStatus_Click(ByVal sender As Object,
                                    ByVal e As EventArgs) _
        Handles tsmShowStatus.Click
        Try
            ShowStatus("Client server activity")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbSaveReportPreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSaveReportPreset.Click, tsbSaveReportPreset.Click
        SavePresets()
    End Sub

    Private Sub tsbRetrieveReportPreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmRetrieveReportPreset.Click, tsbRetrieveReportPreset.Click
        LoadPresets()
    End Sub

#End Region

    ''' <summary>
    ''' Holds one request and serialises it to the fixed-width record that ReportLauncher sends.
    ''' </summary>
    Public Class OP11RequestParms
        Implements IReportRequestParms

#Region "Constants"
        ''' <summary>
        ''' SIZE is used both as the builder's starting capacity and as the final length the record
        ''' is padded to.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000
#End Region

#Region "Class variables"
        Property Dist As String
        Property FY As String
        Property SiteNumber As String = "0000"
        Property StreamFile As String = "T95060ST.!pjsch.!pact"
        Property CurrDist As String
        Property CurrFY As String
        Property ReportTitle As String
        ''' <summary>
        ''' MinValue is only the starting value; GetData always overwrites it with the date on
        ''' screen.
        ''' </summary>
        Property IgnoreBeforeDate As Date = Date.MinValue
        Property CheckLastPaid As Boolean
        Property CheckPayroll As Boolean
        Property CheckBenefits As Boolean
        Property ClassRange As String()
        Property BargUnit As String()
        Property EmpType As String()
        Property PayCode As String()
        Property EmpListName As String
        Property EmpID As String()

#End Region

        ''' <summary>
        ''' The defaults come from the current user's district, year and site on TELTANORClass.
        ''' </summary>
        Public Sub New()
            Me.New(TELTANORClass.UserDiNo, TELTANORClass.UserYear, TELTANORClass.UserSite)
        End Sub

        Public Sub New(ByVal dist As String, ByVal fy As String, Optional ByVal siteNumber As String = "0000")
            ' District and site are zero-filled to 3 and 4 characters. The arrays are sized to 10
            ' and 20 entries (upper bounds 9 and 19) to match the fixed loops in ToString.
            Me.Dist = GetFixedLengthString(dist, 3, "0"c, False)
            Me.FY = getFullYear(fy)
            Me.SiteNumber = GetFixedLengthString(siteNumber, 4, "0"c, False)
            Me.ClassRange = New String(9) {}
            Me.BargUnit = New String(9) {}
            Me.EmpType = New String(9) {}
            Me.PayCode = New String(9) {}
            Me.EmpID = New String(19) {}
        End Sub

        ''' <summary>
        ''' This is declared Shadows, not Overrides, so a caller holding the object as Object gets
        ''' Object.ToString, not this record. The fixed-width parts add up to 3 + 4 + 30 + 3 + 30 +
        ''' 3 + 90 + 60 + 8 + 180 = 411 characters, plus the two year fields and the date.
        ''' </summary>
        Public Shadows Function ToString() As String Implements IReportRequestParms.ToString
            Dim ret As New StringBuilder(SIZE)

            With ret
                .Append(GetFixedLengthString(Dist, 3, "0"c, False))
                .Append(getFullYear(FY))
                .Append(SiteNumber)
                .Append(GetFixedLengthString(StreamFile, 30, " "c, True))
                ' A non-numeric CurrDist, including Nothing, is written as "000" so the
                ' 3-character slot stays filled.
                If Not IsNumeric(CurrDist) Then
                    .Append("000")
                Else
                    .Append(GetFixedLengthString(CurrDist, 3, "0"c, False))
                End If
                ' The global year is written without a length fix, so its length decides where
                ' every later field lands.
                .Append(modGlobal._GlobalYear)
                .Append(GetFixedLengthString(ReportTitle, 30, " "c, True))
                .Append(getMMDDYYYYDateFromDate(IgnoreBeforeDate))
                ' Each flag takes exactly one character, "Y" or "N".
                ret.Append(GetFixedLengthString(CStr(IIf(CheckLastPaid, "Y", "N")), 1, " "c, True))
                ret.Append(GetFixedLengthString(CStr(IIf(CheckPayroll, "Y", "N")), 1, " "c, True))
                ret.Append(GetFixedLengthString(CStr(IIf(CheckBenefits, "Y", "N")), 1, " "c, True))
                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(ClassRange(i), 9, " "c, True))
                Next
                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(BargUnit(i), 2, " "c, True))
                Next
                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(EmpType(i), 2, " "c, True))
                Next
                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(PayCode(i), 2, " "c, True))
                Next
                .Append(GetFixedLengthString(EmpListName, 8, " "c, True))
                For i As Integer = 0 To 19
                    .Append(GetFixedLengthString(EmpID(i), 9, " "c, True))
                Next
            End With

            ' Add padding to the end if needed
            Return GetFixedLengthString(ret.ToString, OP11RequestParms.SIZE, " "c, True)
        End Function

    End Class ' OP11RequestParms

End Class
