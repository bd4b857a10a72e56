' Stand-in for the missing TELTANOR framework: form helpers (status strips, form printer), the framework IDataForm, VirtualReportForm and the module-tree LinkNode (framework type, used unqualified by the program).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.TELTANORNetBase

    ' Adds an upper and a lower StatusStrip at the bottom of the form: message, progress bar, data access mode.
    Public Class TELTANORStatusStripManager
        Private Const UpperName As String = "tssUpperStatusStrip", LowerName As String = "tssLowerStatusStrip"

        Private ReadOnly Form As Form
        Public ReadOnly Property UpperStatusStrip As New StatusStrip With {.Name = UpperName, .SizingGrip = False}
        Public ReadOnly Property LowerStatusStrip As New StatusStrip With {.Name = LowerName}
        Public ReadOnly Property MessagePanel As New ToolStripStatusLabel With {.Name = "tsslMessage", .Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Public ReadOnly Property ProgressbarPanel As New ToolStripProgressBar With {.Name = "tspbProgress", .Visible = False}
        Public ReadOnly Property DataAccessModePanel As New ToolStripStatusLabel With {.Name = "tsslMode", .BorderSides = ToolStripStatusLabelBorderSides.Left}

        Public Sub New(f As Form, Optional mode As TELTANORStatusStripMode = TELTANORStatusStripMode.Standard, Optional dataMode As DATA_FORM_MODE = DATA_FORM_MODE.ViewMode)
            Form = f
            UpperStatusStrip.Items.AddRange(New ToolStripItem() {MessagePanel, ProgressbarPanel, DataAccessModePanel})
            LowerStatusStrip.Items.Add(New ToolStripStatusLabel(TELTANORClass.UserName & "  " & TELTANORClass.UserDiNo & " " & TELTANORClass.UserDiName) With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft})
            LowerStatusStrip.Items.Add(New ToolStripStatusLabel(TELTANORGlobal.ApplicationFriendlyName))
        End Sub

        Public Sub SetUpStatusStrips(showUpper As Boolean, showLower As Boolean, showMessage As Boolean, b4 As Boolean, b5 As Boolean,
                                     b6 As Boolean, b7 As Boolean, b8 As Boolean, b9 As Boolean,
                                     Optional mode As TELTANORStatusStripMode = TELTANORStatusStripMode.Standard,
                                     Optional dataMode As DATA_FORM_MODE = DATA_FORM_MODE.ViewMode)
            For Each n In {UpperName, LowerName}
                For Each old In Form.Controls.Find(n, False)
                    Form.Controls.Remove(old)
                Next
            Next
            UpperStatusStrip.Visible = showUpper
            LowerStatusStrip.Visible = showLower AndAlso mode <> TELTANORStatusStripMode.TELTANOR_ONEBAR
            MessagePanel.Visible = showMessage
            Form.Controls.Add(UpperStatusStrip)
            Form.Controls.Add(LowerStatusStrip)
            setDataAccessMode(dataMode)
        End Sub

        Public Sub setStatusMessage(msg As String)
            MessagePanel.Text = If(msg, "")
        End Sub

        ' For any form with status strips made here.
        Public Shared Sub setStatusMessage(target As Object, msg As String)
            Dim f = TryCast(target, Form)
            If f Is Nothing Then Return
            For Each s As StatusStrip In f.Controls.Find(UpperName, False)
                For Each item In s.Items.Find("tsslMessage", False)
                    item.Text = If(msg, "")
                Next
            Next
        End Sub

        Public Sub setDataAccessMode(mode As DATA_FORM_MODE)
            DataAccessModePanel.Text = ModeString(mode)
        End Sub
    End Class

    ' No printer here: the form is drawn to a PNG in the temp folder and the path is reported.
    Public Class TELTANORFormPrinter
        Public Shared Function PrintForm(f As Form, Optional fullWindow As Boolean = True, Optional includeUserInfo As Boolean = True,
                                         Optional showDialog As Boolean = False, Optional ByRef printer As String = "") As Boolean
            Dim header = If(includeUserInfo, 20, 0)
            Dim size = If(fullWindow, f.Size, f.ClientSize)
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), f.Name & "-" & Now.ToString("yyyyMMdd-HHmmss-fff") & ".png")
            Using shot As New Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height)), page As New Bitmap(shot.Width, shot.Height + header)
                ' The screen's pixels where it can read them (Mono's DrawToBitmap draws nothing), else the form's own drawing.
                Try
                    Using g = Graphics.FromImage(shot)
                        Dim origin = If(fullWindow, f.Location, f.PointToScreen(Point.Empty))
                        Dim area = Rectangle.Intersect(New Rectangle(origin, size), Screen.FromControl(f).Bounds)
                        g.CopyFromScreen(area.Location, New Point(area.X - origin.X, area.Y - origin.Y), area.Size)
                    End Using
                Catch ex As Exception
                    f.DrawToBitmap(shot, New Rectangle(Point.Empty, size))
                End Try
                Using g = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    g.DrawImage(shot, 0, header)
                    If includeUserInfo Then g.DrawString(TELTANORClass.UserName & "  " & Now.ToString("yyyy-MM-dd HH:mm") & "  " & f.Text, SystemFonts.DefaultFont, Brushes.Black, 2, 2)
                End Using
                page.Save(path, Imaging.ImageFormat.Png)
            End Using
            printer = path
            TELTANORGlobal.AddStatus(0, "Form printed to " & path)
            TELTANORStatusStripManager.setStatusMessage(f, "Printed to " & path)
            Return True
        End Function
    End Class

    Public Interface IDataForm
        Sub ShowForm(caller As Object)
        Sub CloseForm(caller As Object)
        Sub DisplayData()
        Sub DisplayData(data As Object)
        Sub GetData(data As Object)
        Sub SaveData(data As Object)
        Sub ValidateData(data As Object)
        Event DataFormClosed(sender As IDataForm, emp As Object, header As String)
        Event DataFormShown(sender As IDataForm, emp As Object, header As String)
        Event DataObjectChanged(sender As IDataForm, oldEmp As Object, newEmp As Object)
        ' What EmployeeLoader reads of an open data form (the employee it shows, its header and mode, its menus).
        Property CurrentDataObject As Object
        Property Header As String
        Property ID As String
        Property Mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
        Property HatchColor As Color
        ReadOnly Property IsDirty As Boolean
        ReadOnly Property switchToTSM As ToolStripMenuItem
        ReadOnly Property otherObsjDD As ToolStripDropDownButton
        Sub ResetDirtyFlag()
    End Interface

    ' Base of the report request screens (frmOP08/10/11); reportRequest is the program's ReportRequest. Of what the
    ' constructors get, the screens read back only the reference node (for their captions). Each screen overrides
    ' every member below without calling the base, so the bodies here do nothing.
    Public Class VirtualReportForm
        Inherits Form

        Public Property CurrReferenceLinkNode As LinkNode

        Public Sub New(caller As Object, reportRequest As Object)
        End Sub
        Public Sub New(caller As Object, referenceNode As LinkNode, reportRequest As Object)
            CurrReferenceLinkNode = referenceNode
        End Sub

        Public Overridable Property HatchColor As Color = Color.Empty
        Public Overridable Sub ClearForm()
        End Sub
        Public Overridable Sub CloseForm()
        End Sub
        Public Overridable Sub CloseForm(caller As Object)
        End Sub
        Public Overridable Function DeleteData() As Boolean
            Return False
        End Function
        Public Overridable Function DeleteData(data As Object) As Boolean
            Return False
        End Function
        Public Overridable Sub DisplayData()
        End Sub
        Public Overridable Sub DisplayData(data As Object)
        End Sub
        Public Overridable Sub DisplayData(data As Object, mode As DATA_FORM_MODE)
        End Sub
        Public Overridable Sub DisplayStatus(msg As String)
        End Sub
        Public Overridable Sub GetData()
        End Sub
        Public Overridable Sub GetData(parms As Object)
        End Sub
        Public Overridable Function SaveData() As Boolean
            Return False
        End Function
        Public Overridable Function SaveData(data As Object) As Boolean
            Return False
        End Function
        Public Overridable Sub SetFormMode()
        End Sub
        Public Overridable Sub SetFormMode(mode As DATA_FORM_MODE)
        End Sub
        Public Overridable Function ValidateData() As Boolean
            Return True
        End Function
        Public Overridable Function ValidateData(data As Object) As Boolean
            Return True
        End Function
    End Class

    ' A node of the module tree (data/LINKNODES.txt: ID|PARENTID|M/T/blank|MODULE-OR-TASK NAME|MASTERFILEID|DESCRIPTION).
    <Serializable>
    Public Class LinkNode
        Public Property ID As String = ""
        Public Property ParentID As String = ""
        Public Property ModuleOrTaskFlag As String = ""
        Public Property ModuleOrTaskName As String = ""
        Public Property MasterFileID As String = ""
        Public Property Description As String = ""
        Public Property SecurityFlag As String = ""
        Public Property Enabled As Boolean = True
        Public Property Writable As Boolean

        Public ReadOnly Property Text As String
            Get
                Return Trim(Description)
            End Get
        End Property
        Public ReadOnly Property IsModule As Boolean
            Get
                Return Trim(ModuleOrTaskFlag) = "M"
            End Get
        End Property
        Public ReadOnly Property IsTask As Boolean
            Get
                Return Trim(ModuleOrTaskFlag) = "T"
            End Get
        End Property

        Public Shared Function FromString(line As String) As LinkNode
            Dim p = (line & "|||||").Split(New Char() {"|"c}, 6)
            Return New LinkNode With {.ID = p(0).Trim(), .ParentID = p(1).Trim(), .ModuleOrTaskFlag = p(2).Trim(),
                                      .ModuleOrTaskName = p(3).Trim(), .MasterFileID = p(4).Trim(), .Description = p(5).Trim().TrimEnd("|"c)}
        End Function

        Public Overrides Function ToString() As String
            Return Text
        End Function

        ' Every node (whose line contains filter) from the server, in tree order (parents before children).
        Public Shared Function RetrieveAll(proxy As TELTANORSocketProxy, filter As String) As LinkNode()
            Dim reply = StandIn.Server.Handle(New StandIn.ServerRequest With {.App = "QSYS", .Module = "LINKNODE", .Task = "GENERAL",
                                                                            .Cmd = "01", .Option = "01", .Message = If(filter, ""), .User = TELTANORClass.UserName})
            Return reply.Messages.Where(Function(m) m.Status = "02").Select(Function(m) FromString(m.Info)).ToArray()
        End Function
    End Class

End Namespace

Namespace TELTANORSystem

    ' The instant-print helper: frmOP12 only holds one (inpMain) and uses none of its members.
    Public Class TELTANORInstaPrint
    End Class

End Namespace
