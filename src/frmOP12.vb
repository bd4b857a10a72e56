' Saves and restores the user's choices for this form. Load reads the page format, box 15 column
' style, blank-months flag and grid import options from the "GENERAL" settings, using a default
' for any that are missing, and sets the matching controls. FormClosing writes each choice back as
' a short code, commits them with one UpdateSettings call, then saves the form layout.
' _FormLoading starts True and is cleared only at the end of Load, so toolbar handlers ignore
' events raised during setup. The Covered toolbar button switches _ImportMode between Normal and
' Covered and reformats the grid.
Partial Public Class frmOP12
    Inherits System.Windows.Forms.Form

    Public Property MyLinkNode As LinkNode

    Private _booDataVerified As Boolean = False
    Private _booDataSaved As Boolean = False
    Private WithEvents inpMain As New TELTANORSystem.TELTANORInstaPrint

    'Use to check updates made to the form in the class.
    Private _UpdateError As String = ""

    'If UpdateError is blank _UpdateOK is TRUE else FALSE.
    Private _UpdateOK As Boolean = True

    'Use to check any errors which have occurred in the class.
    Private _ErrorMessage As String = ""

    'Use to check any errors which have occurred when saving data to the server.
    Private _BooServerError As Boolean = False

    'Use to verify the data was verified successfully.
    Private _BooServerVerify As Boolean = False

    'Holds the current opened Job Number
    Private _JobNumber As String = ""

    'Use to disable all change controls when data is being loaded to the form.
    Private _FormLoading As Boolean = True

    ''' <summary>
    ''' Starts as Normal on every open and is not saved between sessions.
    ''' </summary>
    ' Declared in full (with its values) in frmOP12.MenusAndToolbar.vb:
    'Private Enum ImportMode
    '    Normal
    '    Covered
    'End Enum
    Private _ImportMode As ImportMode = ImportMode.Normal

    ''' <summary>
    ''' Filled in Load from the ImportAppendData setting, which defaults to "True" when it is
    ''' missing.
    ''' </summary>
    Private SavedImportAppendData As Boolean = True
    ''' <summary>
    ''' Filled in Load from the ImportRemoveHeader setting, which also defaults to "True".
    ''' </summary>
    Private SavedImportRemoveHeader As Boolean = True
    Private WithEvents holdfrmOP12Numeric As frmOP12Numeric

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmOP12_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Load treats any stored value other than "N" as checked, so both "Y" and a missing
        ' setting restore a ticked box.
        Dim strBlank As String = "N"
        If chkBlankMonths.Checked = True Then
            strBlank = "Y"
        End If

        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL",
                                        "frmOP12Blank",
                                        strBlank,
                                        "frmOP12Blank",
                                        False)
        ' The codes are "V" for numeric, "B" for one column and "F" for two columns. The checks
        ' run in order, so "F" would win if both column buttons were checked. For example,
        ' choosing rdoBT2Column saves "F", and the next Load checks rdoBT2Column again.
        Dim strBox15 As String = "V"
        If rdoBT1Column.Checked = True Then
            strBox15 = "B"
        End If
        If rdoBT2Column.Checked = True Then
            strBox15 = "F"
        End If

        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL",
                                        "frmOP12Box15",
                                        strBox15,
                                        "frmOP12Box15",
                                        False)
        ' "W" means wide. The default read in Load is "N", so the first open shows the narrow
        ' format.
        Dim strFormat As String = "W"
        If rdoNarrow.Checked = True Then
            strFormat = "N"
        End If

        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL",
                                        "frmOP12Format",
                                        strFormat,
                                        "frmOP12Format",
                                        False)
        ' Booleans are stored as "True" or "False" text, which Load turns back into Booleans with
        ' CBool.
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL",
                                        "ImportAppendData",
                                        grdMain.ImportAppendData.ToString(),
                                        "ImportAppendData",
                                        False)
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL",
                                        "ImportRemoveHeader",
                                        grdMain.ImportRemoveHeader.ToString(),
                                        "ImportRemoveHeader",
                                        False)
        ' Called once, after all five AddSettingsUpdate calls.
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()

        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")

    End Sub

    Private Sub frmOP12_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' This is the code that sets up the District combobox
        cboDistricts.DataSource = DistrictRecords.DistrictDropdown(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear, False, True, True)
        ' The combobox shows each record's Display text. SelectedValue is matched against each
        ' record's No, so the user's district is preselected.
        cboDistricts.DisplayMember = "Display"
        cboDistricts.ValueMember = "No"
        cboDistricts.SelectedValue = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo

        ' This early setting is overwritten by the box 15 branch below, which always checks
        ' exactly one of the three buttons.
        rdoNumeric.Checked = True
        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 1032, 737, "")
        If TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL",
                                        "frmOP12Format",
                                        "N") = "N" Then
            rdoNarrow.Checked = True
            rdoWide.Checked = False
        Else
            rdoNarrow.Checked = False
            rdoWide.Checked = True
        End If

        Dim strBox15 As String = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL",
                                        "frmOP12Box15",
                                        "V")
        If strBox15 = "B" Then
            rdoNumeric.Checked = False
            rdoBT1Column.Checked = True
            rdoBT2Column.Checked = False
        ElseIf strBox15 = "F" Then
            rdoNumeric.Checked = False
            rdoBT1Column.Checked = False
            rdoBT2Column.Checked = True
        Else
            rdoNumeric.Checked = True
            rdoBT1Column.Checked = False
            rdoBT2Column.Checked = False
        End If

        If TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL",
                                        "frmOP12Blank",
                                        "Y") = "N" Then
            chkBlankMonths.Checked = False
        Else
            chkBlankMonths.Checked = True
        End If

        UpdateFormCaption()
        FormatMainGrid()
        ChangeDatePickerStyle(Me, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Traditional)
        SetupMenuIcons()
        SetupToolbar()

        ssStatus.BringToFront()
        ' The grid saves its files to the user's temp folder under the QCC user data path.
        grdMain.FileSaveLocation = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        EnableDisableMenu()

        ' Comparing a String with = Nothing in VB is also True for an empty string, so both an
        ' unset path and an empty path get the temp folder.
        If _FilePathTemp = Nothing Then
            _FilePathTemp = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        End If

        ' CBool throws if the stored text is neither a Boolean word nor a number.
        SavedImportAppendData = CBool(TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "ImportAppendData", "True"))
        SavedImportRemoveHeader = CBool(TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "ImportRemoveHeader", "True"))

        '...set _Formloading to false here so the tlb_ButtonClick event dont fire more than once.
        _FormLoading = False


    End Sub

    Private Sub frmOP12_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Rebuilds the caption on every resize, as well as at load.
        UpdateFormCaption()
    End Sub

    Private Sub tsbCovered_Click(sender As Object, e As System.EventArgs) Handles tsbCovered.Click
        ' Clicks raised while Load is still setting up controls are ignored.
        If _FormLoading = True Then Exit Sub
        ' The wait cursor doubles as a busy flag: a second click while the grid is being
        ' reformatted does nothing.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ' This is where we will change the text for the import checking
            If _ImportMode = ImportMode.Normal Then
                _ImportMode = ImportMode.Covered
            Else
                _ImportMode = ImportMode.Normal
            End If
            ' Rebuilds the grid for the mode that was just chosen. Any exception is caught without
            ' a message, and Finally restores the cursor either way.
            FormatMainGrid()
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmOP12_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Activates the form once it is first displayed, so it has focus.
        Activate()
    End Sub

End Class
