' Checks the policy combo boxes before a save, builds the window caption from the selected
' district and the current reference node, and sets icons and tooltips on the toolbar buttons and
' their matching menu items. VerifyData shows a message box at the first rule that fails and
' returns False, so a True result means both rules passed. UpdateFormCaption reads the district
' from the main form and looks it up in the shared district dictionary. Any exception it meets is
' swallowed, leaving the caption as it was.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI
Partial Public Class frmOP06
    Inherits System.Windows.Forms.Form

#Region "Public subs"

    Public Function VerifyData() As Boolean
        ' An empty Policy Type is rejected only when the print form value is "3"; any other print
        ' form value accepts an empty type.
        If IsNothing(cboPolicyType.SelectedValue) OrElse cboPolicyType.SelectedValue.ToString().Trim() = "" Then
            If cboPrintForm.SelectedValue.ToString().Trim() = "3" Then
                MsgBox("A valid Policy Type is required.")
                Return False
            End If
        End If
        ' A Policy Default is required only once a Policy Type is chosen. For example, type "A"
        ' with an empty default fails here, while an empty type with an empty default passes.
        If IsNothing(cboPolicyDefault.SelectedValue) OrElse cboPolicyDefault.SelectedValue.ToString().Trim() = "" Then
            If Not IsNothing(cboPolicyType.SelectedValue) AndAlso cboPolicyType.SelectedValue.ToString().Trim() <> "" Then
                MsgBox("A valid Policy Default is required when a Policy Type is entered.")
                Return False
            End If
        End If

        Return True
    End Function

#End Region

#Region "Private subs"

    Private Sub UpdateFormCaption()

        Dim tmpDistrict As String
        ' When the district key is absent from the dictionary, this new record is used instead, so
        ' the caption gets a name only if this record's Name is set.
        Dim tmpDistrictRecord As New DISTRICT()
        Dim tmpReferenceDescription As String

        Try
            'Set district
            tmpDistrict = _mainForm.SelectedDistrict

            'Validate 
            If _DistrictsDictionary.ContainsKey(tmpDistrict) Then
                tmpDistrictRecord = DirectCast(_DistrictsDictionary(tmpDistrict), Databases.PERPAY.DISTRICT)
            End If

            'Set name
            If tmpDistrictRecord.Name IsNot Nothing Then
                ' For example, district "05" with name "North" becomes "05 - North".
                tmpDistrict += " - " & tmpDistrictRecord.Name
            End If

            tmpReferenceDescription = String.Empty

            'Set description and year to form caption
            If Not IsNothing(CurrReferenceLinkNode) Then
                ' The trimmed description and the year are joined with no separator between them.
                tmpReferenceDescription = Trim(CurrReferenceLinkNode.Description) & _GlobalYearAccess
            End If

            'Set form caption
            If Me.WindowState <> FormWindowState.Minimized Then
                CoreRoutines.SetupFormCaption(Me, tmpReferenceDescription, tmpDistrict)
            Else
                ' While the form is minimised, the caption holds only the reference description,
                ' without the district.
                Me.Text = tmpReferenceDescription
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetupToolbarAndMenus()

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Me.tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        Me.tsbSaveAndReturn.ToolTipText = "Save and Return [F2]"
        Me.tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        Me.tsbSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap
        Me.tsbSaveAndStay.ToolTipText = "Save and Stay [F9]"
        Me.tsmSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap

        ' These lines run after the earlier print screen assignments, so the tooltip ends up as
        ' "Print Screen [F11]".
        Me.tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        'Delete
        Me.tsbDelete.ToolTipText = "Delete Record [F5]"
        Me.tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        Me.tsmDelete.ToolTipText = "Delete Record"
        Me.tsmDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

    End Sub

#End Region

End Class
