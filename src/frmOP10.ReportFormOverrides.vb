' Collects the options for the OP10 report, checks them, packs them into an OP10RequestParms
' object and submits that request through ReportLauncher. Repeating inputs are found by name
' inside GroupBox1 using a numeric suffix: ten class-range rows (qtxtClassFrom1..10,
' qtxtClassTo1..10, qcmbRangeType1..10) and twenty ID boxes (qtxtSSN1..20). SaveData calls
' ValidateData, which calls GetData first. CurrReportReqParms is therefore rebuilt from the
' controls before anything is checked or sent. The response is stored in
' CurrReportRequestResponse, where the job script viewer reads it. Presets and ClearForm fill the
' same controls under the same naming scheme.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports PERSASTART = TELTANORSystem.Databases.PERSASTART

Partial Public Class frmOP10
    Inherits VirtualReportForm

    ''' <summary>
    ''' Restores the form from the preset saved under "OP10" and the user's district, and does
    ''' nothing if GetBulkTags finds no preset. On Error Resume Next skips any failing statement and
    ''' moves on, so a missing control or a failed cast loses only that one field.
    ''' </summary>
    Private Sub LoadPresets()
        On Error Resume Next

        Dim tmpClassFrom As String
        Dim tmpClassTo As String
        Dim tmpClassRangeType As String
        Dim tmpBargUnits As String
        Dim tmpEmpTypes As String
        Dim tmpPayCodes As String
        Dim lText As String
        Dim lIndex As Integer

        If __globalPreset.GetBulkTags(__globalPresetSystem, "OP10", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo) Then
            ' The second argument of each BulkTagsValue call is the fallback when the tag is
            ' absent; the district falls back to the user's own district.
            cboDistricts.SelectedValue = __globalPreset.BulkTagsValue("dist", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo)
            txtReportTitle.Text = __globalPreset.BulkTagsValue("title", String.Empty)
            chkIncludeNonPrintableEmployees.Checked = HPYesNoToBoolean(__globalPreset.BulkTagsValue("include", "N"))
            cmbReportFormat.SelectedValue = GetNewReportFormatCode(__globalPreset.BulkTagsValue("format", String.Empty))
            ' Tag suffixes match control suffixes: tags classf3, classt3 and range3 fill
            ' qtxtClassFrom3, qtxtClassTo3 and qcmbRangeType3.
            For lIndex = 1 To 10
                tmpClassFrom = "qtxtClassFrom" + CStr(lIndex)
                tmpClassTo = "qtxtClassTo" + CStr(lIndex)
                tmpClassRangeType = "qcmbRangeType" + CStr(lIndex)
                DirectCast(GroupBox1.Controls.Item(tmpClassFrom), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = __globalPreset.BulkTagsValue("classf" + CStr(lIndex), String.Empty)
                DirectCast(GroupBox1.Controls.Item(tmpClassTo), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = __globalPreset.BulkTagsValue("classt" + CStr(lIndex), String.Empty)
                DirectCast(GroupBox1.Controls.Item(tmpClassRangeType), TELTANORSystem.GUI.Controls.TELTANORComboBox).SelectedValue = __globalPreset.BulkTagsValue("range" + CStr(lIndex), String.Empty)
            Next
            tmpBargUnits = __globalPreset.BulkTagsValue("bu", String.Empty)
            ' A blank or whitespace-only tag clears the selector rather than setting a one-element
            ' blank list. Otherwise the stored text is split on backticks, so "01`05" becomes the
            ' two values "01" and "05".
            If IsNothing(tmpBargUnits) OrElse tmpBargUnits.Trim.Length = 0 Then
                ucBargainingUnit.ClearField()
            Else
                ucBargainingUnit.SetValues(Split(tmpBargUnits, "`"))
            End If
            tmpEmpTypes = __globalPreset.BulkTagsValue("emptype", String.Empty)
            If IsNothing(tmpEmpTypes) OrElse tmpEmpTypes.Trim.Length = 0 Then
                Me.ucEmpType.ClearField()
            Else
                ucEmpType.SetValues(Split(tmpEmpTypes, "`"))
            End If
            tmpPayCodes = __globalPreset.BulkTagsValue("paycode", String.Empty)
            If IsNothing(tmpPayCodes) OrElse tmpPayCodes.Trim.Length = 0 Then
                ucPayCode.ClearField()
            Else
                ucPayCode.SetValues(Split(tmpPayCodes, "`"))
            End If
            ' The twenty ID boxes are restored from tags empid1..empid20, matching the twenty
            ' slots that GetData and ValidateData walk.
            For lIndex = 1 To 20
                lText = "qtxtSSN" + CStr(lIndex)
                DirectCast(GroupBox1.Controls.Item(lText), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = __globalPreset.BulkTagsValue("empid" + CStr(lIndex), String.Empty)
            Next
            cmbEmployeeList.SelectedValue = __globalPreset.BulkTagsValue("emplist", String.Empty)
            cboExtract.SelectedValue = __globalPreset.BulkTagsValue("extract", String.Empty)
            cboFormFlag.SelectedValue = __globalPreset.BulkTagsValue("formflag", String.Empty)

            txtReportTitle.Focus()
        End If

    End Sub

    Public Property ControlsRepresentingDistDepedentFiles As System.Windows.Forms.Control()
        Get
            Return Me._ControlsRepresentingDistDepedentFiles
        End Get
        Set(value As System.Windows.Forms.Control())
            Me._ControlsRepresentingDistDepedentFiles = value
        End Set
    End Property

    Public Property SelectedDist As String
        Get
            Return Me._SelectedDist
        End Get
        Set(value As String)
            Me._SelectedDist = value
        End Set
    End Property

    Public Property DistrictsArray As TELTANORSystem.Databases.PERPAY.DISTRICT()
        Get
            Return Me._DistrictsArray
        End Get
        Set(value As TELTANORSystem.Databases.PERPAY.DISTRICT())
            Me._DistrictsArray = value
        End Set
    End Property

    Public Property EmployeeTypesDictionaryCurr As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
        Get
            Return Me._EmployeeTypesDictionaryCurr
        End Get
        Set(value As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever))
            Me._EmployeeTypesDictionaryCurr = value
        End Set
    End Property

    Public Property BargainingUnitsDictionaryCurr As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
        Get
            Return Me._BargainingUnitsDictionaryCurr
        End Get
        Set(value As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever))
            Me._BargainingUnitsDictionaryCurr = value
        End Set
    End Property

    Public Property SortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return Me._SortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            Me._SortMode = value
        End Set
    End Property

    Public Property Bargunitcdt As DataTable
        Get
            Return Me._bargunitcdt
        End Get
        Set(value As DataTable)
            Me._bargunitcdt = value
        End Set
    End Property

    Public Property Emptypecdt As DataTable
        Get
            Return Me._emptypecdt
        End Get
        Set(value As DataTable)
            Me._emptypecdt = value
        End Set
    End Property

    Public Property Paycodecdt As DataTable
        Get
            Return Me._paycodecdt
        End Get
        Set(value As DataTable)
            Me._paycodecdt = value
        End Set
    End Property

    ''' <summary>
    ''' Prints an image of this form; the same handler serves both the toolbar button and the menu
    ''' item.
    ''' </summary>
    Private Sub tsbPrintScreen_Click(sender As Object, e As System.EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click
        Call TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub

    Private Sub tsbClose_Click(sender As Object, e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' CurrReportRequestResponse is set only by SaveData, so before any submission the user gets a
    ''' message instead of the viewer. Any exception raised by the viewer is ignored.
    ''' </summary>
    Private Sub tsmViewJobScript_Click(sender As System.Object, e As System.EventArgs) Handles tsmViewJobScript.Click
        Try
            If CurrReportRequestResponse IsNot Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the form's custom settings when it closes; errors are swallowed so a settings failure
    ''' never blocks the close.
    ''' </summary>
    Private Sub frmOP10_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the caption on every resize; exceptions are ignored so a caption problem cannot
    ''' interrupt the layout.
    ''' </summary>
    Private Sub frmOP10_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Puts the inputs back to their defaults: the user's district, empty text, range-type combos
    ''' and employee list at index 0, and cleared multi-select fields. The report format, extract
    ''' and form flag combos keep their current values.
    ''' </summary>
    Public Overrides Sub ClearForm()
        On Error Resume Next

        Dim tmpClassFrom As String
        Dim tmpClassTo As String
        Dim tmpClassRangeType As String
        Dim lText As String
        Dim lIndex As Integer

        Me.ClearStatus()
        Me.cboDistricts.SelectedValue = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
        Me.txtReportTitle.Clear()
        Me.chkIncludeNonPrintableEmployees.Checked = False
        For lIndex = 1 To 10
            tmpClassFrom = "qtxtClassFrom" + CStr(lIndex)
            tmpClassTo = "qtxtClassTo" + CStr(lIndex)
            tmpClassRangeType = "qcmbRangeType" + CStr(lIndex)
            ' TryCast yields Nothing for a missing or differently typed control; On Error Resume
            ' Next then skips that Clear call and the loop carries on.
            TryCast(GroupBox1.Controls.Item(tmpClassFrom), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            TryCast(GroupBox1.Controls.Item(tmpClassTo), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            TryCast(GroupBox1.Controls.Item(tmpClassRangeType), TELTANORSystem.GUI.Controls.TELTANORComboBox).SelectedIndex = 0
        Next
        Me.ucBargainingUnit.ClearField()
        Me.ucEmpType.ClearField()
        Me.ucPayCode.ClearField()
        For lIndex = 1 To 20
            lText = "qtxtSSN" + CStr(lIndex)
            TryCast(GroupBox1.Controls.Item(lText), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
        Next
        Me.cmbEmployeeList.SelectedIndex = 0
        Me.txtReportTitle.Focus()

    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()

    End Sub

    Public Overrides Sub CloseForm(caller As Object)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Deleting does not apply to this report form; both overloads fall through and return the
    ''' Boolean default False.
    ''' </summary>
    Public Overrides Function DeleteData() As Boolean
    End Function

    Public Overrides Function DeleteData(data As Object) As Boolean
    End Function

    ''' <summary>
    ''' Every DisplayData overload is empty; this form shows no record data.
    ''' </summary>
    Public Overrides Sub DisplayData()
    End Sub

    Public Overrides Sub DisplayData(data As Object)
    End Sub

    Public Overrides Sub DisplayData(data As Object, mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
    End Sub

    ''' <summary>
    ''' Every validation and submission message on this form is routed through this status manager.
    ''' </summary>
    Public Overrides Sub DisplayStatus(msg As String)
        Call _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Builds a new OP10RequestParms on each call. Its default constructor supplies the user's
    ''' district, year and site, and the form's choices are then copied in. An exception midway is
    ''' swallowed and leaves a partly filled object already assigned to CurrReportReqParms.
    ''' </summary>
    Public Overrides Sub GetData()
        Try

            Me.CurrReportReqParms = New OP10RequestParms
            With Me.CurrReportReqParms
                .CurrDist = CStr(Me.cboDistricts.SelectedValue)
                .ReportTitle = Trim(Me.txtReportTitle.Text)
                .IncludeNonPrintableEmps = chkIncludeNonPrintableEmployees.Checked
                .ReportFormat = CStr(Me.cmbReportFormat.SelectedValue)

                Dim tmpClassFrom As String = String.Empty
                Dim tmpClassTo As String = String.Empty
                Dim tmpClassTypeCombo As String = String.Empty
                For i As Integer = 1 To 10
                    tmpClassFrom = "qtxtClassFrom" & i.ToString
                    tmpClassTo = "qtxtClassTo" & i.ToString
                    tmpClassTypeCombo = "qcmbRangeType" & i.ToString
                    ' Each class bound is fitted to four characters with GetFixedLengthString so
                    ' that every range entry has a fixed layout.
                    Dim fromClass As String = _
                        CoreRoutines.GetFixedLengthString(TryCast(Me.GroupBox1.Controls.Item(tmpClassFrom), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text, 4)
                    Dim toClass As String = _
                        CoreRoutines.GetFixedLengthString(TryCast(Me.GroupBox1.Controls.Item(tmpClassTo), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text, 4)
                    Dim classType As String = String.Empty
                    ' If the combo has no selection or the control cannot be found, the error is
                    ' swallowed and classType stays empty. The entry then holds only the two
                    ' bounds.
                    Try
                        classType = _
                            TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString( _
                                TryCast(Me.GroupBox1.Controls.Item(tmpClassTypeCombo), TELTANORSystem.GUI.Controls.TELTANORComboBox).SelectedValue _
                                , 1)
                    Catch ex As Exception
                    End Try
                    ' Entries are stored as from, then to, then type; row i goes to slot i-1, so
                    ' rows 1..10 fill the ten slots the constructor made with ReDim ClassRange(9).
                    .ClassRange(i - 1) = fromClass & toClass & classType
                Next i

                ' GetValues(True) replaces the ten-element arrays that the constructor allocated,
                ' so the array lengths here depend on what the selectors return.
                .BargUnit = Me.ucBargainingUnit.GetValues(True)
                .EmpType = Me.ucEmpType.GetValues(True)
                .PayCode = Me.ucPayCode.GetValues(True)
                ' "L:" plus the list name fitted to six characters makes eight characters. With no
                ' list selected, Space(8) keeps the field at the same width.
                If Me.cmbEmployeeList.SelectedValue IsNot Nothing AndAlso Me.cmbEmployeeList.SelectedValue.ToString() <> "" Then
                    .EmpListName = "L:" & CoreRoutines.GetFixedLengthString(Me.cmbEmployeeList.SelectedValue.ToString(), 6)
                Else
                    .EmpListName = Space(8)
                End If

                Dim tmpSSN As String = String.Empty
                Dim tmpSSNText As String = String.Empty
                For i As Integer = 1 To 20
                    tmpSSN = "qtxtSSN" & i.ToString
                    ' Each ID is fitted to nine characters and placed at EmpID(i - 1), filling
                    ' slots 0..19.
                    tmpSSNText = CoreRoutines.GetFixedLengthString(TryCast(GroupBox1.Controls.Item(tmpSSN), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text, 9)
                    .EmpID(i - 1) = tmpSSNText
                Next
                .Extract = CStr(Me.cboExtract.SelectedValue)
                .FormFlag = CStr(Me.cboFormFlag.SelectedValue)
            End With

        Catch ex As Exception
            'no action needed
        End Try

    End Sub

    ''' <summary>
    ''' The parms argument is ignored; the form's controls are the only source.
    ''' </summary>
    Public Overrides Sub GetData(parms As Object)
        GetData()

    End Sub

    Public Overrides Property HatchColor As System.Drawing.Color

    ''' <summary>
    ''' Validation comes first and also refreshes CurrReportReqParms, so the request sent matches
    ''' what was checked. On failure nothing is sent and the previous response stays in place. On
    ''' success the response text goes to the status bar and its IsOK flag becomes the result.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If Not ValidateData() Then
            Return False
        Else
            CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, CurrReportReqParms)
            Call DisplayStatus(CurrReportRequestResponse.ToString)

            Return CurrReportRequestResponse.IsOK
        End If
    End Function

    Public Overrides Function SaveData(data As Object) As Boolean
        Return SaveData()

    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Checks the ten range rows in order, then the twenty ID boxes, and stops at the first
    ''' failure; the failing check has already set the status text and focus. An exception is
    ''' swallowed and the method falls through to return True.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        Me.GetData()
        Try
            Dim tmpClassFrom As String = String.Empty
            Dim tmpClassTo As String = String.Empty
            Dim tmpClassTypeCombo As String = String.Empty
            For i As Integer = 1 To 10
                tmpClassFrom = "qtxtClassFrom" & i.ToString
                tmpClassTo = "qtxtClassTo" & i.ToString
                tmpClassTypeCombo = "qcmbRangeType" & i.ToString
                Dim FromBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = DirectCast(Me.GroupBox1.Controls.Item(tmpClassFrom), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                Dim ToBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = DirectCast(Me.GroupBox1.Controls.Item(tmpClassTo), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                Dim TypeBox As TELTANORSystem.GUI.Controls.TELTANORComboBox = DirectCast(Me.GroupBox1.Controls.Item(tmpClassTypeCombo), TELTANORSystem.GUI.Controls.TELTANORComboBox)
                ' A row counts as valid when all three parts are blank or when From, To and type
                ' are all filled; see ValidateClassRange.
                If Not ValidateClassRange(FromBox, ToBox, TypeBox) Then Return False
            Next

            Dim tmpSSN As String = String.Empty
            For lIndex As Integer = 1 To 20
                tmpSSN = "qtxtSSN" + CStr(lIndex)
                Dim SSNBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = DirectCast(GroupBox1.Controls.Item(tmpSSN), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If Not CheckACASSN(SSNBox) Then Return False
            Next lIndex


        Catch ex As Exception
            'no action needed
        End Try

        Return True

    End Function

    Public Overrides Function ValidateData(data As Object) As Boolean
        Return ValidateData()

    End Function

    ''' <summary>
    ''' When From has text, To and a type are both required, and From must not sort after To. When
    ''' From is empty, both To and the type must be blank. Each rejection shows a status message and
    ''' moves focus to the box to correct.
    ''' </summary>
    Private Function ValidateClassRange(ByRef BoxFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox,
                                         ByRef BoxTo As TELTANORSystem.GUI.Controls.TELTANORTextBox,
                                         ByRef RangeType As TELTANORSystem.GUI.Controls.TELTANORComboBox) As Boolean
        Try
            If BoxFrom IsNot Nothing AndAlso BoxFrom.Text.Length > 0 Then
                ' From class present
                If BoxTo Is Nothing OrElse BoxTo.Text.Length = 0 Then
                    Call DisplayStatus("To Class is required when From Class is entered.")
                    BoxTo.Focus()
                    Return False
                End If
                If RangeType.SelectedValue Is Nothing OrElse RangeType.SelectedValue.ToString = "" Then
                    Call DisplayStatus("Class Type is required when From Class is entered.")
                    RangeType.Focus()
                    Return False
                End If
                ' This is a string comparison, not a numeric one. From "B" with To "AZ" is
                ' rejected, but From "10" with To "9" passes because "1" sorts before "9".
                If BoxTo IsNot Nothing AndAlso BoxTo.Text.Length > 0 AndAlso BoxFrom.Text > BoxTo.Text Then
                    Call DisplayStatus("From Class may not be greater than To Class.")
                    BoxFrom.Focus()
                    Return False
                End If
            Else
                ' no From class
                If BoxTo IsNot Nothing AndAlso BoxTo.Text.Length > 0 Then
                    Call DisplayStatus("From Class is required when To Class is entered.")
                    BoxFrom.Focus()
                    Return False
                End If
                If RangeType.SelectedValue IsNot Nothing AndAlso RangeType.SelectedValue.ToString <> "" Then
                    Call DisplayStatus("From Class is required when Class Type is entered.")
                    BoxFrom.Focus()
                    Return False
                End If
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Rejects only text of length 7 or 8. Empty text and lengths 1-6 pass, as do lengths 9 and
    ''' above, and the characters themselves are not checked here.
    ''' </summary>
    Private Function CheckACASSN(ByRef BoxSSN As TELTANORSystem.GUI.Controls.TELTANORTextBox) As Boolean
        Try
            If BoxSSN.Text IsNot Nothing AndAlso BoxSSN.Text.Length > 6 AndAlso BoxSSN.Text.Length < 9 Then
                Call DisplayStatus("SSN/EXTREF must be length 1-6 or 9 digits.")
                BoxSSN.Focus()
                Return False
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function

    Partial Public Class OP10RequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' The size in columns of the request parameter set
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared ReadOnly SIZE As Integer = 4000

        ''' <summary>
        ''' Defaults the request to the logged-in user's district, year and site taken from
        ''' TELTANORClass.
        ''' </summary>
        Public Sub New()
            Me.New(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear, TELTANORSystem.TELTANORNetBase.TELTANORClass.UserSite)
        End Sub

        ''' <summary>
        ''' District and site are fitted to three and four characters with "0" as the fill
        ''' character, and the year goes through getFullYear. ReDim(9) and ReDim(19) create ten and
        ''' twenty slots, matching the form's ten range rows and twenty ID boxes.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = CoreRoutines.GetFixedLengthString(dist, 3, "0"c, False)
            Me.FY = getFullYear(fy)
            Me.SiteNumber = CoreRoutines.GetFixedLengthString(siteNumber, 4, "0"c, False)

            'for report launcher
            ReDim ClassRange(9)
            ReDim BargUnit(9)
            ReDim EmpType(9)
            ReDim PayCode(9)

            ReDim EmpID(19)

        End Sub

#Region " Request Parms Auto-Implemented Properties "
        Public Property Dist As String

        Public Property FY As String

        Public Property SiteNumber As String = "0000"

        Public Property StreamFile As String = "T95050ST.!pjsch.!pact"
#End Region ' Request Parms Auto-Implemented Properties

        ''' <summary>
        ''' CurrDist holds the district picked on the form, while Dist keeps the district passed to
        ''' the constructor; the two can differ.
        ''' </summary>
        Public Property CurrDist As String

        ''' <summary>
        ''' GetData never assigns CurrFY, so it keeps whatever value it has by default.
        ''' </summary>
        Public Property CurrFY As String

        Public Property ReportTitle As String

        Public Property IncludeNonPrintableEmps As Boolean

        Public Property ReportFormat As String

        ''' <summary>
        ''' Each ten-element array is indexed from 0 while the controls are numbered from 1.
        ''' </summary>
        Public Property ClassRange As String()

        Public Property BargUnit As String()

        Public Property EmpType As String()

        Public Property PayCode As String()

        Public Property EmpListName As String

        Public Property EmpID As String()

        Public Property Extract As String

        Public Property FormFlag As String

    End Class

    Public Property CurrReportReqParms As OP10RequestParms
        Get
            Return Me._currReportReqParms
        End Get
        Set(value As OP10RequestParms)
            Me._currReportReqParms = value
        End Set
    End Property

    ''' <summary>
    ''' The setter is private, so only this form replaces the response, and only SaveData does so.
    ''' </summary>
    Public Property CurrReportRequestResponse As ReportLauncher.ReportRequestResponse
        Get
            Return Me._currReportRequestResponse
        End Get
        Private Set(value As ReportLauncher.ReportRequestResponse)
            Me._currReportRequestResponse = value
        End Set
    End Property

#Region " Submit Job Methods "
    ''' <summary>
    ''' Any exception from submission shows a status message and a message box with the error text.
    ''' The inner Try keeps a failing status update from hiding the message box.
    ''' </summary>
    Private Sub tsbSubmitJob_Click(sender As Object, e As System.EventArgs) Handles tsbSubmitJob.Click, tsmSubmitJob.Click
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

#End Region

    ''' <summary>
    ''' Reset runs ClearForm and ignores any error it raises.
    ''' </summary>
    Private Sub tsbReset_Click(sender As Object, e As System.EventArgs) Handles tsbReset.Click, tsmReset.Click
        Try
            ClearForm()
        Catch ex As Exception

        End Try

    End Sub

#Region "Status"

    ''' <summary>
    ''' Opens the shared client/server activity status display; errors are ignored.
    ''' </summary>
    Private Sub tsmShowStatus_Click(sender As Object, e As System.EventArgs) Handles tsmShowStatus.Click
        Try
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowStatus("Client server activity")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Report Presets"

    ''' <summary>
    ''' Stores the current selections as a preset that LoadPresets can later restore.
    ''' </summary>
    Private Sub tsbSaveReportPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSaveReportPreset.Click, tsmSaveReportPreset.Click
        SavePresets()
    End Sub

    ''' <summary>
    ''' Loading a preset overwrites the current inputs only when a preset exists; otherwise the form
    ''' is left unchanged.
    ''' </summary>
    Private Sub tsbRetrieveReportPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRetrieveReportPreset.Click, tsmRetrieveReportPreset.Click
        LoadPresets()
    End Sub

#End Region


End Class
