''' <summary>
''' A dialog that shows and edits the IRS transmission fields of one record taken from the
''' The1095CData passed to the constructor: a submission id, a ten-character receipt split into a
''' two-character box and an eight-character box, a record id, and a one-letter transmission status
''' picked from a combo box. On load the combo is bound before the form is filled, so the record's
''' status can be matched by SelectedValue. OK validates, assigns the boxes back to the record
''' fetched from currInfo.RecordData, sets __ChangesMadeInForm and closes. Cancel just closes.
''' Exceptions are swallowed throughout.
''' </summary>
Public Class frmOP09XML

    ''' <summary>
    ''' Both LoadForm and btnOK_Click read RecordData from this, so it must be set by the
    ''' constructor before the form loads.
    ''' </summary>
    Private currInfo As GlobalServerCalls.The1095CData

#Region " Windows Form Designer generated code "

    Public Sub New(ByRef _currInfo As GlobalServerCalls.The1095CData)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'set the current info
        currInfo = _currInfo
    End Sub

#End Region

    Private Sub frmOP09XML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupForm()
    End Sub

    Private Sub SetupForm()
        LoadDropdowns()
        LoadForm()

    End Sub

    Private Sub LoadDropdowns()

        Dim IRSTransDS As DataTable = New DataTable("")
        Try
            'initialize the table
            IRSTransDS.Clear()
            IRSTransDS.Columns.Add("Value", Type.GetType("System.String"))
            IRSTransDS.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception
            'do nothing
        End Try

        Try
            'populate the table
            Dim row As DataRow = Nothing
            row = IRSTransDS.NewRow()
            ' A single space is the "not transmitted" code, the same value btnOK_Click falls back
            ' to with Space(1).
            row("Value") = " "
            row("Description") = " " & " - Not transmitted to IRS"
            IRSTransDS.Rows.Add(row)
            row = IRSTransDS.NewRow()
            row("Value") = "C"
            row("Description") = "C" & " - Corrected for retransmission"
            IRSTransDS.Rows.Add(row)
            row = IRSTransDS.NewRow()
            row("Value") = "E"
            row("Description") = "E" & " - Error returned by IRS"
            IRSTransDS.Rows.Add(row)
            row = IRSTransDS.NewRow()
            row("Value") = "R"
            row("Description") = "R" & " - Retransmitted to IRS"
            IRSTransDS.Rows.Add(row)
            row = IRSTransDS.NewRow()
            row("Value") = "T"
            row("Description") = "T" & " - Transmitted to IRS"
            IRSTransDS.Rows.Add(row)
        Catch ex As Exception
            'do nothing
        End Try

        Try
            'set the combobox
            cboIRSTransStatus.DataSource = IRSTransDS
            cboIRSTransStatus.DisplayMember = "Description"
            ' With ValueMember set to "Value", SelectedValue yields the letter code while the list
            ' shows the description.
            cboIRSTransStatus.ValueMember = "Value"
        Catch ex As Exception
            'do nothing
        End Try


    End Sub

    Private Sub LoadForm()

        Try
            'icon
            Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

            'initialize the form
            Dim _emp As GlobalServerCalls.The1095CData.The1095CRecord = currInfo.RecordData
            'form text
            Me.Text = "Employee IRS Transmission"

            'set the submission id:
            txtSubNum.Text = _emp.EMSID.ToString.PadLeft(2, "0"c)

            'parse the receipt id into 2 parts - first 2 chars, next 8 chars
            txtReceiptID1.Text = Mid(_emp.EMReceipt, 1, 2)
            ' Receipt "AB12345678" gives "AB" and "12345678"; a shorter receipt leaves the second
            ' box short or empty.
            txtReceiptID2.Text = Mid(_emp.EMReceipt, 3, 8)

            'set the record id:
            txtRecordID.Text = _emp.EMRID.ToString.PadLeft(5, "0"c)

            '********************************************************
            'set the IRS transmission status
            Try
                ' Only matches because LoadDropdowns has already bound the table; a failed match
                ' is ignored.
                cboIRSTransStatus.SelectedValue = _emp.IRSTransStatus
            Catch ex As Exception
                'do nothing
            End Try

            'dispose of the temp empData
            _emp = Nothing

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try

            If ValidData() = False Then Exit Sub

            'initialize the form
            Dim _emp As GlobalServerCalls.The1095CData.The1095CRecord = currInfo.RecordData
            'set the submissionid:
            Try
                ' "07" gives 7, which LoadForm pads back to "07"; empty or non-numeric text makes
                ' CInt throw, so 0 is stored.
                _emp.EMSID = CInt(txtSubNum.Text)
            Catch ex As Exception
                _emp.EMSID = 0
            End Try
            'rebuild the receipt field
            _emp.EMReceipt = Space(10)
            Mid(_emp.EMReceipt, 1, 2) = txtReceiptID1.Text.PadRight(2, " "c)
            ' "AB" and "123" give "AB123     "; text longer than its slot is cut to 2 or 8
            ' characters.
            Mid(_emp.EMReceipt, 3, 8) = txtReceiptID2.Text.PadRight(8, " "c)
            'set the record id:
            Try
                _emp.EMRID = CInt(txtRecordID.Text)
            Catch ex As Exception
                _emp.EMRID = 0
            End Try

            '********************************************************
            'set the IRS trans status
            Try
                ' With nothing selected, SelectedValue is Nothing and ToString throws, so the
                ' catch stores one space.
                _emp.IRSTransStatus = cboIRSTransStatus.SelectedValue.ToString
            Catch ex As Exception
                _emp.IRSTransStatus = Space(1)
            End Try

            'dispose of the temp empData
            _emp = Nothing

        Catch ex As Exception
            'do nothing

        End Try

        ' This runs whenever validation passed, even if an assignment above threw, since it sits
        ' after the outer Catch.
        __ChangesMadeInForm = True
        Me.Close()

    End Sub

    Private Function ValidData() As Boolean

        Try
            'if transaction for correction, then must have id 1&2 populated
            If cboIRSTransStatus.SelectedValue.ToString = "C" Then
                ' Status "C" needs both receipt boxes non-blank, because a correction refers to an
                ' earlier receipt.
                If txtReceiptID1.Text.Trim = "" _
                OrElse txtReceiptID2.Text.Trim = "" Then
                    MsgBox("Corrected for retransmission can only be used when the IRS has previously " & _
                           "received a transmission.")
                    Return False
                End If
            End If

        Catch ex As Exception
            'do nothing
        End Try

        Return True

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closes without touching the record or __ChangesMadeInForm.
        Me.Close()

    End Sub

End Class
