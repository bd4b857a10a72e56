Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>
''' Add / change dialog for one covered individual (1095-C Part III), opened by frmOP09CI. The server
''' keeps an employee's covered individuals as one set, so a save sends the whole set with this record
''' added or changed. SaveResult hands the outcome back; it stays Nothing when nothing was sent.
''' </summary>
Public Class frmOP09CIMaint

    ''' <summary>
    ''' The save request has room for 25 records (AddChangeDeleteACA1095C_CI_TABLERequestParm.SIZE).
    ''' </summary>
    Private Const MAX_RECORDS As Integer = 25

    Private _refNode As LinkNode
    Private _emp As Employee
    Private _info As OP09CIManager.ACA1095C_CI_TABLEInfo
    Private _rec As OP09CIManager.ACA1095C_CI_TABLE
    Private _lastName As String
    Private _mode As DATA_FORM_MODE
    Private _months() As CheckBox
    Private _settingMonths As Boolean

    Public Property SaveResult As GlobalServerCalls.AddChangeDeleteInfo

    ''' <summary>
    ''' rec is the record to change (an item of info) or, in Add mode, a new record that already
    ''' holds the district, employee SSN and tax year. lastName is offered for a new record.
    ''' </summary>
    Public Sub New(ByVal caller As Form, ByVal refNode As LinkNode, ByVal emp As Employee, ByVal info As OP09CIManager.ACA1095C_CI_TABLEInfo,
                   ByVal rec As OP09CIManager.ACA1095C_CI_TABLE, ByVal lastName As String, ByVal mode As DATA_FORM_MODE)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _refNode = refNode
        _emp = emp
        _info = info
        _rec = rec
        _lastName = lastName
        _mode = mode
        _months = New CheckBox() {chkJan, chkFeb, chkMar, chkApr, chkMay, chkJun, chkJul, chkAug, chkSep, chkOct, chkNov, chkDec}
    End Sub

    Private Sub frmOP09CIMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
            tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            tsbSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
            tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        Catch ex As Exception
        End Try

        Dim strCaption As String = If(_mode = DATA_FORM_MODE.AddMode, "Add", "Change") & " Covered Individual"
        If _refNode IsNot Nothing Then strCaption = _refNode.Description.Trim & " - " & strCaption
        Me.Text = strCaption & _GlobalYearAccess

        DisplayData()

        ' Without update access for the year the record is only shown.
        If _GlobalAccess <> UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then
            tsbSaveAndReturn.Enabled = False
            tsmSaveAndReturn.Enabled = False
        End If
    End Sub

    Private Sub DisplayData()
        With _rec
            chkPrint.Checked = .PrintRecord
            txtFirstName.Text = Trim(.FirstName)
            txtMiddleName.Text = Trim(.MiddleName)
            txtLastName.Text = Trim(.LastName)
            If _mode = DATA_FORM_MODE.AddMode AndAlso txtLastName.Text = "" Then txtLastName.Text = Trim(_lastName)
            txtSuffix.Text = Trim(.Suffix)
            ' A blank SSN comes back from the server as zeros.
            txtSSN.Text = If(Trim(.ACA_SSN).Trim("0"c) = "", "", Trim(.ACA_SSN))
            txtDOB.Text = If(isZeroDate(.ACA_DOB), "", .ACA_DOB.ToString("MM/dd/yyyy"))
            _settingMonths = True
            For i As Integer = 0 To 11
                _months(i).Checked = (Trim(.MonthFlags(i)).ToUpper = "Y")
            Next
            _settingMonths = False
        End With
        SetAll12()
    End Sub

#Region "Months"
    Private Sub chkAll12_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll12.CheckedChanged
        If _settingMonths OrElse _months Is Nothing Then Exit Sub
        _settingMonths = True
        For Each chk As CheckBox In _months
            chk.Checked = chkAll12.Checked
        Next
        _settingMonths = False
    End Sub

    Private Sub chkMonth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJan.CheckedChanged, chkFeb.CheckedChanged,
            chkMar.CheckedChanged, chkApr.CheckedChanged, chkMay.CheckedChanged, chkJun.CheckedChanged, chkJul.CheckedChanged,
            chkAug.CheckedChanged, chkSep.CheckedChanged, chkOct.CheckedChanged, chkNov.CheckedChanged, chkDec.CheckedChanged
        If _settingMonths Then Exit Sub
        SetAll12()
    End Sub

    ''' <summary>
    ''' All 12 Months shows checked exactly when every month is.
    ''' </summary>
    Private Sub SetAll12()
        If _months Is Nothing Then Exit Sub
        _settingMonths = True
        chkAll12.Checked = _months.All(Function(chk) chk.Checked)
        _settingMonths = False
    End Sub
#End Region

