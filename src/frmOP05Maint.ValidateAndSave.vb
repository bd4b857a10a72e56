' Validates, gathers and saves a benefit-table record whose form holds eight FTE range rows (Low,
' High, value and a use-actual checkbox), eight use-flag checkboxes, six class ranges and three
' selection lists. The change handlers share one rule: outside eNoDisplay mode they set IsDirty,
' but only while ListenForChanges is true. The FTE High Enter handler fills the next row's Low
' from the row above. ValidateData checks the table ID, on-screen errors and range coverage.
' SaveData builds the record through GetData, which writes into the shared CurrInfo object, and
' sends it with mode "A" or "U"; it does not call ValidateData itself.
Imports FenvaZo.OP5Manager
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures

Partial Public Class frmOP05Maint
    Inherits System.Windows.Forms.Form

#Region "Events: FTE Ranges"

    ''' <summary>
    ''' When an FTE High box in rows 2 to 8 gets focus, this fills that row's empty Low from the
    ''' previous row's High plus 0.0001. For example, entering txtFTEHigh3 reads txtFTEHigh2 =
    ''' "0.5000" and writes "0.5001" into txtFTELow3. Any exception, such as a control name that
    ''' does not resolve, is swallowed and the field is left as it was.
    ''' </summary>
    Private Sub txtFTEHigh2_Enter(sender As System.Object, e As System.EventArgs) Handles txtFTEHigh2.Enter,
                                                                                          txtFTEHigh3.Enter,
                                                                                          txtFTEHigh4.Enter,
                                                                                          txtFTEHigh5.Enter,
                                                                                          txtFTEHigh6.Enter,
                                                                                          txtFTEHigh7.Enter,
                                                                                          txtFTEHigh8.Enter
        Try
            ' No auto-fill happens while the form is in eNoDisplay mode.
            If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eNoDisplay Then Exit Sub

            ' Only the listed TELTANORTextBox controls raise this event, so the implicit
            ' conversion of sender holds.
            Dim uiTextbox As TELTANORTextBox = sender

            ' Fields that are not editable are never auto-filled.
            If Not uiTextbox.Editable Then Exit Sub

            ' inspect the FTE High, Get its number, get the previous number
            Dim tmpName As String = uiTextbox.Name
            ' The row number is the last character of the control name, so one digit is enough for
            ' rows 2 to 8. Their previous rows are 1 to 7.
            Dim numChar As String = Microsoft.VisualBasic.Right(tmpName, 1)
            Dim num As Integer = CInt(numChar)
            Dim prevNumChar As String = CStr(num - 1)

            ' For txtFTEHigh5, this gives previousName "txtFTEHigh4" and tmpLowFTEName
            ' "txtFTELow5".
            Dim previousName As String = Microsoft.VisualBasic.Left(tmpName, tmpName.Length - 1) + prevNumChar
            Dim tmpLowFTEName As String = "txtFTELow" + CStr(num)

            ' if the Low FTE for the current text box is empty
            ' and the High of the previous text box contains a value
            ' then fill the Low from that value

            Dim tmpLowVal As String = Trim(CType(GroupBox2.Controls(tmpLowFTEName), TELTANORTextBox).Text)

            If Not String.IsNullOrEmpty(tmpLowVal) Then
                ' if the Low FTE in the current text box is *not* empty,
                ' get out (dont touch it)
                Exit Sub
            End If

            ' tmpLowVal is reused here to hold the previous row's High, which is the source value
            ' for the fill.
            tmpLowVal = Trim(CType(GroupBox2.Controls(previousName), TELTANORTextBox).Text)

            If String.IsNullOrEmpty(tmpLowVal) Then
                ' if the previous high FTE in the previous text box *is* empty, get out
                Exit Sub
            End If

            ' otherwise (unless it is already 1.0000) set the current low FTE just above that value
            If tmpLowVal = "1.0000" Then Exit Sub

            ' If TryParse fails, dVal stays 0, so unreadable text in the previous High produces
            ' "0.0001".
            Dim dVal As Double = 0.0
            Double.TryParse(tmpLowVal, dVal)

            ' The "0.0000" format keeps four decimals. An input of 0.2500 gives "0.2501", and
            ' 0.9999 gives "1.0000".
            Dim workVal As String = Format(dVal + 0.0001, "0.0000")
            CType(GroupBox2.Controls(tmpLowFTEName), TELTANORTextBox).Text = workVal

            ' special case for the last one
            If workVal = "1.0000" Then
                ' When the Low reaches 1.0000, the High is set to the same value, giving a final
                ' one-point range. ValidateData then finds "1.0000" in that High. Setting the text
                ' here also raises this box's TextChanged handler.
                uiTextbox.Text = workVal
            End If
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Any edit to an FTE High or FTE value box, including row 1, marks the form dirty and clears
    ''' that box's error-provider message. This way ValidateData's error scan only stops on errors
    ''' that were raised again after the last edit.
    ''' </summary>
    Private Sub txtFTEHigh1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFTEHigh1.TextChanged,
                                                                                                txtFTEHigh2.TextChanged,
                                                                                                txtFTEHigh3.TextChanged,
                                                                                                txtFTEHigh4.TextChanged,
                                                                                                txtFTEHigh5.TextChanged,
                                                                                                txtFTEHigh6.TextChanged,
                                                                                                txtFTEHigh7.TextChanged,
                                                                                                txtFTEHigh8.TextChanged,
                                                                                                txtFTE1.TextChanged,
                                                                                                txtFTE2.TextChanged,
                                                                                                txtFTE3.TextChanged,
                                                                                                txtFTE4.TextChanged,
                                                                                                txtFTE5.TextChanged,
                                                                                                txtFTE6.TextChanged,
                                                                                                txtFTE7.TextChanged,
                                                                                                txtFTE8.TextChanged
        Try
            If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eNoDisplay Then Exit Sub

            ' Text set while ListenForChanges is false leaves IsDirty unchanged, but the error on
            ' the sender is still cleared below.
            If ListenForChanges Then IsDirty = True

            ' Clear the error in case it was previously flagged
            ErrorProvider1.SetError(sender, String.Empty)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Validate Data Method"

    ''' <summary>
    ''' Returns True only when every check passes. Each failed check shows a status message, focuses
    ''' the offending control and returns False. An exception also yields False, because wasValid is
    ''' still False; the value assigned to the function name is overridden by the final Return.
    ''' </summary>
    Private Function ValidateData() As Boolean

        ValidateData = False

        Dim wasValid As Boolean = False

        Try
            ' Moving focus off the field being edited lets its leave-related events run before the
            ' checks read any values.
            chkProrate.Focus()

            ' The table ID is only required in add mode; GetData only reads txtTableID in that
            ' mode.
            If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eAddNew AndAlso String.IsNullOrWhiteSpace(txtTableID.Text) Then
                DisplayStatus("TableID can't be empty")
                txtTableID.Focus()
                Exit Function
            End If

            ' if there are any error flags on the screen - by now (through editing) they should be fixed
            ' error should have been raised as items were being edited.
            ' now on the save, make sure they are all vanished
            For i As Integer = 1 To 8
                ' Each row is checked in order, High first and then the FTE value. The first error
                ' message found stops validation and takes focus.
                Dim err As String = ErrorProvider1.GetError(GroupBox2.Controls("txtFTEHigh" + i.ToString))
                If Not String.IsNullOrEmpty(err) Then
                    DisplayStatus("Please clear the on-screen errors.")
                    GroupBox2.Controls("txtFTEHigh" + i.ToString).Focus()
                    Exit Function
                Else
                    Dim err2 As String = ErrorProvider1.GetError(GroupBox2.Controls("txtFTE" + i.ToString))
                    If Not String.IsNullOrEmpty(err2) Then
                        DisplayStatus("Please clear the on-screen errors.")
                        GroupBox2.Controls("txtFTE" + i.ToString).Focus()
                        Exit Function
                    End If
                End If
            Next


            ' If there are FTE values, then (unless it is a multi-flat-fee table) the first
            ' few need to be filled in (from #1 to the one that has 1.0000)

            Dim found As Boolean = False
            Dim anyFound As Boolean = False

            ' Scans from row 8 down to the first High that is exactly "1.0000", with no trimming.
            ' A High of "1" or "1.00" does not count. An all-blank table sets neither flag and
            ' passes this check.
            For i As Integer = 8 To 1 Step -1
                Dim FTEHigh As String = CType(GroupBox2.Controls("txtFTEHigh" + i.ToString), TELTANORTextBox).Text
                If Not String.IsNullOrWhiteSpace(FTEHigh) Then
                    ' if there is at least one FTE High val, then set flag
                    anyFound = True
                End If
                If FTEHigh = "1.0000" Then
                    found = True
                    Exit For
                End If
            Next

            ' Example: Highs "0.5000" and "0.9999" with rows 3 to 8 blank give anyFound = True and
            ' found = False, so saving is refused.
            If anyFound AndAlso Not found Then
                DisplayStatus("FTE ranges must be specified all the way up to 1.0000")
                txtFTEHigh1.Focus()
                Exit Function
            End If

            ' make sure that any overlaps are flagged 
            ' and that holes and any ranges that have less than a 1 / 10000 increment is flagged
            For i As Integer = 1 To 7
                ' Each row's High is compared with the next row's Low. The loop stops at the first
                ' pair where either side is blank.
                Dim ehigh As String = Trim(CType(GroupBox2.Controls("txtFTEHigh" + i.ToString), TELTANORTextBox).Text)
                Dim elow As String = Trim(CType(GroupBox2.Controls("txtFTELow" + (i + 1).ToString), TELTANORTextBox).Text)

                ' if either is empty then it is past the end of the list - assumed valid - end of for loop
                If String.IsNullOrEmpty(ehigh) OrElse String.IsNullOrEmpty(elow) Then Exit For

                ' Unparsable text becomes 0 through TryParse and is then compared as 0.
                Dim dhigh As Double = 0.0
                Dim dlow As Double = 0.0

                ' With High1 = 0.5000, a Low2 of 0.5000 or 0.5001 passes; the difference is 0 or
                ' 0.0001. A Low2 of 0.4999 fails as an overlap, and 0.5002 fails as a hole, since
                ' the rounded difference of 0.0002 is above 0.0001.
                Double.TryParse(ehigh, dhigh)
                Double.TryParse(elow, dlow)

                ' if the low is below the high or more than 1 / 10000 above it then flag error
                If dlow < dhigh OrElse Math.Round(dlow - dhigh, 4) > 0.0001 Then
                    DisplayStatus("Missing/Overlapping FTE ranges specified.")
                    txtFTEHigh1.Focus()
                    Exit Function
                End If


            Next

            ' This is reached only when no check above has exited.
            wasValid = True

        Catch ex As Exception
            ' do nothing
        End Try

        Return wasValid

    End Function

