' Handles the sort, clear, print and return actions of a master-file picker form whose selections
' sit in twenty list boxes, qlstbx0 through qlstbx19, reading only the first entry of each. Sort
' commands record a SortMode, reorder the shared CurrDataTable's default view by its Value or D
' column and repopulate the dropdowns. Submit reads each box, cuts its code to a width chosen by
' strMFType, raises ReturnData when strCallingForm is "useevents", and then closes the form.
' SetValues feeds values the other way, and MasterFileDescComparer orders rows by description and
' then code.
Option Strict Off
Option Explicit On

Imports System.Collections
Imports System.Data.SqlTypes
Imports System.Windows.Forms

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetControls
Imports TELTANORSystem.TELTANORNetDatabases
Imports TELTANORSystem.TELTANORNetCore
Imports TELTANORSystem.TELTANORNetShared
Imports TELTANOR.EmpAccess.Controls

Partial Public Class frmMasterFileSelect
  Inherits System.Windows.Forms.Form

  #Region "Variable Declarations"

  #End Region

  #Region "Properties"
  '''<summary>
  '''Get/Set CurrDataTable
  '''</summary>
  Public Property CurrDataTable() As DataTable
    Get
      Return _currDataTable
    End Get
    Set(ByVal value As DataTable)
      ' Setting the table does not sort it; HandleSortModeChange applies the current mode to its
      ' DefaultView.
      _currDataTable = value
    End Set
  End Property


  '''<summary>
  ''' Get/Set CurrSortMode
  '''</summary>
  Public Property CurrSortMode() As SortMode
    Get
      Return _currSortMode
    End Get
    Set(ByVal value As SortMode)
      ' Assigning the mode here only records it; the view is resorted through
      ' HandleSortModeChange, which SortByAlpha and SortByDesc call only when the mode actually
      ' changes.
      _currSortMode = value
    End Set
  End Property


  #End Region

  #Region "Methods"

  ''' <summary>
  ''' Packs the non-empty list boxes toward qlstbx0. Slot i of arrayTemp is handed to FillArray for
  ''' each box that has items, and i advances only for such boxes, so the filled slots are
  ''' contiguous. For example, if only qlstbx2 and qlstbx7 have items, their entries go to slots 0
  ''' and 1 and, after ClearTo(), are added back to qlstbx0 and qlstbx1 in the same order.
  ''' </summary>
  Private Sub Reorder()
    ' Twenty slots, one per list box; with exactly twenty checks below, i is at most 19 whenever
    ' it is used as an index.
    Dim arrayTemp(19) As String
    Dim i As Integer = 0

    If qlstbx0.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx0)
      i += 1
    End If
    If qlstbx1.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx1)
      i += 1
    End If
    If qlstbx2.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx2)
      i += 1
    End If
    If qlstbx3.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx3)
      i += 1
    End If
    If qlstbx4.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx4)
      i += 1
    End If
    If qlstbx5.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx5)
      i += 1
    End If
    If qlstbx6.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx6)
      i += 1
    End If
    If qlstbx7.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx7)
      i += 1
    End If
    If qlstbx8.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx8)
      i += 1
    End If
    If qlstbx9.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx9)
      i += 1
    End If
    If qlstbx10.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx10)
      i += 1
    End If
    If qlstbx11.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx11)
      i += 1
    End If
    If qlstbx12.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx12)
      i += 1
    End If
    If qlstbx13.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx13)
      i += 1
    End If
    If qlstbx14.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx14)
      i += 1
    End If
    If qlstbx15.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx15)
      i += 1
    End If
    If qlstbx16.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx16)
      i += 1
    End If
    If qlstbx17.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx17)
      i += 1
    End If
    If qlstbx18.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx18)
      i += 1
    End If
    If qlstbx19.Items.Count > 0 Then
      FillArray(arrayTemp(i), qlstbx19)
      i += 1
    End If
    ' ClearTo() runs only after every box has been read, so the collected values are already held
    ' in arrayTemp; slots still Nothing are skipped and add nothing to the trailing boxes.
    ClearTo()
    If arrayTemp(0) IsNot Nothing Then
      qlstbx0.Items.Add(arrayTemp(0))
    End If
    If arrayTemp(1) IsNot Nothing Then
      qlstbx1.Items.Add(arrayTemp(1))
    End If
    If arrayTemp(2) IsNot Nothing Then
      qlstbx2.Items.Add(arrayTemp(2))
    End If
    If arrayTemp(3) IsNot Nothing Then
      qlstbx3.Items.Add(arrayTemp(3))
    End If
    If arrayTemp(4) IsNot Nothing Then
      qlstbx4.Items.Add(arrayTemp(4))
    End If
    If arrayTemp(5) IsNot Nothing Then
      qlstbx5.Items.Add(arrayTemp(5))
    End If
    If arrayTemp(6) IsNot Nothing Then
      qlstbx6.Items.Add(arrayTemp(6))
    End If
    If arrayTemp(7) IsNot Nothing Then
      qlstbx7.Items.Add(arrayTemp(7))
    End If
    If arrayTemp(8) IsNot Nothing Then
      qlstbx8.Items.Add(arrayTemp(8))
    End If
    If arrayTemp(9) IsNot Nothing Then
      qlstbx9.Items.Add(arrayTemp(9))
    End If
    If arrayTemp(10) IsNot Nothing Then
      qlstbx10.Items.Add(arrayTemp(10))
    End If
    If arrayTemp(11) IsNot Nothing Then
      qlstbx11.Items.Add(arrayTemp(11))
    End If
    If arrayTemp(12) IsNot Nothing Then
      qlstbx12.Items.Add(arrayTemp(12))
    End If
    If arrayTemp(13) IsNot Nothing Then
      qlstbx13.Items.Add(arrayTemp(13))
    End If
    If arrayTemp(14) IsNot Nothing Then
      qlstbx14.Items.Add(arrayTemp(14))
    End If
    If arrayTemp(15) IsNot Nothing Then
      qlstbx15.Items.Add(arrayTemp(15))
    End If
    If arrayTemp(16) IsNot Nothing Then
      qlstbx16.Items.Add(arrayTemp(16))
    End If
    If arrayTemp(17) IsNot Nothing Then
      qlstbx17.Items.Add(arrayTemp(17))
    End If
    If arrayTemp(18) IsNot Nothing Then
      qlstbx18.Items.Add(arrayTemp(18))
    End If
    If arrayTemp(19) IsNot Nothing Then
      qlstbx19.Items.Add(arrayTemp(19))
    End If
  End Sub

  ''' <summary>
  '''   Display a message in the StatusStrip
  ''' </summary>
  ''' <param name="theMsg">The message to be displayed</param>
  ''' <remarks></remarks>
  Private Sub DisplayMessage(ByVal theMsg As String)
    ' Any exception from the status-strip manager, for example when _SSManager or its panel is not
    ' set, is swallowed so showing a message never interrupts the caller.
    Try
      _SSManager.MessagePanel.Text = theMsg
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  '''   Clear the message displayed in the StatusStrip
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub ClearMessage()
    ' Passing Nothing to DisplayMessage blanks the panel text.
    DisplayMessage(Nothing)
  End Sub

  ''' <summary>
  '''   Handle changing the SortMode for the form and its dropdowns
  ''' </summary>
  ''' <param name="theSortMode">The current SortMode</param>
  ''' <remarks></remarks>
  Private Sub HandleSortModeChange(ByVal theSortMode As SortMode)
    ' Disable the form while sorting so the User cannot try to do anything while the form is busy
    Enabled = False

    ' The form is already disabled here, so this status text is the only feedback while
    ' PopulateGenericDataTable runs.
    DisplayMessage("Sorting dropdown data. Please wait...")
    ' The mode is stored even when no table is loaded, so later sort commands treat it as current.
    CurrSortMode = theSortMode
    If CurrDataTable IsNot Nothing Then
      ' ByCode sorts the view by the Value column and ByName by the D column. IIf returns Object,
      ' which Option Strict Off lets be assigned to the Sort string. Only DefaultView changes; the
      ' row order of CurrDataTable itself is untouched.
      CurrDataTable.DefaultView.Sort = IIf(CurrSortMode = SortMode.ByCode, "Value ASC", "D ASC")
      ' Recalculate data of each dropdown
      PopulateGenericDataTable()
    End If
    ' The message is cleared whether or not a table was present.
    ClearMessage()

    ' Re-enable the form
    Enabled = True
  End Sub

  ''' <summary>
  '''   Sort the dropdowns by Alpha Code
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub SortByAlpha()
    ' Only a change of mode triggers a re-sort, so choosing the current order again does nothing.
    If CurrSortMode <> SortMode.ByCode Then
      HandleSortModeChange(SortMode.ByCode)
    End If
  End Sub

  ''' <summary>
  '''   Sort the dropdowns by Description
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub SortByDesc()
    ' Same guard as SortByAlpha, for the description order.
    If CurrSortMode <> SortMode.ByName Then
      HandleSortModeChange(SortMode.ByName)
    End If
  End Sub

  ''' <summary>
  ''' Each handler in this group is wired to both a toolbar button and its menu item, so both routes
  ''' run one action. Cancel closes without raising ReturnData.
  ''' </summary>
  Private Sub tlStrpBttnCancel_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnCancel.Click, tlStrpMnItmClose.Click

    Me.Close()

  End Sub

  ''' <summary>
  ''' Clears the selections through ClearTo() but leaves the form open.
  ''' </summary>
  Private Sub tlStrpBttnClear_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnClear.Click, tlStrpMnItmClear.Click

    ClearTo()

  End Sub

  ''' <summary>
  ''' Both sort commands go through the guarded SortByAlpha and SortByDesc rather than straight to
  ''' HandleSortModeChange.
  ''' </summary>
  Private Sub tlStrpBttnSortByAlpha_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnSortByAlpha.Click, _
    tlStrpMnItmSortByAlpha.Click

    SortByAlpha()

  End Sub

  Private Sub tsbSortbyDesc_Click(sender As System.Object, e As System.EventArgs) Handles _
  tlStrpBttnSortbyDesc.Click, tlStrpMnItmSortByDesc.Click

    SortByDesc()

  End Sub

  Private Sub tlStrpBttnPrtScreen_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click, _
  tlStrpMnItmPrtScreen.Click

    TELTANORFormPrinter.PrintForm(Me, True, True)

  End Sub

  Private Sub tlStrpBttnReturn_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnReturn.Click, _
  tlStrpMnItmReturn.Click

    ' Return runs Submit, which closes the form after any data is sent.
    Submit()

  End Sub

  ''' <summary>
  ''' Builds one fixed-width code per slot, _itemCount in all, and sends the array through
  ''' ReturnData; only the "useevents" branch raises the event, and only when strMFType matches a
  ''' listed type. The type picks the width passed to GetListBoxValue (2, 3, 4 or 6 characters) and
  ''' whether zero padding is requested. The form closes on every path.
  ''' </summary>
  Private Sub Submit()

    Dim theStr(), strTemp() As String
    Dim k As Integer

    Select Case strCallingForm
      Case "useevents"
        Select Case strMFType
          Case "EmpType", "emptype", "RepCode", "repcode", _
             "LeaveGrp", "leavegrp", "EthnicCode", "ethniccode", _
             "BargainingUnit", "bargainingunit", "TerminationReason", _
             "terminationreason", "PayCode", "paycode", "RetSys", "retsys", _
             "BankTR", "banktr", "pafcat", "raceethnic", "salaryschedule", "dpo"
            ' ReDim to _itemCount - 1 gives exactly _itemCount entries, with entry k read from
            ' qlstbx k; an _itemCount of 0 gives bounds of -1 and an empty array is raised.
            ReDim theStr(_itemCount - 1)
            For k = 0 To theStr.Length - 1
              ' Width 2 without zero padding: a first item "AB Description" gives "AB", which
              ' GetFixedLengthString then sizes to two characters.
              theStr(k) = GetListBoxValue(k, False, 2)
            Next k
            RaiseEvent ReturnData(theStr)
          Case "race"
            ReDim strTemp(_itemCount - 1)
            For k = 0 To strTemp.Length - 1
              ' Race codes are read three characters wide.
              strTemp(k) = GetListBoxValue(k, False, 3)
            Next k
            RaiseEvent ReturnData(strTemp)
          Case "JobCat", "jobcat", "WorkLoc", "workloc", "PayLoc", "payloc", "ControlGrp", "controlgrp", _
          "pafcode", "workcalendar", "deductions"
            ReDim strTemp(_itemCount - 1)
            For k = 0 To strTemp.Length - 1
              ' These types use a four-character code.
              strTemp(k) = GetListBoxValue(k, False, 4)
            Next k
            RaiseEvent ReturnData(strTemp)
          Case "JobCode", "jobcode", "payschedule", "statdedprofile", "payname"
            ReDim strTemp(_itemCount - 1)
            For k = 0 To strTemp.Length - 1
              ' These types use a six-character code.
              strTemp(k) = GetListBoxValue(k, False, 6)
            Next k
            RaiseEvent ReturnData(strTemp)
          Case "comment type"
            ReDim strTemp(_itemCount - 1)
            For k = 0 To strTemp.Length - 1
              strTemp(k) = GetListBoxValue(k, False, 2)
            Next k
            RaiseEvent ReturnData(strTemp)
          Case "pay code"          'ADDED 8/22/2005 for tracker item #18
            ReDim strTemp(_itemCount - 1)
            For k = 0 To strTemp.Length - 1
              ' Only "pay code" and "ret system" pass True, so GetFixedLengthString is given "0"c
              ' as the pad character for them.
              strTemp(k) = GetListBoxValue(k, True, 2)
            Next k
            RaiseEvent ReturnData(strTemp)
          Case "ret system"          'ADDED 8/22/2005 for tracker item #18
            ReDim strTemp(_itemCount - 1)
            For k = 0 To strTemp.Length - 1
              strTemp(k) = GetListBoxValue(k, True, 2)
            Next k
            RaiseEvent ReturnData(strTemp)
        End Select
        ' Handle ACA codes
      Case "rca610"
        Select Case strMFType
          Case "comment type"
        End Select
      Case "rca620"
        Select Case strMFType
          Case "ret system"
        End Select
      Case "rca630"
        Select Case strMFType
          Case "pay code", "ret system"
        End Select
      Case "rca640"
        Select Case strMFType
          Case "pay code", "ret system"
        End Select
      Case "rca650"
        Select Case strMFType
          Case "ret system"
        End Select
      Case "rca660"
        Select Case strMFType
        End Select
      Case "rca670"
        Select Case strMFType
        End Select
      Case "rca680"
        Select Case strMFType
        End Select
      Case "rca690"
        Select Case strMFType
        End Select
      Case "rca700"
        Select Case strMFType
        End Select
      Case "rca710"
        Select Case strMFType
          Case "ret system"
        End Select
      Case "rca720"
        Select Case strMFType
        End Select
      Case "rca730"
        Select Case strMFType
        End Select
      Case "rca740"                 'ADDED 4/15/2006 for Leave Categories
        Select Case strMFType
        End Select
    End Select
    ' Close runs after every branch, including those that raise nothing, so results leave the form
    ' only through ReturnData.
    Me.Close()

  End Sub

  ''' <summary>
  ''' Returns the code before the first occurrence of delimiter in the first item of list box index,
  ''' sized to length by GetFixedLengthString. For example, with delimiter " - " and item "  PR -
  ''' Payroll ", the trimmed text splits into "PR" and "Payroll", and "PR" is fixed to the requested
  ''' width.
  ''' </summary>
  Private Function GetListBoxValue(ByVal index As Integer, ByVal zeroes As Boolean, ByVal length As Integer, _
  ByVal delimiter As String) As String
    Dim theValue As String

    ' Indexes outside 0 to 19 match no case below and keep this default, qlstbx0.
    Dim theListBox As ListBox = qlstbx0
    Dim strCodeDesc() As String

    ' A box that is empty or whose first item is Nothing or blank returns this run of length
    ' spaces.
    theValue = Space(length)

    Select Case index
      Case 0
        theListBox = qlstbx0
      Case 1
        theListBox = qlstbx1
      Case 2
        theListBox = qlstbx2
      Case 3
        theListBox = qlstbx3
      Case 4
        theListBox = qlstbx4
      Case 5
        theListBox = qlstbx5
      Case 6
        theListBox = qlstbx6
      Case 7
        theListBox = qlstbx7
      Case 8
        theListBox = qlstbx8
      Case 9
        theListBox = qlstbx9
      Case 10
        theListBox = qlstbx10
      Case 11
        theListBox = qlstbx11
      Case 12
        theListBox = qlstbx12
      Case 13
        theListBox = qlstbx13
      Case 14
        theListBox = qlstbx14
      Case 15
        theListBox = qlstbx15
      Case 16
        theListBox = qlstbx16
      Case 17
        theListBox = qlstbx17
      Case 18
        theListBox = qlstbx18
      Case 19
        theListBox = qlstbx19
    End Select

    If theListBox.Items.Count <> 0 Then
      If theListBox.Items(0) IsNot Nothing Then
        If Trim(theListBox.Items(0).ToString()) <> "" Then
          theValue = Trim(theListBox.Items(0).ToString())

          ' When the delimiter does not occur, Split returns the whole trimmed text as its only
          ' element, so strCodeDesc(0) always exists.
          strCodeDesc = Split(theValue, delimiter) '04/16/2008 EMP-38 emp 3359

          ' With zeroes, GetFixedLengthString gets "0"c and False; otherwise it is called with
          ' only the text and width.
          If zeroes Then
            theValue = GetFixedLengthString(strCodeDesc(0), length, "0"c, False)
          Else
            theValue = GetFixedLengthString(strCodeDesc(0), length)
          End If
        End If
      End If
    End If
    Return theValue
  End Function

  ''' <summary>
  ''' Same lookup and blank-box result as the delimiter overload, but the code is the first length
  ''' characters of the untrimmed item text, trimmed afterwards. Substring(0, length) needs the item
  ''' text to be at least length characters long. For example, length 3 on "PAY Regular" gives
  ''' "PAY", while " AB Desc" gives " AB", trimmed to "AB" before its width is fixed.
  ''' </summary>
  Private Function GetListBoxValue(ByVal index As Integer, ByVal zeroes As Boolean, ByVal length As Integer) As String
    Dim theValue As String

    ' Indexes outside 0 to 19 keep this default box.
    Dim theListBox As ListBox = qlstbx0

    theValue = Space(length)

    Select Case index
      Case 0
        theListBox = qlstbx0
      Case 1
        theListBox = qlstbx1
      Case 2
        theListBox = qlstbx2
      Case 3
        theListBox = qlstbx3
      Case 4
        theListBox = qlstbx4
      Case 5
        theListBox = qlstbx5
      Case 6
        theListBox = qlstbx6
      Case 7
        theListBox = qlstbx7
      Case 8
        theListBox = qlstbx8
      Case 9
        theListBox = qlstbx9
      Case 10
        theListBox = qlstbx10
      Case 11
        theListBox = qlstbx11
      Case 12
        theListBox = qlstbx12
      Case 13
        theListBox = qlstbx13
      Case 14
        theListBox = qlstbx14
      Case 15
        theListBox = qlstbx15
      Case 16
        theListBox = qlstbx16
      Case 17
        theListBox = qlstbx17
      Case 18
        theListBox = qlstbx18
      Case 19
        theListBox = qlstbx19
    End Select

    If theListBox.Items.Count <> 0 Then
      If theListBox.Items(0) IsNot Nothing Then
        If Trim(theListBox.Items(0).ToString()) <> "" Then
          If zeroes Then
            theValue = GetFixedLengthString(Trim(theListBox.Items(0).ToString().Substring(0, length)), length, "0"c, False)
          Else
            theValue = GetFixedLengthString(Trim(theListBox.Items(0).ToString().Substring(0, length)), length)
          End If
        End If
      End If
    End If
    Return theValue
  End Function

  Private Sub qlstBxFrom_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles qlstBxFrom.MouseDoubleClick

    Try
      ' A double-click in the source list runs the Add button's handler; any exception it raises
      ' is swallowed, so the double-click has no error path.
      Call qbttnAdd_Click(sender, System.EventArgs.Empty)
    Catch ex As Exception
    End Try

  End Sub

  #End Region

  #Region "Set Information"

  ''' <summary>
  ''' Copies caller values into arrayEntryValue only when strCallingForm is "useevents"; Nothing is
  ''' ignored and values past the end of arrayEntryValue are dropped. For example, 25 values sent to
  ''' a 20-slot arrayEntryValue copy only indexes 0 to 19.
  ''' </summary>
  Public Sub SetValues(ByVal values As String())
    If values IsNot Nothing Then
      If strCallingForm = "useevents" Then
        For i As Integer = 0 To values.Length - 1
          If arrayEntryValue.Length > i Then
            arrayEntryValue(i) = values(i)
          End If
        Next i
      End If
    End If
  End Sub
  #End Region

  #Region "Type Declarations"

  ''' <summary>
  ''' HandleSortModeChange maps ByCode to a sort on the Value column and ByName to a sort on the D
  ''' column.
  ''' </summary>
  Public Enum SortMode
    ByCode = 0
    ByName = 1
  End Enum

  Partial Public Class MasterFileDescComparer
    Implements IComparer
    ' Orders code rows (DataRow or DataRowView, columns Value and D) by description, then by code.
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
      ' A DataRowView is unwrapped to its Row; any other object goes through TryCast, which gives
      ' Nothing when it is not a DataRow.
      Dim rx As DataRow = If(TypeOf x Is DataRowView, CType(x, DataRowView).Row, TryCast(x, DataRow))
      Dim ry As DataRow = If(TypeOf y Is DataRowView, CType(y, DataRowView).Row, TryCast(y, DataRow))
      ' If either argument is not a row, the two are compared by their string conversions,
      ' ignoring case.
      If rx Is Nothing OrElse ry Is Nothing Then Return String.Compare(CStr(x), CStr(y), StringComparison.OrdinalIgnoreCase)
      ' Descriptions are trimmed and compared ordinally ignoring case, so "Payroll " and "payroll"
      ' tie.
      Dim result As Integer = String.Compare(Trim(rx("D").ToString), Trim(ry("D").ToString), StringComparison.OrdinalIgnoreCase)
      ' A tie falls back to the trimmed Value, so rows sharing a description still get a fixed
      ' order; for example, Value "01" sorts before "02".
      If result = 0 Then result = String.Compare(Trim(rx("Value").ToString), Trim(ry("Value").ToString), StringComparison.OrdinalIgnoreCase)
      Return result
    End Function
  End Class

  #End Region

End Class