#Region "Verify and save"
    Private Function SSNDigits() As String
        Return txtSSN.Text.Replace("-", "").Trim
    End Function

    Private Function TryGetDOB(ByRef dob As Date) As Boolean
        Return Date.TryParseExact(txtDOB.Text.Trim, New String() {"MM/dd/yyyy", "M/d/yyyy", "MMddyyyy"},
                                  Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dob)
    End Function

    ''' <summary>
    ''' The record needs a first and last name, an SSN of 9 digits or (without an SSN) a date of
    ''' birth, and at least one month of coverage. Field lengths are held by the boxes' MaxLength.
    ''' </summary>
    Private Function VerifyData() As Boolean
        If txtFirstName.Text.Trim = "" OrElse txtLastName.Text.Trim = "" Then
            MsgBox("A first and last name are required for a covered individual.", MsgBoxStyle.Critical)
            txtFirstName.Focus()
            Return False
        End If

        Dim ssn As String = SSNDigits()
        If ssn <> "" AndAlso (ssn.Length <> 9 OrElse Not ssn.All(AddressOf Char.IsDigit) OrElse ssn = "000000000") Then
            MsgBox("The SSN must be 9 digits.", MsgBoxStyle.Critical)
            txtSSN.Focus()
            Return False
        End If

        Dim dob As Date
        If txtDOB.Text.Trim <> "" Then
            If Not TryGetDOB(dob) Then
                MsgBox("The date of birth must be a date (MM/DD/YYYY).", MsgBoxStyle.Critical)
                txtDOB.Focus()
                Return False
            End If
            If dob > Today OrElse dob.Year < 1900 Then
                MsgBox("The date of birth is not a valid birth date.", MsgBoxStyle.Critical)
                txtDOB.Focus()
                Return False
            End If
        ElseIf ssn = "" Then
            MsgBox("A date of birth is required when no SSN is entered.", MsgBoxStyle.Critical)
            txtDOB.Focus()
            Return False
        End If

        If Not _months.Any(Function(chk) chk.Checked) Then
            MsgBox("Check All 12 Months or the months of coverage.", MsgBoxStyle.Critical)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Sends the employee's set with this record added or changed. Copies are sent (each record
    ''' parsed back from its own text), so a failed save leaves the caller's list as it was.
    ''' </summary>
    Private Function SaveData() As Boolean
        If Not VerifyData() Then Return False

        Dim dob As Date = Nothing
        If txtDOB.Text.Trim <> "" Then TryGetDOB(dob)

        Dim edited As OP09CIManager.ACA1095C_CI_TABLE = OP09CIManager.ACA1095C_CI_TABLE.Parse(_rec.ToString())
        With edited
            If chkPrint.Checked Then
                .UseFlag = If(Trim(_rec.UseFlag) = "" OrElse _rec.UseFlag = "I", "A", _rec.UseFlag)
            Else
                .UseFlag = "I"
            End If
            .FirstName = txtFirstName.Text.Trim
            .MiddleName = txtMiddleName.Text.Trim
            .LastName = txtLastName.Text.Trim
            .Suffix = txtSuffix.Text.Trim
            .ACA_SSN = SSNDigits()
            .ACA_DOB = dob
            For i As Integer = 0 To 11
                .MonthFlags(i) = If(_months(i).Checked, "Y", "N")
            Next
        End With

        Dim items As New List(Of OP09CIManager.ACA1095C_CI_TABLE)
        If _info IsNot Nothing AndAlso _info.Items IsNot Nothing Then
            For Each itm As OP09CIManager.ACA1095C_CI_TABLE In _info.Items
                If itm Is _rec Then
                    items.Add(edited)
                Else
                    items.Add(OP09CIManager.ACA1095C_CI_TABLE.Parse(itm.ToString()))
                End If
            Next
        End If
        If Not items.Contains(edited) Then items.Add(edited)

        If items.Count > MAX_RECORDS Then
            MsgBox("An employee can have at most " & MAX_RECORDS & " covered individuals.", MsgBoxStyle.Critical)
            Return False
        End If

        SaveResult = OP09CIManager.AddChangeDeleteACA1095C_CI_TABLE(New OP09CIManager.AddChangeDeleteACA1095C_CI_TABLERequestParm(
                        _emp.District, _emp.SSN, _GlobalYear, New OP09CIManager.ACA1095C_CI_TABLEInfo(items.ToArray())))
        If SaveResult Is Nothing OrElse SaveResult.Succeeded = False Then
            MsgBox(If(SaveResult Is Nothing OrElse String.IsNullOrWhiteSpace(SaveResult.ServerResponse),
                      "The covered individual could not be saved.", SaveResult.ServerResponse.Trim), MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Menu and toolbar clicks"
    Private Sub tsbSaveAndReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSaveAndReturn.Click, tsmSaveAndReturn.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            If SaveData() Then Me.Close()
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExit.Click, tsmExit.Click
        Me.Close()
    End Sub
#End Region

End Class