#End Region

#Region "GetData Method to populate BUSINESS OBJECT from Form"

    ''' <summary>
    ''' Copies the form's controls into the shared CurrInfo object and returns that same instance.
    ''' If an exception occurs partway, the fields copied so far keep their new values, the rest
    ''' keep their old ones, and CurrInfo is still returned.
    ''' </summary>
    Private Function GetData() As ACA_BEN_TABLE

        Try

            CurrInfo.ProrateFlag = chkProrate.Checked
            CurrInfo.LockDataFlag = chkLockData.Checked

            ' Ignoring the table is stored as UseFlag "I"; otherwise UseFlag is stored as an empty
            ' string.
            If chkIgnore.Checked Then
                CurrInfo.UseFlag = "I"
            Else
                CurrInfo.UseFlag = String.Empty
            End If

            ' Outside add mode, TableID keeps whatever value CurrInfo already holds.
            If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eAddNew Then
                CurrInfo.TableID = Trim(txtTableID.Text)
            End If

            ' These two values are copied untrimmed, unlike the FTE fields below.
            CurrInfo.EEPays = txtEEPays.Text
            CurrInfo.ProRateBase = txtProrateBase.Text

            ' Form row i maps to array index i - 1. FTE values are stored as trimmed text, not as
            ' numbers.
            For i As Integer = 1 To 8
                CurrInfo.FTELow(i - 1) = Trim(GroupBox2.Controls("txtFTELow" + i.ToString).Text)
                CurrInfo.FTEHigh(i - 1) = Trim(GroupBox2.Controls("txtFTEHigh" + i.ToString).Text)
                CurrInfo.FTEVal(i - 1) = Trim(GroupBox2.Controls("txtFTE" + i.ToString).Text)

                ' The use-actual checkboxes live in GroupBox2 with the FTE rows, and the use-flag
                ' checkboxes live in GroupBox3.
                CurrInfo.FTEUseFlag(i - 1) = CType(GroupBox2.Controls("chkUseActual" + i.ToString), CheckBox).Checked
                CurrInfo.BTSelFlag(i - 1) = CType(GroupBox3.Controls("chkUseFlag" + i.ToString), CheckBox).Checked

            Next

            CurrInfo.BUSelVals = ucBargainingUnit.GetValues(True)
            CurrInfo.MTSelVals = ucEmpType.GetValues(True)
            CurrInfo.RCSelVals = ucRepCode.GetValues(True)

            Dim classFromN As String = String.Empty
            Dim classToN As String = String.Empty
            Dim classCmbN As String = String.Empty

            For i As Integer = 1 To 6

                classFromN = "qtxtClassFrom" + i.ToString
                classToN = "qtxtClassTo" + i.ToString
                classCmbN = "qcmbRangeType" + i.ToString

                ' Each class bound goes through GetFixedLengthString with length 4 and a space
                ' fill. If a class text box cannot be found, .Text on Nothing throws. The outer
                ' Catch then ends the loop, so later classes are not copied.
                Dim tfrom As String = CoreRoutines.GetFixedLengthString(TryCast(GroupBox1.Controls(classFromN), TELTANORTextBox).Text, 4, " "c, True)
                Dim tto As String = CoreRoutines.GetFixedLengthString(TryCast(GroupBox1.Controls(classToN), TELTANORTextBox).Text, 4, " "c, True)

                ' If the combo is missing or not a TELTANORComboBox, the inner Catch leaves this
                ' as an empty string. It is not a space, and the remaining classes are still
                ' copied.
                Dim tcmb As String = String.Empty
                Try
                    Dim cmb As TELTANORComboBox = CType(GroupBox1.Controls(classCmbN), TELTANORComboBox)
                    ' No selection is stored as a single space. An exception is stored as the
                    ' empty string noted above.
                    If Not cmb.SelectedValue Is Nothing Then
                        tcmb = CoreRoutines.GetFixedLengthString(CStr(cmb.SelectedValue), 1, " "c, True)
                    Else
                        tcmb = Space(1)
                    End If
                Catch ex As Exception

                End Try

                ' All three class arrays are written at the same index, so low, high and flag for
                ' class i stay aligned.
                CurrInfo.ACAClassLow(i - 1) = tfrom
                CurrInfo.ACAClassHigh(i - 1) = tto
                CurrInfo.ACAClassFlag(i - 1) = tcmb

            Next

        Catch ex As Exception
            ' do nothing
        End Try

        Return CurrInfo

    End Function

#End Region

#Region "SaveData method(s)"

    ''' <summary>
    ''' Returns the server result of the add or change call, or Nothing if any step throws. The
    ''' record comes from GetData, so CurrInfo already holds the form values before the request is
    ''' built.
    ''' </summary>
    Private Function SaveData() As GlobalServerCalls.AddChangeDeleteInfo

        SaveData = Nothing

        Try

            Dim aRecord As ACA_BEN_TABLE = GetData()

            ' The request carries _GlobalYear together with the record.
            Dim measureParm As New AddChangeDeleteACABenTableRequestParm(_GlobalYear, aRecord)

            ' Add mode sends "A"; every other mode, including a display mode, sends "U".
            If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eAddNew Then
                measureParm.UpdateMode = "A"
            Else
                measureParm.UpdateMode = "U"
            End If

            SaveData = OP5Manager.AddChangeDeleteACABenTable(measureParm)

        Catch ex As Exception
            Exit Function
        End Try
    End Function

