Option Explicit On
Option Strict On

Imports TELTANOR.Interfaces
Imports FenvaZo.GlobalServerCalls
Imports FenvaZo.GlobalServerCallsEnhanced
Imports TELTANORSystem
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.DataTypeConversions
Imports TELTANORSystem.TELTANORNetBase.FormatEditing
Imports TELTANORSystem.TELTANORNetBase.FormatDisplaying
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORCollatingSequence
Imports TELTANORSystem.TELTANORNetBase.TELTANORConstants
Imports System.Data
Imports System.Data.Common
Imports System.Drawing
Imports System.Runtime
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports TELTANORSystem.Databases.RETSYS

Partial Module modGlobal


#Region "Pseudocodes"

#End Region


#Region "Super useful routines used all over the QSSNET system"

#End Region


#Region "Basic Global Routines"


#Region "Pre Server Code Calls Routines"
    ''' <summary>
    ''' A cell alignment of TopRight, MiddleRight or BottomRight gives the header MiddleRight, and
    ''' any centre alignment gives it MiddleCenter. Left-aligned or unset columns, and columns with
    ''' empty header text, keep their header as it was. The style is written back through a lookup
    ''' by column name.
    ''' </summary>
    Public Sub SetupGridColumnHeaders(ByRef qg As TELTANORGridNET)
        Try
            For Each oCol As DataGridViewColumn In qg.Columns
                If oCol.HeaderText <> "" Then
                    If oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight OrElse oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight OrElse oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight Then
                        Dim headerStyle As DataGridViewCellStyle = oCol.HeaderCell.Style
                        headerStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        qg.Columns(oCol.Name).HeaderCell.Style = headerStyle
                    ElseIf oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter OrElse oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter OrElse oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter Then
                        Dim headerStyle As DataGridViewCellStyle = oCol.HeaderCell.Style
                        headerStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        qg.Columns(oCol.Name).HeaderCell.Style = headerStyle
                    End If
                End If
            Next
        Catch exErr As Exception

        End Try
    End Sub
    ''' <summary>
    ''' tsm is the source of image, text and shortcut text. A blank Iconname keeps tsm's existing
    ''' image. The tooltip drops the "&amp;" mnemonic markers and appends the shortcut in brackets,
    ''' e.g. text "&amp;Save" with shortcut "Ctrl+S" gives "Save [Ctrl+S]". A Nothing tsm throws and
    ''' the error is swallowed.
    ''' </summary>
    Public Sub SetupMenuAndButton(tsm As ToolStripMenuItem, tsb As ToolStripButton, Iconname As String, Optional tscm As ToolStripMenuItem = Nothing)
        Try
            If Trim(Iconname) <> "" Then tsm.Image = TELTANORGlobal.GetTELTANORIcon(Iconname).ToBitmap()

            ' The optional context menu item is filled before the button check, so it is updated
            ' even when tsb is Nothing.
            If Not tscm Is Nothing Then
                tscm.Image = tsm.Image
                tscm.Text = tsm.Text
                tscm.ShortcutKeyDisplayString = tsm.ShortcutKeyDisplayString
            End If

            If tsb Is Nothing Then Exit Sub

            ' The button takes the image only when its display style shows one, and takes the text
            ' in the same way below, so a text-only button keeps its own image property.
            If tsb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText OrElse tsb.DisplayStyle = ToolStripItemDisplayStyle.Image Then tsb.Image = tsm.Image

            If tsb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText OrElse tsb.DisplayStyle = ToolStripItemDisplayStyle.Text Then tsb.Text = tsm.Text

            If tsm.ShortcutKeyDisplayString = "" Then
                tsb.ToolTipText = Replace(tsm.Text, "&", "")
            Else
                tsb.ToolTipText = Replace(tsm.Text, "&", "") & " [" & tsm.ShortcutKeyDisplayString & "]"
            End If
        Catch exErr As Exception

        End Try
    End Sub
    ''' <summary>
    ''' With CompressSpaces set, the loop repeats until no double space remains, e.g. five spaces
    ''' become three, then two, then one. The control characters are mapped only after compression,
    ''' so a tab between spaces leaves those spaces as they are.
    ''' </summary>
    Public Function BReplace(ByVal s As String, Optional ByVal CompressSpaces As Boolean = False) As String
        If CompressSpaces Then
            Do While InStr(s, "  ") > 0
                s = Replace(s, "  ", " ")
            Loop
        End If

        ' NUL becomes ";", tab becomes ",", LF becomes "." and CR becomes ":", so a CRLF pair
        ' turns into ":.".
        s = Replace(Replace(Replace(Replace(s, Chr(0), ";"), Chr(9), ","), Chr(10), "."), Chr(13), ":")

        Return s

    End Function

    ''' <summary>
    ''' CustomSourceDicForTextBoxes records which text boxes have already been wired. The first call
    ''' for a box creates its collection and switches on SuggestAppend autocomplete from the custom
    ''' source. Later calls add to the box's current AutoCompleteCustomSource. Empty strings and
    ''' Nothing boxes are ignored.
    ''' </summary>
    Public Sub AddStringToCustomSourceDicForTextBoxes(ByVal theTextBox As TextBox, ByVal theString As String)
        Try
            If String.IsNullOrEmpty(theString) OrElse theTextBox Is Nothing Then Exit Sub

            Dim MyCustomSource As AutoCompleteStringCollection = Nothing

            With CustomSourceDicForTextBoxes
                If Not .ContainsKey(theTextBox) Then
                    MyCustomSource = New AutoCompleteStringCollection()
                    MyCustomSource.Add(theString)
                    theTextBox.AutoCompleteCustomSource = MyCustomSource
                    theTextBox.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                    theTextBox.AutoCompleteSource = AutoCompleteSource.CustomSource
                    .Add(theTextBox, MyCustomSource)
                Else
                    MyCustomSource = theTextBox.AutoCompleteCustomSource
                    ' Exact duplicates are skipped, so repeated entries do not pile up in the
                    ' suggestion list.
                    If MyCustomSource.IndexOf(theString) >= 0 Then Exit Sub
                    MyCustomSource.Add(theString)
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The list holds 32 entries, from MiddleYear - 15 through MiddleYear + 16. MiddleYear is
    ''' selected, and it always lands at index 15.
    ''' </summary>
    Public Sub LoadYearCombo(ByVal theCTL As TELTANORComboBox, ByVal MiddleYear As Integer)
        Try
            With theCTL
                .Clear()
                Dim StartYear As Integer = MiddleYear - 15
                Dim SelIndx As Integer = 0
                For k As Integer = 0 To 15 + 15 + 1
                    ' StartYear is checked before it is incremented, so SelIndx records the
                    ' position where MiddleYear itself is added.
                    If StartYear = MiddleYear Then SelIndx = k

                    .Items.Add(StartYear.ToString())
                    StartYear += 1
                Next
                .SelectedIndex = SelIndx
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Overwrites mskLength characters with mskChar, at the start when leftToRight is True and at
    ''' the end otherwise. For example, "123456789" with "*" and length 4 gives "****56789" or
    ''' "12345****". Only the first character of mskChar is used, and an empty mask character
    ''' becomes a space. A zero or negative length leaves exp unchanged.
    ''' </summary>
    Public Function GetMaskedExpression(ByVal exp As String, ByVal mskChar As String, ByVal mskLength As Integer, ByVal leftToRight As Boolean) As String
        If String.IsNullOrEmpty(exp) Then Return exp
        If mskLength = 0 Then Return exp

        If String.IsNullOrEmpty(mskChar) Then mskChar = Space(1)

        If mskChar.Length > 1 Then mskChar = mskChar.Substring(0, 1)

        ' The length is clamped so a mask longer than the text covers it all instead of
        ' overrunning the array.
        If mskLength > exp.Length Then mskLength = exp.Length

        Dim charArray() As Char = exp.ToCharArray()

        If charArray Is Nothing Then Return exp

        ' Reversing before and after lets the same front-first loop mask the tail of the string.
        If Not leftToRight Then Array.Reverse(charArray)

        For k As Integer = 0 To mskLength - 1
            charArray(k) = CChar(mskChar)
        Next

        If Not leftToRight Then Array.Reverse(charArray)

        Return New String(charArray)
    End Function


    ''' <summary>
    ''' A row that holds a Proposed version is still in edit, for example from grid binding. EndEdit
    ''' moves those values into Current so RowState and GetChanges reflect them before an update.
    ''' Rows in every table of the DataSet are checked.
    ''' </summary>
    Friend Sub DataSetForceChangedRowsToUpdate(ds As DataSet)
        Try
            If ds IsNot Nothing Then
                For tablecount As Integer = 0 To ds.Tables.Count - 1
                    For rowcount As Integer = 0 To ds.Tables(tablecount).Rows.Count - 1
                        If ds.Tables(tablecount).Rows(rowcount).HasVersion(DataRowVersion.Proposed) Then
                            ds.Tables(tablecount).Rows(rowcount).EndEdit()
                        End If
                    Next
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Single-table form of DataSetForceChangedRowsToUpdate, with the same EndEdit rule applied to
    ''' each row holding a Proposed version.
    ''' </summary>
    Friend Sub DataTableForceChangedRowsToUpdate(dt As DataTable)
        Try
            If dt IsNot Nothing Then
                For rowcount As Integer = 0 To dt.Rows.Count - 1
                    If dt.Rows(rowcount).HasVersion(DataRowVersion.Proposed) Then
                        dt.Rows(rowcount).EndEdit()
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a fixed three-letter English abbreviation that does not depend on culture. Any value
    ''' outside 1 to 12 returns an empty string.
    ''' </summary>
    Friend Function GetMonthName(pMonth As Integer) As String
        Dim MonthName As String = ""
        Select Case pMonth
            Case 1
                MonthName = "Jan"
            Case 2
                MonthName = "Feb"
            Case 3
                MonthName = "Mar"
            Case 4
                MonthName = "Apr"
            Case 5
                MonthName = "May"
            Case 6
                MonthName = "Jun"
            Case 7
                MonthName = "Jul"
            Case 8
                MonthName = "Aug"
            Case 9
                MonthName = "Sep"
            Case 10
                MonthName = "Oct"
            Case 11
                MonthName = "Nov"
            Case 12
                MonthName = "Dec"
        End Select
        Return MonthName
    End Function

    ''' <summary>
    ''' Keeps the width and height and replaces left and top so the form is centred on the primary
    ''' working area. For example, with a 1920x1040 area, "10,10,800,600" becomes "560,220,800,600".
    ''' Input that is missing, not four parts, or has non-numeric width or height falls back to
    ''' "0,0,500,500". Width and height are returned as the original text.
    ''' </summary>
    Friend Function CenterLocSize(locsize As String) As String
        Dim pt As Point
        Dim parms(3) As String
        Try
            If locsize Is Nothing OrElse locsize = "" Then locsize = "0,0,500,500"
            parms = Split(locsize, ",")
            If parms.Length <> 4 Then
                locsize = "0,0,500,500"
                parms = Split(locsize, ",")
            End If
            If Not IsNumeric(parms(2)) OrElse Not IsNumeric(parms(3)) Then
                locsize = "0,0,500,500"
                parms = Split(locsize, ",")
            End If
            pt.X = (Screen.PrimaryScreen.WorkingArea.Width - CInt(parms(2))) \ 2
            pt.Y = (Screen.PrimaryScreen.WorkingArea.Height - CInt(parms(3))) \ 2
        Catch exErr As Exception

        End Try
        Return pt.X.ToString & "," & pt.Y.ToString & "," & parms(2) & "," & parms(3)
    End Function
    ''' <summary>
    ''' Widths are applied by column position. Zero or negative entries leave that column alone, and
    ''' entries past the last column are ignored. An array of one element or fewer is skipped
    ''' entirely, which covers the single-zero array produced when no width setting is stored.
    ''' </summary>
    Friend Sub SetupColumnsLocSize(ByRef frm As Form, ByRef qg As TELTANORGridNET, ByVal ColWidths() As Integer, ByVal LocSize As String,
                                    Optional ByRef qg2 As TELTANORGridNET = Nothing,
                                    Optional ColWidths2() As Integer = Nothing)

        Dim i As Integer
        Try
            If ColWidths IsNot Nothing AndAlso ColWidths.Length > 1 Then
                For i = 0 To ColWidths.Length - 1
                    With qg
                        If .Columns IsNot Nothing AndAlso .Columns.Count > i Then
                            If ColWidths(i) > 0 Then
                                .Columns(i).Width = ColWidths(i)
                            End If
                        End If
                    End With
                Next
            End If
            If qg2 IsNot Nothing AndAlso ColWidths2 IsNot Nothing AndAlso ColWidths2.Length > 1 Then
                For i = 0 To ColWidths2.Length - 1
                    With qg2
                        If .Columns IsNot Nothing AndAlso .Columns.Count > i Then
                            If ColWidths2(i) > 0 Then
                                .Columns(i).Width = ColWidths2(i)
                            End If
                        End If
                    End With
                Next
            End If
            ' Applies both location and size; an empty string reaches SetupFormLocSize, which then
            ' does nothing.
            If Not LocSize Is Nothing Then SetupFormLocSize(frm, LocSize, False)


        Catch exErr As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Parts that fail to parse become 0. The saved rectangle is clamped inside the primary working
    ''' area, or inside the second screen when the saved X lies within that screen's horizontal
    ''' range. For example, in a 0,0,1920,1040 area, "1500,100,800,600" moves X to 1120 so the right
    ''' edge fits. LocOnly moves the form but clamps with the saved width and height, not the form's
    ''' current size.
    ''' </summary>
    Friend Sub SetupFormLocSize(ByRef frm As Form, ByVal LocSize As String, LocOnly As Boolean)

        Dim parms(3) As String
        Dim pt_x As Integer, pt_y As Integer
        Dim wid As Integer, hei As Integer
        Dim insideRect As Rectangle
        Try
            If LocSize Is Nothing OrElse LocSize = "" Then Exit Sub
            parms = Split(LocSize, ",")
            If parms.Length <> 4 Then Exit Sub

            Int32.TryParse(parms(0), pt_x)
            Int32.TryParse(parms(1), pt_y)
            Int32.TryParse(parms(2), wid)
            Int32.TryParse(parms(3), hei)

            insideRect = New Global.System.Drawing.Rectangle(
                     My.Computer.Screen.WorkingArea.Left, My.Computer.Screen.WorkingArea.Top,
                     My.Computer.Screen.WorkingArea.Size.Width, My.Computer.Screen.WorkingArea.Size.Height)

            ' Only the second screen is checked; a saved X within its left and right edges clamps the
            ' form to that screen, otherwise to the primary one.
            If Screen.AllScreens.Length > 1 Then
                If pt_x >= Screen.AllScreens(1).WorkingArea.Left AndAlso pt_x < Screen.AllScreens(1).WorkingArea.Right Then
                    insideRect = New Global.System.Drawing.Rectangle(
                        Screen.AllScreens(1).WorkingArea.Left, Screen.AllScreens(1).WorkingArea.Top,
                        Screen.AllScreens(1).WorkingArea.Size.Width, Screen.AllScreens(1).WorkingArea.Size.Height)
                End If
            End If

            ' Width is reduced before the right-edge test, so pulling X left can never push it
            ' past the area's left edge. The Y steps below follow the same order.
            If pt_x < insideRect.Left Then pt_x = insideRect.Left
            If wid > insideRect.Width Then wid = insideRect.Width

            If pt_x + wid > (insideRect.Left + insideRect.Width) Then pt_x = insideRect.Left + insideRect.Width - wid


            If pt_y < insideRect.Top Then pt_y = insideRect.Top
            If hei > insideRect.Height Then hei = insideRect.Height

            If pt_y + hei > (insideRect.Top + insideRect.Height) Then pt_y = insideRect.Top + insideRect.Height - hei


            frm.Location = New Point(pt_x, pt_y)
            If Not LocOnly Then frm.Size = New Size(wid, hei)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Captures the state in the formats SetupColumnsLocSize expects. The three Try blocks are
    ''' independent, so a failure reading one grid does not lose the location string or the other
    ''' grid's widths. A Nothing form or grid leaves the caller's matching value unchanged.
    ''' </summary>
    Friend Sub SaveColumnWidthsLocSize(
                                    ByRef frm As Form, ByRef qg As TELTANORGridNET, ByRef ColWidths() As Integer, ByRef LocSize As String,
                                    Optional ByRef qg2 As TELTANORGridNET = Nothing,
                                    Optional ByRef ColWidths2() As Integer = Nothing)

        Dim ccw() As Integer
        Try
            If Not frm Is Nothing Then
                LocSize = frm.Left.ToString() + "," + frm.Top.ToString() + "," + frm.Width.ToString() + "," + frm.Height.ToString()
            End If
        Catch exErr As Exception

        End Try
        Try
            If qg IsNot Nothing Then
                ccw = qg.GetColumnWidths()
                ' The caller's array is replaced by a fresh one sized to the grid's widths, so
                ' stale extra entries from an older layout are dropped.
                ReDim ColWidths(ccw.Length - 1)
                ccw.CopyTo(ColWidths, 0)
            End If
        Catch exErr As Exception

        End Try
        Try
            If qg2 IsNot Nothing Then
                ccw = qg2.GetColumnWidths()
                ReDim ColWidths2(ccw.Length - 1)
                ccw.CopyTo(ColWidths2, 0)
            End If
        Catch exErr As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Writes the same "left,top,width,height" format as SaveColumnWidthsLocSize; a Nothing form
    ''' leaves LocSize unchanged.
    ''' </summary>
    Friend Sub SaveFormLocSize(ByRef frm As Form, ByRef LocSize As String)
        Try
            If Not frm Is Nothing Then
                LocSize = frm.Left.ToString() + "," + frm.Top.ToString() + "," + frm.Width.ToString() + "," + frm.Height.ToString()
            End If
        Catch exErr As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Non-numeric entries stay 0, which SetupColumnsLocSize treats as "leave width alone". With no
    ''' stored value, the "" default splits into a single empty element, giving a one-element array
    ''' that SetupColumnsLocSize ignores.
    ''' </summary>
    Friend Sub ApplySettingFormColumnWidths(ByRef ColWidths() As Integer, ColumnSettingName As String)
        Dim tmp() As String
        Try
            tmp = Split(QSSXDSProxy.SettingValue("GENERAL", ColumnSettingName, ""), ",")
            ReDim ColWidths(tmp.Length - 1)
            For i As Integer = 0 To tmp.Length - 1
                If IsNumeric(tmp(i)) Then
                    ColWidths(i) = CInt(tmp(i))
                End If
            Next
        Catch exErr As Exception

        End Try
    End Sub
    ''' <summary>
    ''' sDefault is passed as the fallback, so callers can supply a starting layout for a form that
    ''' has never been saved.
    ''' </summary>
    Friend Sub ApplySettingFormLocSize(ByRef LocSize As String, LocSizeSettingName As String, Optional sDefault As String = "")
        Try
            ' THE INTERNAL DESCRIPTION MUST BE SavedFormLocSize** for these settings
            LocSize = QSSXDSProxy.SettingValue("GENERAL", LocSizeSettingName, sDefault)
        Catch exErr As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Joins the widths into the list ApplySettingFormColumnWidths splits, e.g. {120,0,80} becomes
    ''' "120,0,80". The setting name doubles as its description. Returns the AddSettingsUpdate
    ''' result, or 0 when the array is Nothing.
    ''' </summary>
    Friend Function SaveSettingFormColumnWidths(ByRef ColWidths() As Integer, ColumnSettingName As String) As Integer
        If ColWidths IsNot Nothing Then
            With New System.Text.StringBuilder(ColWidths.Length * 4)
                For i As Integer = 0 To ColWidths.Length - 1
                    .Append(ColWidths(i).ToString & ",")
                Next
                With .ToString.TrimEnd(","c)

                    Return QSSXDSProxy.AddSettingsUpdate("GENERAL", ColumnSettingName, .ToString(), ColumnSettingName, False)
                End With
            End With
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Stores the string unchanged and returns the AddSettingsUpdate result, or 0 when LocSize is
    ''' Nothing.
    ''' </summary>
    Friend Function SaveSettingFormLocSize(ByRef LocSize As String, LocSizeSettingName As String) As Integer
        If LocSize IsNot Nothing Then
            ' THE INTERNAL DESCRIPTION MUST BE SavedFormLocSize** for these settings
            Return QSSXDSProxy.AddSettingsUpdate("GENERAL", LocSizeSettingName, LocSize, LocSizeSettingName, False)
        End If
        Return 0
    End Function


#End Region


#Region "Applications Specific Routine Here"
    ''' <summary>
    ''' Each call rebuilds _dtPseudocodes with Value and Description columns and a leading blank row
    ''' as the empty choice. Only a Refresh call reloads _RCAPseudocodeDic from the server;
    ''' otherwise the dictionary from an earlier call is reused. If that dictionary is Nothing, the
    ''' loop throws and the outer catch leaves a table holding only the blank row.
    ''' </summary>
    Friend Sub PopulatePseudocodes(Refresh As Boolean, Optional RetSystem As String = "")
        Try
            _dtPseudocodes = New DataTable
            Dim row As DataRow

            Dim col1 As New DataColumn
            col1.ColumnName = "Value"
            col1.DataType = Type.GetType("System.String")
            Dim col2 As New DataColumn
            col2.ColumnName = "Description"
            col2.DataType = Type.GetType("System.String")

            _dtPseudocodes.Columns.Add(col1)
            _dtPseudocodes.Columns.Add(col2)

            row = _dtPseudocodes.NewRow
            row("Value") = ""
            row("Description") = ""
            _dtPseudocodes.Rows.Add(row)

            Dim key As String = ""

            If Refresh Then
                Dim parms As New M_RCA_PSEUDOCODESearchParms
                Dim pseudocodes As M_RCA_PSEUDOCODE()
                pseudocodes = GetM_RCA_PSEUDOCODEs(EntryPoint._MySocketProxy, parms)

                _RCAPseudocodeDic = New SortedDictionary(Of String, M_RCA_PSEUDOCODE)
                ' An empty result, or a first record without a sequence number, leaves a new empty
                ' dictionary and a table with only the blank row.
                If pseudocodes Is Nothing OrElse pseudocodes.Length = 0 OrElse pseudocodes(0).MrpSeqNo Is Nothing Then
                    Exit Sub
                Else
                    Try

                        For Each rcap As M_RCA_PSEUDOCODE In pseudocodes
                            ' Entries are keyed and sorted by the trimmed code made into a
                            ' six-character fixed-length string. A duplicate key makes Add throw,
                            ' and the inner catch keeps only the entries added before it.
                            key = GetFixedLengthString(Trim(rcap.MrpPseudoCode), 6, " "c, True)
                            _RCAPseudocodeDic.Add(key, rcap)
                        Next
                    Catch ex As Exception

                    End Try
                End If

            End If


            Dim useit As Boolean
            For Each kvp As KeyValuePair(Of String, M_RCA_PSEUDOCODE) In _RCAPseudocodeDic
                Dim rcap As M_RCA_PSEUDOCODE = kvp.Value
                key = GetFixedLengthString(Trim(rcap.MrpPseudoCode), 6, " "c, True)
                '5. Process by Results system type parameters
                '    a. If Results Type For a given PseudocodeUser Interface Action
                '       1. Cookie Parameter blank => Pseudocode available for all results system types
                '       2. Cookie Parameter for Results Type = 'Y'  Pseudocode available for all results system types
                '       1. Cookie Parameter for Results Type <> 'Y'  Pseudocode not available for that results system type (Primary only).
                useit = False
                ' With a results system given, a code is included only when one of its five MrpRs
                ' slots matches it exactly. A blank RetSystem includes every code.
                If RetSystem <> "" Then
                    For ii As Integer = 0 To 4
                        If rcap.MrpRs(ii) = RetSystem Then
                            useit = True
                            Exit For
                        End If
                    Next
                Else
                    useit = True

                End If
                If useit Then
                    row = _dtPseudocodes.NewRow
                    row("Value") = rcap.MrpPseudoCode
                    ' Value keeps the raw code for binding, while Description shows the
                    ' fixed-length key followed by the MrpAc, MrpPc and MrpCc parts joined by
                    ' hyphens.
                    row("Description") = key & " - " & rcap.MrpAc & "-" & rcap.MrpPc & "-" & rcap.MrpCc

                    _dtPseudocodes.Rows.Add(row)
                End If
            Next kvp
            ' Marks the rebuilt rows Unchanged, so the table starts with no pending changes for
            ' bound controls or later GetChanges calls.
            _dtPseudocodes.AcceptChanges()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#End Region


End Module
