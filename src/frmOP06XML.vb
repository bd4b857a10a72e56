''' <summary>
''' Lets the user choose how a 1094-C/1095-C or 1094-B/1095-B transmission should be sent, and edit
''' the submission and receipt identifiers from earlier transmissions, all held on the record
''' exposed by currInfo.RecordData. The constructor stores that data object and the form type.
''' Loading first binds the two combo boxes to in-memory tables, then fills the controls from the
''' record, choosing the C or B fields by FormType. OK checks one rule in ValidData, writes the
''' controls back into the same record fields, raises the module-wide changes flag and closes.
''' Cancel closes without writing.
''' </summary>
Public Class frmOP06XML
    ''' <summary>
    ''' Source and target of every value shown; read in LoadForm and written in btnOK_Click through
    ''' its RecordData member.
    ''' </summary>
    Dim currInfo As GlobalServerCalls.The1095ALEData
    ''' <summary>
    ''' Set once by the constructor; decides which options are listed, which record fields are used
    ''' and whether the authoritative group is shown.
    ''' </summary>
    Dim FormType As frmOP06XML.TypeOfForm

    ''' <summary>
    ''' LoadDropdowns treats anything other than Form1094C as B through its Else branch, while
    ''' LoadForm and btnOK_Click test Form1094B explicitly.
    ''' </summary>
    Enum TypeOfForm
        Form1094C
        Form1094B
    End Enum
    ''' <summary>
    ''' _currInfo is only stored, never reassigned, so passing it ByRef has no effect on the
    ''' caller's variable here.
    ''' </summary>
    Public Sub New(ByRef _currInfo As GlobalServerCalls.The1095ALEData, ByVal _FormType As frmOP06XML.TypeOfForm)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        currInfo = _currInfo
        FormType = _FormType
    End Sub
    Private Sub frmOP06XML_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupForm()
    End Sub
    Private Sub SetupForm()
        ' The combo boxes must have their DataSource before LoadForm sets SelectedValue, otherwise
        ' there are no items for the stored codes to match.
        LoadDropdowns()
        LoadForm()
    End Sub
    Private Sub LoadDropdowns()
        ' Both lists use a two-column table: Value holds the one-letter code saved to the record
        ' and Description is the text the user sees.
        Dim dt As DataTable = New DataTable("")
        Dim DR As DataRow

        ' Option
        Try
            dt.Clear()
            dt.Columns.Add("Value", Type.GetType("System.String"))
            dt.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception
        End Try
        ' The C list offers six codes (O, A, C, F, R, T) and the B list in the Else branch offers
        ' four (O, C, A, R), so F and T exist only for 1094-C.
        If FormType = TypeOfForm.Form1094C Then
            Try
                DR = dt.NewRow
                DR("Value") = "O"
                DR("Description") = "O - Transmit Original 1094C Counts+1095C Forms"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "A"
                DR("Description") = "A - Transmit 1095C Form Additions"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "C"
                DR("Description") = "C - Transmit 1095C Corrections"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "F"
                DR("Description") = "F - Transmit 1094C Form Totals Corrections"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "R"
                DR("Description") = "R - Transmit Replacement for Rejected Original"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "T"
                DR("Description") = "T - Transmit 1094C Authoritative Totals Only"
                dt.Rows.Add(DR)
            Catch ex As Exception
            End Try
        Else
            Try
                DR = dt.NewRow
                DR("Value") = "O"
                DR("Description") = "O - Transmit Original 1095B Forms"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "C"
                DR("Description") = "C - Transmit 1095B Form Corrections"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "A"
                DR("Description") = "A - Transmit 1095B Form Additions"
                dt.Rows.Add(DR)

                DR = dt.NewRow
                DR("Value") = "R"
                DR("Description") = "R - Transmit Replacement for Rejected Original"
                dt.Rows.Add(DR)
            Catch ex As Exception
            End Try
        End If


        Try
            ' Bound after all rows are added; DisplayMember and ValueMember name the table's
            ' columns, so SelectedValue yields the code letter.
            cboOption.DataSource = dt
            cboOption.DisplayMember = "Description"
            cboOption.ValueMember = "Value"
        Catch ex As Exception
        End Try

        ' IRS Acknowledgement (Last IRS Response)
        Dim dt1 As DataTable = New DataTable("")
        Try
            dt1.Clear()
            dt1.Columns.Add("Value", Type.GetType("System.String"))
            dt1.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception
        End Try
        Try
            DR = dt1.NewRow
            ' The blank row lets a record with no stored response (a single space) still match an
            ' item.
            DR("Value") = " "
            DR("Description") = " "
            dt1.Rows.Add(DR)

            DR = dt1.NewRow
            DR("Value") = "A"
            DR("Description") = "A - Accepted"
            dt1.Rows.Add(DR)

            DR = dt1.NewRow
            DR("Value") = "E"
            DR("Description") = "E - Accepted with errors"
            dt1.Rows.Add(DR)

            DR = dt1.NewRow
            DR("Value") = "R"
            DR("Description") = "R - Rejected"
            dt1.Rows.Add(DR)
        Catch ex As Exception
        End Try
        Try
            cboLastRecID.DataSource = dt1
            cboLastRecID.DisplayMember = "Description"
            cboLastRecID.ValueMember = "Value"
        Catch ex As Exception
        End Try
    End Sub
    Private Sub LoadForm()
        Try
            Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
            Dim CurrentRecord As GlobalServerCalls.The1095ALEData.The1095ALERecord
            CurrentRecord = currInfo.RecordData

            ' The option code is kept in MiscFlags(9) for C and MiscFlags(10) for B; a blank flag
            ' defaults the selection to O.
            If FormType = TypeOfForm.Form1094C Then
                Me.grpAuthorative.Visible = True
                Me.Text = "1094C/1095C Transmission"
                If CurrentRecord.MiscFlags(9).Trim = "" Then
                    cboOption.SelectedValue = "O"
                Else
                    cboOption.SelectedValue = CurrentRecord.MiscFlags(9).Trim
                End If


                ' Submission numbers show as two digits, e.g. 3 becomes "03". The 10-character
                ' receipt is split into its first 2 characters and the 8 after them.
                txtAuthSubNum.Text = CurrentRecord.AuthSIDC.ToString.PadLeft(2, "0"c)
                txtAuthRecID1.Text = Mid(CurrentRecord.AuthReceiptC, 1, 2)
                txtAuthRecID2.Text = Mid(CurrentRecord.AuthReceiptC, 3, 8)

                txtLastSubNum.Text = CurrentRecord.LastSIDC.ToString.PadLeft(2, "0"c)
                txtLastRecID1.Text = Mid(CurrentRecord.LastReceiptC, 1, 2)
                txtLastRecID2.Text = Mid(CurrentRecord.LastReceiptC, 3, 8)
                Try
                    ' Wrapped separately so a bad status value does not skip the rest of the load.
                    cboLastRecID.SelectedValue = CurrentRecord.LastStatusC
                Catch ex As Exception
                End Try
            End If
            If FormType = TypeOfForm.Form1094B Then
                ' With no authoritative group for B, the last-transmission group moves up to
                ' (12,48) and the form shrinks to 506 by 242 to close the gap.
                Me.grpAuthorative.Visible = False
                grpLast.Location = New Point(12, 48)

                Me.Size = New Size(506, 242)
                Me.Text = "1094B/1095B Transmission"
                If CurrentRecord.MiscFlags(10).Trim = "" Then
                    cboOption.SelectedValue = "O"
                Else
                    cboOption.SelectedValue = CurrentRecord.MiscFlags(10).Trim
                End If


                txtLastSubNum.Text = CurrentRecord.LastSIDB.ToString.PadLeft(2, "0"c)
                txtLastRecID1.Text = Mid(CurrentRecord.LastReceiptB, 1, 2)
                txtLastRecID2.Text = Mid(CurrentRecord.LastReceiptB, 3, 8)
                Try
                    cboLastRecID.SelectedValue = CurrentRecord.LastStatusB
                Catch ex As Exception
                End Try
            End If
            CurrentRecord = Nothing
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' A failed check returns before anything is written, before the changes flag is set
            ' and before the form closes.
            If ValidData() = False Then Exit Sub

            Dim CurrentRecord As GlobalServerCalls.The1095ALEData.The1095ALERecord
            CurrentRecord = currInfo.RecordData

            If FormType = TypeOfForm.Form1094C Then
                Try
                    ' If no option is selected, ToString on Nothing throws and the flag is stored
                    ' as a single space.
                    CurrentRecord.MiscFlags(9) = cboOption.SelectedValue.ToString
                Catch ex As Exception
                    CurrentRecord.MiscFlags(9) = " "
                End Try

                Try
                    ' CInt parses the text, so "03" stores 3; empty or non-numeric text throws and
                    ' stores 0.
                    CurrentRecord.AuthSIDC = CInt(txtAuthSubNum.Text)
                Catch ex As Exception
                    CurrentRecord.AuthSIDC = 0
                End Try
                Try
                    ' Mid as a statement overwrites characters without changing length, so the
                    ' field is first reset to ten spaces. For example, "AB" and "1234" give
                    ' "AB1234    ". Text longer than a slot is cut to fit it.
                    CurrentRecord.AuthReceiptC = Space(10)
                    Mid(CurrentRecord.AuthReceiptC, 1, 2) = txtAuthRecID1.Text.ToString.PadRight(2, " "c)
                    Mid(CurrentRecord.AuthReceiptC, 3, 8) = txtAuthRecID2.Text.ToString.PadRight(8, " "c)
                Catch ex As Exception
                End Try
                Try
                    CurrentRecord.LastSIDC = CInt(txtLastSubNum.Text)
                Catch ex As Exception
                    CurrentRecord.LastSIDC = 0
                End Try
                Try
                    CurrentRecord.LastReceiptC = Space(10)
                    Mid(CurrentRecord.LastReceiptC, 1, 2) = txtLastRecID1.Text.ToString.PadRight(2, " "c)
                    Mid(CurrentRecord.LastReceiptC, 3, 8) = txtLastRecID2.Text.ToString.PadRight(8, " "c)
                Catch ex As Exception
                End Try
                Try
                    ' PadLeft(1) only matters for an empty value, which becomes one space; the
                    ' blank list item is already " ".
                    CurrentRecord.LastStatusC = (cboLastRecID.SelectedValue.ToString.PadLeft(1, " "c))
                Catch ex As Exception
                    CurrentRecord.LastStatusC = Space(1)
                End Try
            End If
            If FormType = TypeOfForm.Form1094B Then
                Try
                    CurrentRecord.MiscFlags(10) = cboOption.SelectedValue.ToString
                Catch ex As Exception
                    CurrentRecord.MiscFlags(10) = " "
                End Try

                Try
                    CurrentRecord.LastSIDB = CInt(txtLastSubNum.Text)
                Catch ex As Exception
                    CurrentRecord.LastSIDB = 0
                End Try
                Try
                    CurrentRecord.LastReceiptB = Space(10)
                    Mid(CurrentRecord.LastReceiptB, 1, 2) = txtLastRecID1.Text.ToString.PadRight(2, " "c)
                    Mid(CurrentRecord.LastReceiptB, 3, 8) = txtLastRecID2.Text.ToString.PadRight(8, " "c)
                Catch ex As Exception
                End Try
                Try
                    CurrentRecord.LastStatusB = (cboLastRecID.SelectedValue.ToString.PadLeft(1, " "c))
                Catch ex As Exception
                    CurrentRecord.LastStatusB = Space(1)
                End Try
            End If

            CurrentRecord = Nothing
        Catch ex As Exception
        End Try

        ' Reached even if an error inside the Try stopped the writes partway, so the flag is set
        ' whenever validation passes.
        modGlobal.__ChangesMadeInForm = True
        Me.Close()
    End Sub
    Private Function ValidData() As Boolean

        Try
            ' Replacement (R) is allowed only when the last response is R or E. An exception here,
            ' such as from a combo with no selection, skips the check and the function returns
            ' True.
            If cboOption.SelectedValue.ToString = "R" Then
                If cboLastRecID.SelectedValue.ToString <> "R" AndAlso cboLastRecID.SelectedValue.ToString <> "E" Then
                    MsgBox("Transmit Replacement for Rejected Submission can only be used when the last trasmission was not accepted.")
                    ValidData = False
                    Exit Function
                End If
            End If
        Catch ex As Exception
        End Try

        ValidData = True
    End Function
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without touching currInfo or the changes flag.
        Me.Close()
    End Sub

End Class
