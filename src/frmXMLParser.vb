' Loads a transmission error XML file chosen by the user into an in-memory table. It then lets the
' user browse that table through a tree of receipt, submission and error-type nodes, each of which
' filters a grid. btnOK_Click parses each TransmitterErrorDetailGrp into ErrorData rows.
' BuildTheTreeView summarises those rows into nodes whose text and Tag drive the filters in
' treeMain_AfterSelect, and LoadDistrictData can stamp a district onto matching rows from a server
' lookup. FormatMainGrid must run first, because it creates the ErrorData columns that every later
' step reads and writes. Whether districts are shown comes from a stored setting read on load, is
' toggled from the menu and is saved on closing.
Imports System.Xml
Imports TELTANORDialogForms = TELTANORSystem.TELTANORNetBase

Public Class frmXMLParser
    ''' <summary>
    ''' Folder of the last file opened. It is Nothing until the first successful pick; after that
    ''' the file dialog starts there.
    ''' </summary>
    Dim ImportFileLocation As String = Nothing
    ''' <summary>
    ''' Replaced by a new instance on each tree selection, which is then bound to the grid.
    ''' </summary>
    Private _GridBindingSource As BindingSource = New BindingSource()
    ''' <summary>
    ''' Holds one row per parsed error. FormatMainGrid replaces the instance created here with a
    ''' table of string columns, so rows can only be made after the form has loaded.
    ''' </summary>
    Private ErrorData As New DataTable
    ''' <summary>
    ''' Whether the District column is shown and filled. It is loaded from and saved to the stored
    ''' setting and flipped by the menu.
    ''' </summary>
    Private _ShowDistrict As Boolean = False
    ''' <summary>
    ''' Set once the district lookup has been fetched, so later menu toggles do not fetch it again.
    ''' </summary>
    Private _DistrictRecordsRetrieved As Boolean = False
    ''' <summary>
    ''' Set once the current rows have had districts stamped on them. It is cleared for each new
    ''' file so a later toggle stamps the new rows.
    ''' </summary>
    Private _DistrictDataLoaded As Boolean = False

    ''' <summary>
    ''' District lookup for the global year. GetTransInfoData fills it and LoadDistrictData reads it
    ''' row by row.
    ''' </summary>
    Private holdTransInfoData As GlobalServerCalls.TransInfoData

    ''' <summary>
    ''' Saves the district toggle as "Y" or "N" under the same section and key that Load reads, so
    ''' the choice carries over to the next opening. Any failure while saving is ignored and the
    ''' form still closes.
    ''' </summary>
    Private Sub frmXMLParser_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If _ShowDistrict = True Then
                TELTANORDialogForms.QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmXMLParserDist", "Y", "frmXMLParserDist", False)
            Else
                TELTANORDialogForms.QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmXMLParserDist", "N", "frmXMLParserDist", False)
            End If
            TELTANORDialogForms.QSSXDSProxy.UpdateSettings()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the toolbar and the grid, which also creates the ErrorData columns, before restoring
    ''' the district setting, because that step changes the District column FormatMainGrid adds. A
    ''' missing setting falls back to "N". If reading it fails, districts stay off and the column
    ''' keeps the hidden state FormatMainGrid gave it.
    ''' </summary>
    Private Sub frmXMLParser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupToolbarAndMenus()
        FormatMainGrid()
        Try
            If TELTANORDialogForms.QSSXDSProxy.SettingValue("GENERAL", "frmXMLParserDist", "N").Trim = "Y" Then
                _ShowDistrict = True
                mnuLoadDistrict.Checked = True
                grdMain.Columns.Item("District").Visible = True
            Else
                _ShowDistrict = False
                mnuLoadDistrict.Checked = False
                grdMain.Columns.Item("District").Visible = False
            End If
        Catch ex As Exception
            _ShowDistrict = False
        End Try

        ' With districts on, the lookup is fetched now so a later file load can stamp districts
        ' straight away. The flag then stops the menu from fetching it again.
        If _ShowDistrict = True Then
            holdTransInfoData = New GlobalServerCalls.TransInfoData
            holdTransInfoData.Year = _GlobalYear
            GlobalServerCalls.GetTransInfoData(holdTransInfoData)
            _DistrictRecordsRetrieved = True
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file, parses every TransmitterErrorDetailGrp into ErrorData rows, then rebuilds
    ''' the tree and, if districts are shown, stamps them onto the new rows. A failure outside a
    ''' group's own handler is shown as a message, and the reader is closed in Finally.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim xr As XmlReader = Nothing
        Try
            ClearScreen()

            ' Rows are cleared before the dialog opens, so cancelling still leaves the table empty
            ' along with the cleared screen.
            ErrorData.Clear()
            dlgFile.InitialDirectory = ImportFileLocation
            ' Blanking the name first makes a cancelled dialog come back with an empty name, which
            ' the length check below treats as no file.
            dlgFile.FileName = ""
            dlgFile.ShowDialog()
            If IsNothing(dlgFile.FileName) = True Then Exit Sub
            Dim theFile As String = dlgFile.FileName
            If theFile.Trim.Length < 1 Then Exit Sub

            ImportFileLocation = System.IO.Path.GetDirectoryName(theFile)

            Dim importList As New List(Of String)

            ' Whitespace and comments are not reported, so after ReadStartElement the reader sits
            ' directly on the group's first child element and xr.Name below names it.
            Dim xmlSettings As New XmlReaderSettings()
            xmlSettings.IgnoreWhitespace = True
            xmlSettings.IgnoreComments = True

            xr = XmlReader.Create(theFile, xmlSettings)
            Dim rowData As DataRow

            ' ReadToDescendant places the reader on the first group anywhere below the root. If
            ' there is none, only the warning is shown and the tree is rebuilt from the empty
            ' table.
            If xr.ReadToDescendant("TransmitterErrorDetailGrp") Then
                Do
                    ' The group's own depth. After parsing, it is used to climb back to the
                    ' group's level wherever the chosen case left the reader.
                    Dim groupDepth As Integer = xr.Depth

                    Try
                        ' Moves inside the group; the first child's name then picks how the ids
                        ' and error fields are read.
                        xr.ReadStartElement("TransmitterErrorDetailGrp")

                        ' Each case builds at most one row. A group whose first child matches none
                        ' of the names adds nothing.
                        Select Case xr.Name
                            Case "SubmissionLevelStatusCd"
                                '<TransmitterErrorDetailGrp>
                                '   <SubmissionLevelStatusCd>000000002003390510701 | 999</SubmissionLevelStatusCd>
                                '   <ns2:ErrorMessageDetail SubmissionReceiptId="212221002003 390510701" RecordsumNINOSPRId="2003" RecordsumEIN="">
                                '   <ErrorMessageCd>R0000-782</ErrorMessageCd>
                                '   <ErrorMessageTxt>The Transmission record type contained the incorrect Submitter ID.
                                '   </ErrorMessageTxt>
                                '   <ErrorMessageCriteriaTxt>Submission ID = 999</ErrorMessageCriteriaTxt></ns2:ErrorMessageDetail>

                                rowData = ErrorData.NewRow
                                ' The status element's text becomes ErrorText and the next
                                ' element's text is parsed for the ids. These rows get an empty
                                ' RecordID and ErrorCode, which is how BuildTheTreeView recognises
                                ' them as submission headers.
                                rowData.Item("ErrorText") = xr.ReadElementContentAsString
                                Dim idData As String = xr.ReadElementContentAsString

                                Dim delimPosn As Integer = idData.IndexOf("|")
                                Dim rId As String = ""
                                Dim sId As String = ""
                                ' Without a "|" both ids stay empty. Otherwise the receipt id is
                                ' the first 17 characters and the submission id is everything
                                ' after the first "|". For "R|7" the "|" is at index 1, so Mid
                                ' starts at position 3 and gives "7", which is padded to "007".
                                If delimPosn > -1 Then
                                    rId = Mid(idData, 1, 17)
                                    sId = Mid(idData, delimPosn + 2, idData.Length - delimPosn)
                                End If
                                rowData.Item("ReceiptID") = rId
                                rowData.Item("SubmissionID") = sId.PadLeft(3, "0"c)
                                rowData.Item("RecordID") = ""
                                rowData.Item("ErrorCode") = ""
                                ErrorData.Rows.Add(rowData)
                                ErrorData.AcceptChanges()

                            Case "UniqueRecordId"
                                '   <TransmitterErrorDetailGrp>
                                '   <UniqueRecordId>000000002003390510701 | 000001</UniqueRecordId>
                                '   <ns2:ErrorMessageDetail SubmissionReceiptId="212241002003 390510701" RecordsumNINOSPRId="2003" RecordsumEIN="">
                                '   <ErrorMessageCd>R0000-918</ErrorMessageCd>
                                '   <ErrorMessageTxt>Required data is missing.</ErrorMessageTxt>
                                '   <ErrorMessageCriteriaTxt>missing 5A ST</ErrorMessageCriteriaTxt>
                                '   <ErrorMessageContentTxt>This Condition Code 5A is ...</ErrorMessageContentTxt></ns2:ErrorMessageDetail>
                                '   <ns2:ErrorMessageDetail SubmissionReceiptId="212241002003 390510701" RecordsumNINOSPRId="2003" RecordsumEIN="">
                                '   <ErrorMessageCd>R0000-922</ErrorMessageCd>
                                '   <ErrorMessageTxt>Required data is missing.</ErrorMessageTxt>
                                '   <ErrorMessageCriteriaTxt>missing 5 OST</ErrorMessageCriteriaTxt></ns2:ErrorMessageDetail>
                                '   <ns2:ErrorMessageDetail SubmissionReceiptId="212241002003 390510701" RecordsumNINOSPRId="2003" RecordsumEIN="">
                                '   <ErrorMessageCd>R0000-919</ErrorMessageCd>
                                '   <ErrorMessageTxt>Required data is missing.</ErrorMessageTxt>
                                '   <ErrorMessageCriteriaTxt>missing 8A SST</ErrorMessageCriteriaTxt></ns2:ErrorMessageDetail>
                                rowData = ErrorData.NewRow
                                ' Reading the id text moves the reader on to the first
                                ' ErrorMessageDetail, which ReadStartElement then enters.
                                Dim idData As String = xr.ReadElementContentAsString
                                Dim delimPosn1 As Integer = idData.IndexOf("|")
                                ' The second search starts just past the first "|".
                                Dim delimPosn2 As Integer = idData.IndexOf("|", idData.IndexOf("|") + 1)
                                If delimPosn2 = -1 Then delimPosn2 = delimPosn1

                                Dim rId As String = ""
                                Dim sId As String = ""
                                Dim recId As String = ""
                                If delimPosn1 > -1 Then
                                    ' The receipt id is the first 17 characters, wherever the
                                    ' separators fall.
                                    rId = Mid(idData, 1, 17)
                                    ' With two "|" separators the submission number sits between
                                    ' them and the record number follows the second; with one, the
                                    ' submission part is empty and the record follows it. For example,
                                    ' with "R|12|5" the separators are at 1 and 4. Mid then reads
                                    ' 2 characters from position 3, giving "12", padded to
                                    ' "000012", and the record becomes "000005".
                                    sId = Mid(idData, delimPosn1 + 2, Math.Max(delimPosn2 - delimPosn1 - 1, 0)).PadLeft(6, "0"c)
                                    recId = Mid(idData, delimPosn2 + 2, idData.Length - delimPosn2).PadLeft(6, "0"c)
                                End If
                                rowData.Item("ReceiptID") = rId
                                ' Keeps characters 4 to 6 of the six-wide value, which for ids of
                                ' up to six characters are the last three: "000012" gives "012".
                                ' This matches the three-character form of the submission-level
                                ' rows, which the tree and grid filters compare by equality.
                                rowData.Item("SubmissionID") = Mid(sId.PadLeft(6, "0"c), 4, 3)
                                ' Record ids are six digits wide, so the grid's text sort on
                                ' RecordID follows numeric order: "000005" comes before "000012".
                                rowData.Item("RecordID") = recId
                                ' Only the group's first ErrorMessageDetail is read. Its first
                                ' three child elements fill ErrorCode, ErrorText and ErrorContent
                                ' in that order, whatever their names.
                                xr.ReadStartElement("ns2:ErrorMessageDetail")
                                ' Each read has its own handler, so a missing or unreadable child
                                ' leaves that column empty instead of losing the row.
                                Try
                                    rowData.Item("ErrorCode") = xr.ReadElementContentAsString()
                                Catch ex As Exception
                                    rowData.Item("ErrorCode") = ""
                                Finally
                                End Try
                                Try
                                    rowData.Item("ErrorText") = xr.ReadElementContentAsString
                                Catch ex As Exception
                                    rowData.Item("ErrorText") = ""
                                Finally
                                End Try
                                Try
                                    rowData.Item("ErrorContent") = xr.ReadElementContentAsString
                                Catch ex As Exception
                                    rowData.Item("ErrorContent") = ""
                                Finally
                                End Try
                                ' The row is added before ReadEndElement, so it is kept even when
                                ' closing the detail element fails and the group's handler reports
                                ' it.
                                ErrorData.Rows.Add(rowData)
                                ErrorData.AcceptChanges()
                                xr.ReadEndElement()
                            ' Same id handling as the record case, but with no record id. These
                            ' rows have an empty RecordID and a read ErrorCode, so the tree counts
                            ' them as submission errors.
                            Case "UniqueSubmissionId"
                                rowData = ErrorData.NewRow
                                Dim idData As String = xr.ReadElementContentAsString
                                Dim delimPosn As Integer = idData.IndexOf("|")
                                Dim rId As String = ""
                                Dim sId As String = ""
                                If delimPosn > -1 Then
                                    rId = Mid(idData, 1, 17)
                                    ' Everything after the first "|" is the submission id: "R|12"
                                    ' gives "12", padded to "000012" and cut to "012" below.
                                    sId = Mid(idData, delimPosn + 2, idData.Length - delimPosn).PadLeft(6, "0"c)
                                End If
                                rowData.Item("ReceiptID") = rId
                                rowData.Item("SubmissionID") = Mid(sId.PadLeft(6, "0"c), 4, 3)
                                rowData.Item("RecordID") = ""

                                ' Unlike the record case, these reads share the group's handler.
                                ' If any of them fails, the message is shown and the row is never
                                ' added.
                                xr.ReadStartElement("ns2:ErrorMessageDetail")
                                rowData.Item("ErrorCode") = xr.ReadElementContentAsString()
                                rowData.Item("ErrorText") = xr.ReadElementContentAsString
                                rowData.Item("ErrorContent") = xr.ReadElementContentAsString
                                ErrorData.Rows.Add(rowData)
                                ErrorData.AcceptChanges()
                                xr.ReadEndElement()
                        End Select

                    Catch ex As Exception
                        ' A failure inside one group is reported, and parsing continues with the
                        ' next group.
                        MsgBox(ex.ToString)
                    End Try

                    ' Later error details of a group are skipped: ReadToNextSibling has to start at the group's level.
                    Do While xr.Depth > groupDepth AndAlso xr.Read() : Loop
                Loop Until (Not xr.ReadToNextSibling("TransmitterErrorDetailGrp"))

            Else
                MsgBox("The file holds no IRS transmission error details (TransmitterErrorDetailGrp).", MsgBoxStyle.Exclamation, Me.Text)
            End If

            ' Closed before the tree is built; the close in Finally covers the paths that exit or
            ' fail earlier.
            xr.Close()
            txtFileName.Text = dlgFile.FileName

            BuildTheTreeView()

            ' The new rows have no districts yet, so the flag is cleared whether or not districts
            ' are loaded now. The menu toggle checks it later.
            _DistrictDataLoaded = False

            If _ShowDistrict = True Then
                LoadDistrictData()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If xr IsNot Nothing Then xr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from ErrorData. Each submission header row (empty RecordID and ErrorCode)
    ''' becomes a node under a top node named after the first header's receipt id, alongside overall
    ''' counts of submission errors (empty RecordID, non-empty ErrorCode) and form errors (non-empty
    ''' RecordID). With no header rows the tree stays empty even if other rows exist.
    ''' </summary>
    Private Sub BuildTheTreeView()
        treeMain.Nodes.Clear()

        Dim theFilter = "RecordID='' AND ErrorCode=''"
        Dim foundRows() As DataRow = ErrorData.Select(theFilter)

        If foundRows.Length > 0 Then
            Dim parentText As String = "Receipt ID: " & foundRows(0).Item("ReceiptID").ToString.Trim
            treeMain.Nodes.Add("TopNode", parentText)

            Dim nodeList As DataRow()

            theFilter = "RecordID='' AND ErrorCode<>''"
            nodeList = ErrorData.Select(theFilter)
            ' The count is part of both the text and the key, as in "All Submission Errors (4)",
            ' and the Tag repeats the same text.
            Dim nodeText As String = "All Submission Errors (" & nodeList.Length & ")"
            treeMain.Nodes.Item("TopNode").Nodes.Add(nodeText, nodeText)
            treeMain.Nodes.Item("TopNode").Nodes.Item(nodeText).Tag = nodeText

            theFilter = "RecordID<>''"
            nodeList = ErrorData.Select(theFilter)
            nodeText = "All Form Errors (" & nodeList.Length & ")"
            treeMain.Nodes.Item("TopNode").Nodes.Add(nodeText, nodeText)
            treeMain.Nodes.Item("TopNode").Nodes.Item(nodeText).Tag = nodeText

            ' Each submission node is keyed and tagged by its SubmissionID. Its two children carry
            ' no Tag, so treeMain_AfterSelect reads the id from their parent.
            For Each submissionId As DataRow In foundRows
                Dim nodeName As String = "Submission: " & submissionId.Item("SubmissionID").ToString.Trim & " - " & submissionId.Item("ErrorText").ToString.Trim
                Dim nodeKey As String = submissionId.Item("SubmissionID").ToString.Trim
                treeMain.Nodes.Item("TopNode").Nodes.Add(nodeKey, nodeName)
                treeMain.Nodes.Item("TopNode").Nodes.Item(nodeKey).Tag = submissionId.Item("SubmissionID").ToString

                ' A failure while adding one submission's children is ignored, and the remaining
                ' submissions are still added.
                Try
                    Dim submissionErrorFilter As String = "SubmissionID='" & submissionId.Item("SubmissionID").ToString & "' AND RecordID='' AND ErrorCode<>''"
                    Dim submissionErrorRows() As DataRow = ErrorData.Select(submissionErrorFilter)
                    Dim subErrorText As String = "Submission Errors (" & submissionErrorRows.Length & ")"
                    treeMain.Nodes.Item("TopNode").Nodes.Item(nodeKey).Nodes.Add(subErrorText, subErrorText)

                    Dim formErrorFilter As String = "SubmissionID='" & submissionId.Item("SubmissionID").ToString & "' AND RecordID<>''"
                    Dim formErrorRows() As DataRow = ErrorData.Select(formErrorFilter)
                    Dim subRecErrorText As String = "Form Errors (" & formErrorRows.Length & ")"
                    treeMain.Nodes.Item("TopNode").Nodes.Item(nodeKey).Nodes.Add(subRecErrorText, subRecErrorText)
                Catch ex As Exception

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Chooses the grid's rows by the leading text of the selected node. Each branch builds a
    ''' DataView with a filter, sorted on RecordID, and binds it through a new BindingSource. The
    ''' prefix lengths equal the texts BuildTheTreeView writes, so "Submission:" with its colon
    ''' never matches "Submission Errors".
    ''' </summary>
    Private Sub treeMain_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles treeMain.AfterSelect
        Try
            Dim selText As String = e.Node.Text

            If Mid(selText, 1, 11) = "Submission:" Then
                ' The submission node's Tag holds its three-character SubmissionID.
                Dim rowFilter As String = "SubmissionID= '" & e.Node.Tag.ToString & "'"
                Dim dataView1 As New DataView(ErrorData, rowFilter, "RecordID", DataViewRowState.CurrentRows)
                _GridBindingSource = New BindingSource()
                _GridBindingSource.DataSource = dataView1
                ' Mono's BindingSource drops the view's RowFilter when it takes the view: give it the filter too.
                _GridBindingSource.Filter = rowFilter
                grdMain.DataSource = _GridBindingSource
            ElseIf Mid(selText, 1, 17) = "Submission Errors" Then
                ' Child nodes hold no Tag, so the submission id comes from the parent node.
                Dim rowFilter As String = "SubmissionID= '" & e.Node.Parent.Tag.ToString & "' AND RecordID='' AND ErrorCode<>''"
                Dim dataView1 As New DataView(ErrorData, rowFilter, "RecordID", DataViewRowState.CurrentRows)
                _GridBindingSource = New BindingSource()
                _GridBindingSource.DataSource = dataView1
                _GridBindingSource.Filter = rowFilter
                grdMain.DataSource = _GridBindingSource
            ElseIf Mid(selText, 1, 11) = "Form Errors" Then
                Dim rowFilter As String = "SubmissionID= '" & e.Node.Parent.Tag.ToString & "' AND RecordID<>''"
                Dim dataView1 As New DataView(ErrorData, rowFilter, "RecordID", DataViewRowState.CurrentRows)
                _GridBindingSource = New BindingSource()
                _GridBindingSource.DataSource = dataView1
                _GridBindingSource.Filter = rowFilter
                grdMain.DataSource = _GridBindingSource
            ElseIf Mid(selText, 1, 10) = "Receipt ID" Then
                ' The top node shows every row, unfiltered and in the order the rows were added.
                _GridBindingSource = New BindingSource()
                _GridBindingSource.DataSource = ErrorData
                grdMain.DataSource = _GridBindingSource
            ElseIf Mid(selText, 1, 21) = "All Submission Errors" Then
                Dim rowFilter As String = "RecordID='' AND ErrorCode<>''"
                Dim dataView1 As New DataView(ErrorData, rowFilter, "RecordID", DataViewRowState.CurrentRows)
                _GridBindingSource = New BindingSource()
                _GridBindingSource.DataSource = dataView1
                _GridBindingSource.Filter = rowFilter
                grdMain.DataSource = _GridBindingSource
            ElseIf Mid(selText, 1, 15) = "All Form Errors" Then
                Dim rowFilter As String = "RecordID<>''"
                Dim dataView1 As New DataView(ErrorData, rowFilter, "RecordID", DataViewRowState.CurrentRows)
                _GridBindingSource = New BindingSource()
                _GridBindingSource.DataSource = dataView1
                _GridBindingSource.Filter = rowFilter
                grdMain.DataSource = _GridBindingSource
            End If

            ' Rows grow to fit long error text for whatever was bound. A node that matches no
            ' prefix, or any failure, leaves the previous binding in place.
            grdMain.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines the grid's columns, then replaces ErrorData with a new table of string columns with
    ''' the same names. Columns are not generated automatically, so only those declared here appear,
    ''' each bound by DataPropertyName to the table column of the same name. This must run before
    ''' any row is created, since btnOK_Click and LoadDistrictData address the columns by name.
    ''' </summary>
    Private Sub FormatMainGrid()
        With grdMain
            .AutoGenerateColumns = False
            .AutoTabInReadOnlyCell = True
            .GridFont = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 25
            'Define column width for the row header
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            'Define the structure of the grid.
            .Columns.Add("ReceiptID", "ReceiptID")
            .Columns.Item("ReceiptID").HeaderText = "Receipt ID"
            .Columns.Item("ReceiptID").Width = 130
            .Columns.Item("ReceiptID").ReadOnly = True
            .Columns.Item("ReceiptID").Visible = True
            .Columns.Item("ReceiptID").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("ReceiptID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ReceiptID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ReceiptID").DataPropertyName = "ReceiptID"

            .Columns.Add("SubmissionID", "SubmissionID")
            .Columns.Item("SubmissionID").HeaderText = "Sub ID"
            .Columns.Item("SubmissionID").Width = 35
            .Columns.Item("SubmissionID").ReadOnly = True
            .Columns.Item("SubmissionID").Visible = True
            .Columns.Item("SubmissionID").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("SubmissionID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("SubmissionID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("SubmissionID").DataPropertyName = "SubmissionID"

            .Columns.Add("District", "District")
            .Columns.Item("District").HeaderText = "Dist"
            .Columns.Item("District").Width = 35
            .Columns.Item("District").ReadOnly = True
            ' _ShowDistrict is still false when Load calls this, so the column starts hidden; Load
            ' sets its visibility once the setting is read.
            If _ShowDistrict = True Then
                .Columns.Item("District").Visible = True
            Else
                .Columns.Item("District").Visible = False
            End If
            .Columns.Item("District").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("District").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("District").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("District").DataPropertyName = "District"

            .Columns.Add("RecordID", "RecordID")
            .Columns.Item("RecordID").HeaderText = "Rec ID"
            .Columns.Item("RecordID").Width = 50
            .Columns.Item("RecordID").ReadOnly = True
            .Columns.Item("RecordID").Visible = True
            .Columns.Item("RecordID").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("RecordID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("RecordID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("RecordID").DataPropertyName = "RecordID"

            .Columns.Add("ErrorCode", "ErrorCode")
            .Columns.Item("ErrorCode").HeaderText = "Error Code"
            .Columns.Item("ErrorCode").Width = 70
            .Columns.Item("ErrorCode").ReadOnly = True
            .Columns.Item("ErrorCode").Visible = True
            .Columns.Item("ErrorCode").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("ErrorCode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ErrorCode").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ErrorCode").DataPropertyName = "ErrorCode"

            .Columns.Add("ErrorText", "ErrorText")
            .Columns.Item("ErrorText").HeaderText = "Error Text"
            .Columns.Item("ErrorText").Width = 450
            .Columns.Item("ErrorText").ReadOnly = True
            .Columns.Item("ErrorText").Visible = True
            .Columns.Item("ErrorText").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("ErrorText").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ErrorText").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ErrorText").DataPropertyName = "ErrorText"

            .Columns.Add("ErrorContent", "ErrorContent")
            .Columns.Item("ErrorContent").HeaderText = "Error Content"
            .Columns.Item("ErrorContent").Width = 300
            .Columns.Item("ErrorContent").ReadOnly = True
            ' ErrorContent is bound to the table but starts hidden.
            .Columns.Item("ErrorContent").Visible = False
            .Columns.Item("ErrorContent").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("ErrorContent").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ErrorContent").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("ErrorContent").DataPropertyName = "ErrorContent"

            .Columns.Add("Employee", "Employee")
            .Columns.Item("Employee").HeaderText = "Employee"
            .Columns.Item("Employee").Width = 50
            .Columns.Item("Employee").ReadOnly = True
            .Columns.Item("Employee").Visible = True
            .Columns.Item("Employee").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("Employee").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Employee").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Employee").DataPropertyName = "Employee"

            .Columns.Add("SSN", "SSN")
            .Columns.Item("SSN").HeaderText = "SSN"
            .Columns.Item("SSN").Width = 50
            .Columns.Item("SSN").ReadOnly = True
            .Columns.Item("SSN").Visible = True
            .Columns.Item("SSN").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("SSN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("SSN").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("SSN").DataPropertyName = "SSN"

            .Columns.Add("Name", "Name")
            .Columns.Item("Name").HeaderText = "Name"
            .Columns.Item("Name").Width = 50
            .Columns.Item("Name").ReadOnly = True
            .Columns.Item("Name").Visible = True
            .Columns.Item("Name").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item("Name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Name").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Name").DataPropertyName = "Name"

        End With

        Try
            'Define the structure of the table unbound.
            ErrorData = New DataTable
            Dim dtColumn As DataColumn

            ' Create new DataColumn, set DataType, ColumnName 
            ' and add to DataTable.    
            dtColumn = New DataColumn()
            dtColumn.ColumnName = "ReceiptID"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "SubmissionID"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "District"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "RecordID"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "ErrorCode"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "ErrorText"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "ErrorContent"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "Employee"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "SSN"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            dtColumn.ColumnName = "Name"
            dtColumn.DataType = System.Type.GetType("System.String")
            ErrorData.Columns.Add(dtColumn)

            dtColumn = New DataColumn()
            ErrorData.AcceptChanges()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the title, icon, and the toolbar and menu images and tooltips; the names passed are
    ''' keys for the shared icon lookup.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        Me.Text = "Review Transmission Errors"
        Me.Icon = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        ' -> Change the image on the Exit menu item / toolstrip icon
        tsmExit.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbExit.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        ' -> Change the image on the Print Screen menu item / toolstrip icon
        tsbPrintScreen.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsmPrintScreen.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        tsbPrintScreen.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmPrintScreen.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        ' -> Change the image on the Grid Output menu item / toolstrip icon
        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsmGridOutput.ToolTipText = "Grid Output"
        tsmGridOutput.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        ' -> Change the image on the Clear Screen 
        tsbClear.ToolTipText = "Clear Screen [F6]"
        tsbClear.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tsmClear.ToolTipText = "Clear Screen"
        tsmClear.Image = TELTANORDialogForms.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which saves the district setting.
    ''' </summary>
    Private Sub tsmExit_Click(sender As Object, e As EventArgs) Handles tsmExit.Click, tsbExit.Click
        Me.Close()
    End Sub

    Private Sub tsmClear_Click(sender As Object, e As EventArgs) Handles tsmClear.Click, tsbClear.Click
        ClearScreen()
    End Sub

    ''' <summary>
    ''' Clears only the display. ErrorData keeps its rows until btnOK_Click clears them for the next
    ''' file.
    ''' </summary>
    Private Sub ClearScreen()
        Try
            txtFileName.Text = ""
            treeMain.Nodes.Clear()
            grdMain.DataSource = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A wait cursor marks an operation in progress, so a click while it shows is ignored. The
    ''' cursor is reset in Finally even if the export fails, and failures are otherwise silent.
    ''' </summary>
    Private Sub tsmGridOutput_Click(sender As Object, e As EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            grdMain.OutputGrid()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default            ' Reset the cursor to default.
        End Try
    End Sub

    ''' <summary>
    ''' Flips the district option, fetching the lookup only until one fetch succeeds and stamping
    ''' the current rows once per file. It then shows or hides the column to match. Errors are
    ''' ignored and the cursor is always restored.
    ''' </summary>
    Private Sub mnuLoadDistrict_Click(sender As Object, e As EventArgs) Handles mnuLoadDistrict.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Toggle
            If _ShowDistrict = False Then
                _ShowDistrict = True
                mnuLoadDistrict.Checked = True
            Else
                _ShowDistrict = False
                mnuLoadDistrict.Checked = False
            End If
            If _ShowDistrict = True Then
                ' We have not yet gotten the district records
                If _DistrictRecordsRetrieved = False Then
                    holdTransInfoData = New GlobalServerCalls.TransInfoData
                    holdTransInfoData.Year = _GlobalYear
                    GlobalServerCalls.GetTransInfoData(holdTransInfoData)
                    _DistrictRecordsRetrieved = True
                End If
                If _DistrictDataLoaded = False Then
                    LoadDistrictData()
                End If
                grdMain.Columns.Item("District").Visible = True
            Else
                grdMain.Columns.Item("District").Visible = False
            End If
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default            ' Reset the cursor to default.
        End Try
    End Sub

    ''' <summary>
    ''' Copies each lookup row's District onto every ErrorData row whose receipt id contains the
    ''' lookup's receipt id in hyphenated form and whose SubmissionID equals the lookup's submission
    ''' id padded to three. Rows that match nothing keep no district. Any failure is ignored and
    ''' leaves the loaded flag false.
    ''' </summary>
    Private Sub LoadDistrictData()
        Try
            Dim transInfoRow As System.Data.DataRow
            Dim newreceiptId As String
            Dim newreceiptSId As String
            For Each row As DataRow In holdTransInfoData.TranInfoTable.Rows
                transInfoRow = row
                newreceiptId = transInfoRow("AuthReceiptID").ToString.Trim
                newreceiptSId = transInfoRow("AuthReceiptSID").ToString.Trim

                ' The lookup's receipt id becomes its first two characters, a hyphen, then the
                ' next eight: "1234567890" gives "12-34567890". The Like pattern, with "%" at both
                ' ends, matches it anywhere inside the file's receipt id. Padding the submission
                ' id, as "7" to "007", matches the three-character SubmissionID.
                Dim hyphenatedReceiptId As String = Mid(newreceiptId, 1, 2) & "-" & Mid(newreceiptId, 3, 8)
                Dim paddedReceiptSId As String = newreceiptSId.PadLeft(3, "0"c)
                Dim holdArray() As DataRow = ErrorData.Select("ReceiptID Like '%" & hyphenatedReceiptId & "%' AND SubmissionID = '" & paddedReceiptSId & "'")
                Dim I As Integer
                For I = 0 To holdArray.Length - 1
                    holdArray(I).Item("District") = transInfoRow("District").ToString.Trim
                Next
            Next
            ' Commits the edits so the table has no pending changes, as after parsing. The flag is
            ' set only after every lookup row has been applied.
            ErrorData.AcceptChanges()
            _DistrictDataLoaded = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same wait-cursor guard as the grid export. The form itself is passed to the print
    ''' helper, and failures are ignored.
    ''' </summary>
    Private Sub tsmPrintScreen_Click(sender As Object, e As EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
