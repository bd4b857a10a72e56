' Checks the entries on a name, address and SSN override form before saving, sets which address
' controls can be edited for the chosen address flag, builds the window caption from the current
' employee's district, and loads toolbar and menu icons. VerifyData and VerifyDataOld each return
' False at the first failed rule, after showing a message box. HandleAddressFlagChanged clears and
' locks the controls that do not apply to a flag, so VerifyData sees blank values in those fields.
' VerifyData sets the shared SupressFAAddressWarning field once the user accepts a blank province
' and postal code, and later calls then skip that prompt.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmOP09
    Inherits System.Windows.Forms.Form

#Region "Form Specific Code"

    ''' <summary>
    ''' OP09 - Address, Special Names w/ SSN
    ''' VerifyData will verify valid data was entered for required fields and return true if they are, false to the calling procedure if they are not.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function VerifyDataOld() As Boolean
        ' Any exception in the checks, such as ToString on a combo whose SelectedValue is Nothing,
        ' ends in the outer Catch and returns False with no message.
        Try

            ' Trim makes a name that is only spaces count as blank, so both names must have
            ' visible text.
            If cboNameFlag.SelectedValue.ToString = "O" Then

                If txtFirstName.Text.Trim = "" OrElse _
                    txtLastName.Text.Trim = "" Then

                    MsgBox("A name is required if the Name Flag is set to Override Name.")

                    Return False

                End If

            End If

            'Address Flag validations


            If cboState.SelectedValue.ToString.Trim <> "" Then

                ' When a State is selected, the foreign fields must be empty and a ZIP is
                ' required. A State with a province entered fails here before the ZIP is checked.
                If txtFAProvince.Text.Trim <> "" Then

                    MsgBox("A FA Province cannot be entered if a State is selected.")

                    Return False

                End If

                If txtFAPostalCode.Text.Trim <> "" Then

                    MsgBox("A FA Postcal Code cannot be entered if a State is selected.")

                    Return False

                End If

                If txtZIP.Text.Trim = "" Then

                    MsgBox("A Zip Code must be entered if a State is selected.")

                    Return False

                End If

            End If

            ' A province follows the same pattern as a State: it needs its own postal code and
            ' rules out a ZIP.
            If txtFAProvince.Text.Trim <> "" Then

                If txtFAPostalCode.Text.Trim = "" Then

                    MsgBox("A FA Postal Code must be entered when a FA Province is entered.")

                    Return False

                End If

                If txtZIP.Text.Trim <> "" Then

                    MsgBox("A Zip Code cannot be entered if a FA Province is entered.")

                    Return False

                End If

            End If

            ' For an override address, the State and province checks above have already tied a ZIP
            ' or postal code to whichever one is present. This block only requires that at least
            ' one of them is present.
            If cboAddressFlag.SelectedValue.ToString = "O" Then

                If txtAddres1.Text.Trim = "" OrElse _
                    txtCity.Text.Trim = "" Then

                    MsgBox("A valid address is required if the Address Flag is set to Override Address.")

                    Return False

                End If

                If cboState.SelectedValue.ToString.Trim = "" AndAlso _
                   txtFAProvince.Text.Trim = "" Then

                    MsgBox("A valid State and Zip Code or a valid FA Province and FA Postal Code must be entered" _
                        & " when the Address Flag is set to Override Address.")

                    Return False

                End If

            ElseIf cboAddressFlag.SelectedValue.ToString = "F" Then

                If cboCountry.SelectedValue IsNot Nothing Then

                End If

            End If

            'SSN validation
            If chkOverrideSSN.Checked = True Then

                ' A blank SSN and an SSN of fewer than nine characters get the same message, so
                ' the user cannot tell the two failures apart.
                If txtACASSN.Text.Trim = "" Then

                    MsgBox("A valid SSN is required if the Override 'MA' SSN is selected.")

                    Return False

                End If

                If txtACASSN.Text.Trim.Length < 9 Then

                    MsgBox("A valid SSN is required if the Override 'MA' SSN is selected.")

                    Return False

                End If

                ' A conversion failure is caught and ignored. Text that CInt cannot convert, such
                ' as letters or a value too large for Integer, passes this step. Nine zeros
                ' convert to 0 and are rejected.
                Try
                    If CInt(txtACASSN.Text) = 0 Then

                        MsgBox("A valid SSN is required if the Override 'MA' SSN is selected.")

                        Return False

                    End If

                Catch ex As Exception

                End Try

            End If

            ' Any SSN text without the override checkbox fails, even if the SSN would be valid.
            If chkOverrideSSN.Checked = False AndAlso _
                txtACASSN.Text.Trim <> "" Then

                MsgBox("An SSN should only be entered when overriding the 'MA' screen SSN.")

                Return False
            End If
        Catch ex As Exception

            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' changes the visible and editable state of an address at once
    ''' </summary>
    ''' <param name="addressFlag">The address flag to set the address control states to</param>
    Private Sub HandleAddressFlagChanged(addressFlag As String)
        Try
            ' Nothing, an empty string and spaces all count as a blank flag.
            Dim blankFlag As Boolean = String.IsNullOrWhiteSpace(addressFlag)

            'text boxes
            txtAddres1.Editable = Not blankFlag
            ' Address lines and city are unlocked for any non-blank flag, including values other
            ' than O and F.
            txtAddres1.TabStop = Not blankFlag
            txtAddres2.Editable = Not blankFlag
            txtAddres2.TabStop = Not blankFlag
            txtCity.Editable = Not blankFlag
            txtCity.TabStop = Not blankFlag

            If blankFlag Then
                'blank address flag
                txtFAProvince.Clear()
                txtFAProvince.Editable = False

                txtFAPostalCode.Clear()
                txtFAPostalCode.Editable = False

                ' Index 0 sets each combo back to its first entry. This assumes both combos hold
                ' at least one item.
                cboCountry.SelectedIndex = 0
                cboCountry.Editable = False

                txtCountryName.Clear()
                txtCountryName.Editable = False

                cboState.SelectedIndex = 0
                cboState.Editable = False
                txtZIP.Clear()
                txtZIP.Editable = False


            ElseIf addressFlag = "O" Then
                'override US address flag
                txtFAProvince.Clear()
                txtFAProvince.Editable = False

                txtFAPostalCode.Clear()
                txtFAPostalCode.Editable = False

                cboCountry.SelectedIndex = 0
                cboCountry.Editable = False

                txtCountryName.Clear()
                txtCountryName.Editable = False

                ' State and ZIP are unlocked but keep any earlier values, while every foreign
                ' field is cleared.
                cboState.Editable = True
                txtZIP.Editable = True

            ElseIf addressFlag = "F" Then
                'foreign address flag 
                txtFAProvince.Editable = True
                txtFAPostalCode.Editable = True
                cboCountry.Editable = True
                txtCountryName.Editable = True

                ' For F, the foreign fields are unlocked but keep their text, and State and ZIP
                ' are reset and locked.
                cboState.SelectedIndex = 0
                cboState.Editable = False
                txtZIP.Clear()
                txtZIP.Editable = False
            End If

            ' TabStop follows Editable so that locked controls drop out of the tab order. For a
            ' flag that is not blank, O or F, these six controls keep the editable state from the
            ' previous call.
            cboState.TabStop = cboState.Editable
            txtZIP.TabStop = txtZIP.Editable
            txtFAProvince.TabStop = txtFAProvince.Editable
            txtFAPostalCode.TabStop = txtFAPostalCode.Editable
            cboCountry.TabStop = cboCountry.Editable
            txtCountryName.TabStop = txtCountryName.Editable


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' VerifyData will verify valid data was entered for required fields and return true if they are, false to the calling procedure if they are not.
    ''' </summary>
    ''' <returns></returns>
    Public Function VerifyData() As Boolean
        Try
            If cboNameFlag.SelectedValue.ToString = "O" Then

                If txtFirstName.Text.Trim = "" OrElse _
                    txtLastName.Text.Trim = "" Then

                    MsgBox("A name is required if the Name Flag is set to Override Name.")

                    Return False

                End If

            End If

            'Address Flag validations
            If cboAddressFlag.SelectedValue.ToString = "O" Then

                ' The checks in this ElseIf chain stop at the first failure, so the user sees only
                ' one address message at a time.
                If txtAddres1.Text.Trim = "" OrElse _
                    txtCity.Text.Trim = "" Then

                    MsgBox("A valid address is required if the Address Flag is set to Override Address.")

                    Return False

                ElseIf cboState.SelectedValue.ToString.Trim = "" Then

                    MsgBox("A valid State must be entered when the Address Flag is set to Override Address (US).", MsgBoxStyle.Critical)

                    Return False

                ElseIf String.IsNullOrWhiteSpace(txtZIP.Text) AndAlso _
                    String.IsNullOrWhiteSpace(txtFAProvince.Text) Then

                    ' This fails only when both ZIP and FA Province are blank. With flag O,
                    ' HandleAddressFlagChanged clears and locks the province, so in practice this
                    ' step depends on the ZIP alone.
                    MsgBox("A valid ZIP Code must be entered when the Address Flag is set to Override Address (US).", MsgBoxStyle.Critical)

                    Return False


                End If

            ElseIf cboAddressFlag.SelectedValue.ToString = "F" Then

                ' A foreign address needs the same first line and city as the US override.
                If txtAddres1.Text.Trim = "" OrElse _
                    txtCity.Text.Trim = "" Then

                    MsgBox("A valid address is required if the Address Flag is set to Override Address (FA).")

                    Return False

                End If

                ' If no country is selected in the combo, a typed country name is accepted in its
                ' place. When a name is typed, the combo is set to "OC", and any exception from
                ' that assignment is ignored, so validation goes on either way.
                If cboCountry.SelectedValue Is Nothing OrElse _
                    String.IsNullOrWhiteSpace(cboCountry.SelectedValue.ToString()) Then
                    If String.IsNullOrWhiteSpace(txtCountryName.Text) Then
                        MsgBox("A valid FA Country must be specified when the Address Flag is set to Override Address (FA).", MsgBoxStyle.Critical)

                        Return False
                    Else
                        Try
                            'first, check if the old FA address screen is being used
                            '  if so, cannot set this
                            cboCountry.SelectedValue = "OC"
                        Catch ex As Exception

                        End Try
                    End If
                End If

                ' A blank province with a blank postal code only triggers a warning. Answering No
                ' fails validation. Answering Yes sets the flag, and later calls on this form then
                ' skip the question.
                If String.IsNullOrWhiteSpace(txtFAPostalCode.Text) AndAlso
                        String.IsNullOrWhiteSpace(txtFAProvince.Text) AndAlso Not SupressFAAddressWarning Then
                    If MsgBox("Both Province and Postal Code are blank in the Override Address (FA). OK to save?",
                              vbYesNo Or vbQuestion) <> vbYes Then
                        Return False
                    Else
                        SupressFAAddressWarning = True
                    End If
                End If

            End If

            'SSN validation
            If chkOverrideSSN.Checked = True Then

                If txtACASSN.Text.Trim = "" Then

                    MsgBox("A valid SSN is required if the Override 'MA' SSN is selected.")

                    Return False

                End If

                ' Length is measured after trimming outer spaces, so inner spaces or dashes count
                ' toward the nine characters.
                If txtACASSN.Text.Trim.Length < 9 Then

                    MsgBox("A valid SSN is required if the Override 'MA' SSN is selected.")

                    Return False

                End If

                Try
                    ' As in VerifyDataOld, text that CInt cannot convert passes, and only a value
                    ' that converts to zero is rejected.
                    If CInt(txtACASSN.Text) = 0 Then

                        MsgBox("A valid SSN is required if the Override 'MA' SSN is selected.")

                        Return False

                    End If

                Catch ex As Exception

                End Try

            End If

            ' This check runs after the override block, so an SSN entered with the checkbox
            ' cleared is still rejected.
            If chkOverrideSSN.Checked = False AndAlso _
                txtACASSN.Text.Trim <> "" Then

                MsgBox("An SSN should only be entered when overriding the 'MA' screen SSN.")

                Return False

            End If
        Catch ex As Exception

            Return False

        End Try

        ' Reached only when every check passes. A check that throws, such as a null SelectedValue
        ' on a flag combo, fails validation in the outer Catch.
        Return True

    End Function

#End Region

#Region "Setup Event"

    ''' <summary>
    '''   Resets the form's caption bar
    ''' </summary>
    Private Sub UpdateFormCaption()

        Try

            ' Starting with an empty DISTRICT means a district code missing from the dictionary
            ' still reaches the Name check, and the caption then shows the code alone.
            Dim objTmpDistrict As New DISTRICT(Nothing)
            Dim strDistrict As String
            Dim strCaption As String
            Dim objDistrict As IMasterfileRetriever

            strDistrict = _CurrentEmployee.District

            If _DistrictsDictionary.ContainsKey(strDistrict) Then
                objDistrict = _DistrictsDictionary.Item(strDistrict)
                ' If the stored retriever is not a DISTRICT, the cast throws, the Catch ignores
                ' it, and the caption stays unchanged.
                objTmpDistrict = CType(objDistrict, DISTRICT)
            End If

            ' With a name present, the district text becomes the code, a spaced dash, then the
            ' name.
            If objTmpDistrict.Name IsNot Nothing Then
                strDistrict &= " - " & objTmpDistrict.Name

            End If

            ' The year text is added straight after the trimmed description, with no separator.
            strCaption = Trim(CurrReferenceLinkNode.Description) & _GlobalYearAccess

            ' A minimized window gets only the plain caption, with no district. The full caption
            ' is set through CoreRoutines only when the window is not minimized.
            If WindowState <> FormWindowState.Minimized Then

                CoreRoutines.SetupFormCaption(Me, strCaption, strDistrict, "TELTANOR/OASIS")

            Else
                Me.Text = strCaption

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets form toolbars to their images
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        ' Each icon is looked up by key, and every ToBitmap call gives its control a separate
        ' bitmap, even where a toolbar button and menu item share the same icon.
        Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        tsbSaveAndReturn.ToolTipText = "Save and Return [F2]"
        tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        tsbSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap
        tsbSaveAndStay.ToolTipText = "Save and Stay [F9]"
        tsmSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap

        ' The print-screen tooltip and images were already set above. These later assignments take
        ' effect, so the tooltip reads "Print Screen [F11]".
        tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbFirst.ToolTipText = "First Record [Shift + F5]"
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoFIRST24").ToBitmap
        tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoFIRST24").ToBitmap

        tsbPrevious.ToolTipText = "Previous Record [F5]"
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsbNext.ToolTipText = "Next Record [F6]"
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap

        tsbLast.ToolTipText = "Last Record [Shift + F6]"
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        ' The toolbar tooltips show the shortcut keys in brackets, while the menu items get the
        ' same images with plain text or no tooltip.
        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsmGridOutput.ToolTipText = "Grid Output"
        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        tsbDelete.ToolTipText = "Delete Record [F5]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsmDelete.ToolTipText = "Delete Record"
        tsmDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

    End Sub

#End Region

#Region "Master File Addition"

#End Region

End Class
