' Keeps a set of twenty list boxes (qlstbx0 to qlstbx19) and twenty level labels on the form in
' step with arrayEntryValue and arrayEntryFound: it fills the boxes from those arrays, hides the
' unused trailing boxes and labels, clears them, and removes selected entries. Filling and
' removing come in two styles. The position-bound style treats each of the first ten boxes as a
' slot whose item 0 is swapped out (AddToPlan, RemoveSpecific), which needs the " " placeholders
' from AddItem5 or AddItem10 after ClearTo. The general style passes values to AddTo and, after
' removal, calls Reorder. The Remove button picks the style from strMFType and strCallingForm, and
' FillBox and FillBoxWin copy a box's first item back into a text box.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

#Region "Private Sub's and Function's"

    ''' <summary>
    ''' Replaces the slot at position 0 of box number index by removing item 0 and appending
    ''' fromCode, so a box holding one " " placeholder ends up holding only fromCode. For example,
    ''' qlstbx3 holding " " and a call with ("ABC", 3) leaves qlstbx3 holding "ABC". An empty box
    ''' throws at Items.Item(0), because no placeholder exists to replace. Index values outside 0 to
    ''' 9 match no branch and change nothing.
    ''' </summary>
    Private Sub AddToPlan(ByVal fromCode As Object, ByVal index As Integer)
        If index = 0 Then
            qlstbx0.Items.Remove(qlstbx0.Items.Item(0))
            qlstbx0.Items.Add(fromCode)
        ElseIf index = 1 Then
            qlstbx1.Items.Remove(qlstbx1.Items.Item(0))
            qlstbx1.Items.Add(fromCode)
        ElseIf index = 2 Then
            qlstbx2.Items.Remove(qlstbx2.Items.Item(0))
            qlstbx2.Items.Add(fromCode)
        ElseIf index = 3 Then
            qlstbx3.Items.Remove(qlstbx3.Items.Item(0))
            qlstbx3.Items.Add(fromCode)
        ElseIf index = 4 Then
            qlstbx4.Items.Remove(qlstbx4.Items.Item(0))
            qlstbx4.Items.Add(fromCode)
        ElseIf index = 5 Then
            qlstbx5.Items.Remove(qlstbx5.Items.Item(0))
            qlstbx5.Items.Add(fromCode)
        ElseIf index = 6 Then
            qlstbx6.Items.Remove(qlstbx6.Items.Item(0))
            qlstbx6.Items.Add(fromCode)
        ElseIf index = 7 Then
            qlstbx7.Items.Remove(qlstbx7.Items.Item(0))
            qlstbx7.Items.Add(fromCode)
        ElseIf index = 8 Then
            qlstbx8.Items.Remove(qlstbx8.Items.Item(0))
            qlstbx8.Items.Add(fromCode)
        ElseIf index = 9 Then
            qlstbx9.Items.Remove(qlstbx9.Items.Item(0))
            qlstbx9.Items.Add(fromCode)
        End If

    End Sub

    ''' <summary>
    ''' Gives each of the first five boxes a " " item, so that AddToPlan and RemoveSpecific find an
    ''' item 0 to replace in them. AddItem10 does the same for the first ten. Running either twice
    ''' without ClearTo leaves two placeholders per box.
    ''' </summary>
    Private Sub AddItem5()
        qlstbx0.Items.Add(" ")
        qlstbx1.Items.Add(" ")
        qlstbx2.Items.Add(" ")
        qlstbx3.Items.Add(" ")
        qlstbx4.Items.Add(" ")
    End Sub

    Private Sub AddItem10()
        qlstbx0.Items.Add(" ")
        qlstbx1.Items.Add(" ")
        qlstbx2.Items.Add(" ")
        qlstbx3.Items.Add(" ")
        qlstbx4.Items.Add(" ")
        qlstbx5.Items.Add(" ")
        qlstbx6.Items.Add(" ")
        qlstbx7.Items.Add(" ")
        qlstbx8.Items.Add(" ")
        qlstbx9.Items.Add(" ")
    End Sub

    ''' <summary>
    ''' Empties all twenty boxes, placeholders included. After this, AddToPlan throws on any box
    ''' until AddItem5 or AddItem10 runs again, and FindInTo returns False for every value.
    ''' </summary>
    Private Sub ClearTo()
        qlstbx0.Items.Clear()
        qlstbx1.Items.Clear()
        qlstbx2.Items.Clear()
        qlstbx3.Items.Clear()
        qlstbx4.Items.Clear()
        qlstbx5.Items.Clear()
        qlstbx6.Items.Clear()
        qlstbx7.Items.Clear()
        qlstbx8.Items.Clear()
        qlstbx9.Items.Clear()
        qlstbx10.Items.Clear()
        qlstbx11.Items.Clear()
        qlstbx12.Items.Clear()
        qlstbx13.Items.Clear()
        qlstbx14.Items.Clear()
        qlstbx15.Items.Clear()
        qlstbx16.Items.Clear()
        qlstbx17.Items.Clear()
        qlstbx18.Items.Clear()
        qlstbx19.Items.Clear()

    End Sub

    ''' <summary>
    ''' Each HideListBoxesN hides qlstbxN through qlstbx19 and leaves lower-numbered boxes as they
    ''' are. For example, HideListBoxes2 keeps qlstbx0 and qlstbx1 as they were. None of these
    ''' routines sets Visible back to True.
    ''' </summary>
    Private Sub HideListBoxes2()
        qlstbx2.Visible = False
        qlstbx3.Visible = False
        qlstbx4.Visible = False
        qlstbx5.Visible = False
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Leaves only qlstbx0 untouched, for a single-column layout.
    ''' </summary>
    Private Sub HideListBoxes1()
        qlstbx1.Visible = False
        qlstbx2.Visible = False
        qlstbx3.Visible = False
        qlstbx4.Visible = False
        qlstbx5.Visible = False
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Leaves qlstbx0 to qlstbx4 untouched, the same five boxes that AddItem5 pads with
    ''' placeholders.
    ''' </summary>
    Private Sub HideListBoxes5()
        qlstbx5.Visible = False
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    Private Sub HideListBoxes6()
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    Private Sub HideListBoxes9()
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub


    ''' <summary>
    ''' Leaves qlstbx0 to qlstbx9 untouched, the same ten boxes that AddItem10 pads and AddToPlan
    ''' can address.
    ''' </summary>
    Private Sub HideListBoxes10()
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    Private Sub HideListBoxes12()
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub


    Private Sub HideListBoxes15()
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    Private Sub HideListBoxes16()
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the second column heading and every level label. The labels are numbered from 1 while
    ''' the boxes are numbered from 0.
    ''' </summary>
    Private Sub HidePlanCodes()
        qlblColHeading2.Visible = False
        qlblLevel1.Visible = False
        qlblLevel2.Visible = False
        qlblLevel3.Visible = False
        qlblLevel4.Visible = False
        qlblLevel5.Visible = False
        qlblLevel6.Visible = False
        qlblLevel7.Visible = False
        qlblLevel8.Visible = False
        qlblLevel9.Visible = False
        qlblLevel10.Visible = False
        qlblLevel11.Visible = False
        qlblLevel12.Visible = False
        qlblLevel13.Visible = False
        qlblLevel14.Visible = False
        qlblLevel15.Visible = False
        qlblLevel16.Visible = False
        qlblLevel17.Visible = False
        qlblLevel18.Visible = False
        qlblLevel19.Visible = False
        qlblLevel20.Visible = False
    End Sub


    ''' <summary>
    ''' Keeps qlblLevel1 to qlblLevel5 as they are and hides the rest, the same count of five that
    ''' AddItem5 and HideListBoxes5 leave in use.
    ''' </summary>
    Private Sub HidePlanCodes5()
        qlblLevel6.Visible = False
        qlblLevel7.Visible = False
        qlblLevel8.Visible = False
        qlblLevel9.Visible = False
        qlblLevel10.Visible = False
        qlblLevel11.Visible = False
        qlblLevel12.Visible = False
        qlblLevel13.Visible = False
        qlblLevel14.Visible = False
        qlblLevel15.Visible = False
        qlblLevel16.Visible = False
        qlblLevel17.Visible = False
        qlblLevel18.Visible = False
        qlblLevel19.Visible = False
        qlblLevel20.Visible = False

    End Sub

    ''' <summary>
    ''' Keeps qlblLevel1 to qlblLevel10 as they are, matching the ten boxes of AddItem10 and
    ''' HideListBoxes10.
    ''' </summary>
    Private Sub HidePlanCodes10()
        qlblLevel11.Visible = False
        qlblLevel12.Visible = False
        qlblLevel13.Visible = False
        qlblLevel14.Visible = False
        qlblLevel15.Visible = False
        qlblLevel16.Visible = False
        qlblLevel17.Visible = False
        qlblLevel18.Visible = False
        qlblLevel19.Visible = False
        qlblLevel20.Visible = False
    End Sub

    ''' <summary>
    ''' Walks all twenty array positions in index order and hands AddTo only the entries not flagged
    ''' in arrayEntryFound whose text is not empty after trimming. Both arrays therefore need at
    ''' least twenty elements. A Nothing element in arrayEntryValue would throw at ToString.
    ''' </summary>
    Private Sub FillTo()
        Dim intX As Integer 'loop index
        For intX = 0 To 19
            If Not arrayEntryFound(intX) Then
                If arrayEntryValue(intX).ToString.Trim <> "" Then
                    AddTo(arrayEntryValue(intX))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fill the listboxes based on the order that was imported.
    ''' </summary>
    Private Sub FillToPos()
        ' Uses the same filter as FillTo, but passes the array position so that the entry at
        ' position k lands in box k. For example, arrayEntryValue(2) = "X" with arrayEntryFound(2)
        ' = False replaces item 0 of qlstbx2 with "X". Positions 10 to 19 pass the filter, but
        ' AddToPlan ignores them.
        Dim intX As Integer 'loop index
        For intX = 0 To 19
            If Not arrayEntryFound(intX) Then
                If arrayEntryValue(intX).ToString.Trim <> "" Then
                    AddToPlan(arrayEntryValue(intX), intX)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Overwrites toArray once per non-Nothing item, so the caller receives the text of the last
    ''' such item. Items "A" then "B" leave "B". An empty box leaves toArray unchanged.
    ''' </summary>
    Private Sub FillArray(ByRef toArray As String, ByVal listB As ListBox)

        Dim objCurrent As Object
        For Each objCurrent In listB.Items

            If objCurrent IsNot Nothing Then toArray = objCurrent.ToString

        Next

    End Sub


    ''' <summary>
    ''' Reads only the first item of listB and keeps at most its first length characters through
    ''' Mid, so a shorter item is taken whole. With leadingZeros, the cut text is trimmed before
    ''' CoreRoutines.GetFixedLengthString formats it.
    ''' </summary>
    Private Sub FillBox(ByVal target As TELTANORTextBox, ByVal listB As ListBox, ByVal length As Integer, Optional ByVal leadingZeros As Boolean = False)

        ' An empty box makes Items(0) throw, and a negative length makes Mid throw. The catch
        ' turns either failure into an empty text box instead of an error.
        Try

            If leadingZeros Then
                target.Text = CoreRoutines.GetFixedLengthString(Trim(Mid(listB.Items(0).ToString(), 1, length)), 2, "0"c, False)
            Else
                target.Text = Mid(listB.Items(0).ToString(), 1, length)
            End If

        Catch ex As Exception
            target.Text = ""
        End Try

    End Sub


    ''' <summary>
    ''' Does the same as FillBox without the leadingZeros option, for a plain TextBox, and also
    ''' falls back to "" when the box is empty.
    ''' </summary>
    Private Sub FillBoxWin(ByVal target As TextBox, ByVal listB As ListBox, ByVal length As Integer)

        Try
            target.Text = Mid(listB.Items(0).ToString(), 1, length)
        Catch ex As Exception
            target.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' The seven plan and level types, and "package code" when strCallingForm is "bm0230", remove
    ''' in place through RemoveSpecific. Every other type, including any string that no Case
    ''' matches, uses RemoveGeneral.
    ''' </summary>
    Private Sub qbttnRemove_Click(sender As Object, e As EventArgs) Handles qbttnRemove.Click

        Select Case strMFType
            Case "plan code", "level code", "plan range", "package level code", "plan code from", "plan code new", "plan code add"
                RemoveSpecific()
            Case "package code"
                'If calling from BM0230P then remove specific; otherwise, remove general.
                Select Case strCallingForm
                    Case "bm0230"
                        RemoveSpecific()
                    Case Else
                        RemoveGeneral()
                End Select
            Case Else
                RemoveGeneral()
        End Select

    End Sub

    ''' <summary>
    ''' Acts only on the lowest-numbered box that has a selection, so a single click never changes
    ''' more than one box. It swaps the selected item for a " " placeholder, which keeps that box's
    ''' item count and leaves every other box's positions unchanged. That keeps the slots from
    ''' AddToPlan valid for later calls. With no selection anywhere, nothing changes.
    ''' </summary>
    Private Sub RemoveSpecific()
        If qlstbx0.SelectedItem IsNot Nothing Then
            qlstbx0.Items.Remove(qlstbx0.SelectedItem)
            qlstbx0.Items.Add(" ")
        ElseIf qlstbx1.SelectedItem IsNot Nothing Then
            qlstbx1.Items.Remove(qlstbx1.SelectedItem)
            qlstbx1.Items.Add(" ")
        ElseIf qlstbx2.SelectedItem IsNot Nothing Then
            qlstbx2.Items.Remove(qlstbx2.SelectedItem)
            qlstbx2.Items.Add(" ")
        ElseIf qlstbx3.SelectedItem IsNot Nothing Then
            qlstbx3.Items.Remove(qlstbx3.SelectedItem)
            qlstbx3.Items.Add(" ")
        ElseIf qlstbx4.SelectedItem IsNot Nothing Then
            qlstbx4.Items.Remove(qlstbx4.SelectedItem)
            qlstbx4.Items.Add(" ")
        ElseIf qlstbx5.SelectedItem IsNot Nothing Then
            qlstbx5.Items.Remove(qlstbx5.SelectedItem)
            qlstbx5.Items.Add(" ")
        ElseIf qlstbx6.SelectedItem IsNot Nothing Then
            qlstbx6.Items.Remove(qlstbx6.SelectedItem)
            qlstbx6.Items.Add(" ")
        ElseIf qlstbx7.SelectedItem IsNot Nothing Then
            qlstbx7.Items.Remove(qlstbx7.SelectedItem)
            qlstbx7.Items.Add(" ")
        ElseIf qlstbx8.SelectedItem IsNot Nothing Then
            qlstbx8.Items.Remove(qlstbx8.SelectedItem)
            qlstbx8.Items.Add(" ")
        ElseIf qlstbx9.SelectedItem IsNot Nothing Then
            qlstbx9.Items.Remove(qlstbx9.SelectedItem)
            qlstbx9.Items.Add(" ")
        ElseIf qlstbx10.SelectedItem IsNot Nothing Then
            qlstbx10.Items.Remove(qlstbx10.SelectedItem)
            qlstbx10.Items.Add(" ")
        ElseIf qlstbx11.SelectedItem IsNot Nothing Then
            qlstbx11.Items.Remove(qlstbx11.SelectedItem)
            qlstbx11.Items.Add(" ")
        ElseIf qlstbx12.SelectedItem IsNot Nothing Then
            qlstbx12.Items.Remove(qlstbx12.SelectedItem)
            qlstbx12.Items.Add(" ")
        ElseIf qlstbx13.SelectedItem IsNot Nothing Then
            qlstbx13.Items.Remove(qlstbx13.SelectedItem)
            qlstbx13.Items.Add(" ")
        ElseIf qlstbx14.SelectedItem IsNot Nothing Then
            qlstbx14.Items.Remove(qlstbx14.SelectedItem)
            qlstbx14.Items.Add(" ")
        ElseIf qlstbx15.SelectedItem IsNot Nothing Then
            qlstbx15.Items.Remove(qlstbx15.SelectedItem)
            qlstbx15.Items.Add(" ")
        ElseIf qlstbx16.SelectedItem IsNot Nothing Then
            qlstbx16.Items.Remove(qlstbx16.SelectedItem)
            qlstbx16.Items.Add(" ")
        ElseIf qlstbx17.SelectedItem IsNot Nothing Then
            qlstbx17.Items.Remove(qlstbx17.SelectedItem)
            qlstbx17.Items.Add(" ")
        ElseIf qlstbx18.SelectedItem IsNot Nothing Then
            qlstbx18.Items.Remove(qlstbx18.SelectedItem)
            qlstbx18.Items.Add(" ")
        ElseIf qlstbx19.SelectedItem IsNot Nothing Then
            qlstbx19.Items.Remove(qlstbx19.SelectedItem)
            qlstbx19.Items.Add(" ")
        End If

    End Sub

    ''' <summary>
    ''' Unlike RemoveSpecific, this removes the selected item from every box that has one, so one
    ''' click can change several boxes. It adds no placeholder, so those boxes shrink by one item
    ''' before Reorder runs.
    ''' </summary>
    Private Sub RemoveGeneral()
        qlstbx0.Items.Remove(qlstbx0.SelectedItem)
        qlstbx1.Items.Remove(qlstbx1.SelectedItem)
        qlstbx2.Items.Remove(qlstbx2.SelectedItem)
        qlstbx3.Items.Remove(qlstbx3.SelectedItem)
        qlstbx4.Items.Remove(qlstbx4.SelectedItem)
        qlstbx5.Items.Remove(qlstbx5.SelectedItem)
        qlstbx6.Items.Remove(qlstbx6.SelectedItem)
        qlstbx7.Items.Remove(qlstbx7.SelectedItem)
        qlstbx8.Items.Remove(qlstbx8.SelectedItem)
        qlstbx9.Items.Remove(qlstbx9.SelectedItem)
        qlstbx10.Items.Remove(qlstbx10.SelectedItem)
        qlstbx11.Items.Remove(qlstbx11.SelectedItem)
        qlstbx12.Items.Remove(qlstbx12.SelectedItem)
        qlstbx13.Items.Remove(qlstbx13.SelectedItem)
        qlstbx14.Items.Remove(qlstbx14.SelectedItem)
        qlstbx15.Items.Remove(qlstbx15.SelectedItem)
        qlstbx16.Items.Remove(qlstbx16.SelectedItem)
        qlstbx17.Items.Remove(qlstbx17.SelectedItem)
        qlstbx18.Items.Remove(qlstbx18.SelectedItem)
        qlstbx19.Items.Remove(qlstbx19.SelectedItem)
        Reorder()

    End Sub

    ''' <summary>
    ''' Checks the boxes from qlstbx0 upward and stops at the first one whose items contain
    ''' fromCode, using the items' own equality. A String matches another String with the same text.
    ''' It reports only whether the value is present, not which box holds it.
    ''' </summary>
    Private Function FindInTo(ByVal fromCode As Object) As Boolean
        If qlstbx0.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx1.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx2.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx3.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx4.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx5.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx6.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx7.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx8.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx9.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx10.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx11.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx12.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx13.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx14.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx15.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx16.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx17.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx18.Items.Contains(fromCode) Then
            Return True
        ElseIf qlstbx19.Items.Contains(fromCode) Then
            Return True
        End If

        ' Reached only when none of the twenty boxes holds fromCode, which includes the state
        ' right after ClearTo.
        Return False
    End Function
#End Region
End Class