#End Region


    '-----------------------------------------------------------------------------------------------------------

    Private Sub qcmbRangeType1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles qcmbRangeType1.SelectedIndexChanged,
                                                                        qcmbRangeType2.SelectedIndexChanged,
                                                                        qcmbRangeType3.SelectedIndexChanged,
                                                                        qcmbRangeType4.SelectedIndexChanged,
                                                                        qcmbRangeType5.SelectedIndexChanged,
                                                                        qcmbRangeType6.SelectedIndexChanged

        ' Range-type combo changes only mark the form dirty; unlike the FTE text handler, they
        ' clear no error-provider message.
        If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eNoDisplay Then Exit Sub

        If ListenForChanges Then IsDirty = True

    End Sub

    ''' <summary>
    ''' Every listed checkbox, including Prorate, Lock Data, Ignore and both eight-row sets, marks
    ''' the form dirty in the same way.
    ''' </summary>
    Private Sub chkProrate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkProrate.CheckedChanged,
                                                                                                  chkLockData.CheckedChanged,
                                                                                                  chkIgnore.CheckedChanged,
                                                                                                  chkUseFlag1.CheckedChanged,
                                                                                                  chkUseFlag2.CheckedChanged,
                                                                                                  chkUseFlag3.CheckedChanged,
                                                                                                  chkUseFlag4.CheckedChanged,
                                                                                                  chkUseFlag5.CheckedChanged,
                                                                                                  chkUseFlag6.CheckedChanged,
                                                                                                  chkUseFlag7.CheckedChanged,
                                                                                                  chkUseFlag8.CheckedChanged,
                                                                                                  chkUseActual1.CheckedChanged,
                                                                                                  chkUseActual2.CheckedChanged,
                                                                                                  chkUseActual3.CheckedChanged,
                                                                                                  chkUseActual4.CheckedChanged,
                                                                                                  chkUseActual5.CheckedChanged,
                                                                                                  chkUseActual6.CheckedChanged,
                                                                                                  chkUseActual7.CheckedChanged,
                                                                                                  chkUseActual8.CheckedChanged

        If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eNoDisplay Then Exit Sub

        If ListenForChanges Then IsDirty = True

    End Sub

    ''' <summary>
    ''' Class bounds, EE pays, prorate base and table ID edits only set the dirty flag and clear no
    ''' error message.
    ''' </summary>
    Private Sub qtxtClassFrom1_TextChanged(sender As System.Object, e As System.EventArgs) Handles qtxtClassFrom1.TextChanged,
                                                                                                qtxtClassTo1.TextChanged,
                                                                                                qtxtClassFrom2.TextChanged,
                                                                                                qtxtClassTo2.TextChanged,
                                                                                                qtxtClassFrom3.TextChanged,
                                                                                                qtxtClassTo3.TextChanged,
                                                                                                qtxtClassFrom4.TextChanged,
                                                                                                qtxtClassTo4.TextChanged,
                                                                                                qtxtClassFrom5.TextChanged,
                                                                                                qtxtClassTo5.TextChanged,
                                                                                                qtxtClassFrom6.TextChanged,
                                                                                                qtxtClassTo6.TextChanged,
                                                                                                txtEEPays.TextChanged,
                                                                                                txtProrateBase.TextChanged,
                                                                                                txtTableID.TextChanged
        If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eNoDisplay Then Exit Sub

        If ListenForChanges Then IsDirty = True

    End Sub

    ''' <summary>
    ''' The three selection user controls mark the form dirty through their DataChanged event, under
    ''' the same mode and ListenForChanges rules.
    ''' </summary>
    Private Sub ucBargainingUnit_DataChanged(sender As System.Object, e As System.EventArgs) Handles ucBargainingUnit.DataChanged,
                                                                                                     ucRepCode.DataChanged,
                                                                                                     ucEmpType.DataChanged

        If CurrMode = TELTANOREnumerations.DATA_FORM_MODE.eNoDisplay Then Exit Sub

        If ListenForChanges Then IsDirty = True

    End Sub
End Class
