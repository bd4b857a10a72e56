' Stand-in for the missing TELTANOR framework: session globals (TELTANORGlobal: callbacks, icons, progress and status windows, paths; TELTANORClass: the signed-on user).
Imports TELTANORSystem.StandIn

Namespace TELTANORSystem.TELTANORNetBase

    Public Module TELTANORGlobal

        Friend Property SocketCallBack As ISocketCallBack
        Friend Property XDSCallBack As IXDSCallBack
        Public Property ApplicationFriendlyName As String = "TELTANOR"
        Public Property GlobalWriteAccess As Boolean = True
        Public Property CmdLineDictionary As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub RegisterSocketCallBack(cb As ISocketCallBack)
            SocketCallBack = cb
        End Sub
        Public Sub RegisterXDSCallBack(cb As IXDSCallBack)
            XDSCallBack = cb
        End Sub
        ' No server timer, connection status or shutdown to report here: nothing calls these back.
        Public Sub RegisterServerTimerCallBack(cb As IServerTimerCallBack)
        End Sub
        Public Sub RegisterClientServerStatusCallBack(cb As IClientServerStatusCallBack)
        End Sub
        Public Sub RegisterTerminator(terminatorObject As Object)
        End Sub

        ' Connection values of this machine (no remote server is ever called).
        Public Function GetQSSStringRes(name As String) As String
            Select Case UCase(Trim(name))
                Case "PORT" : Return "7001"
                Case "SID" : Return "127.0.0.1"
                Case Else : Return ""
            End Select
        End Function

        ' A blank 16x16 placeholder icon for every name (the image files are not part of the program).
        Private _iconBytes As Byte()
        Public Function GetTELTANORIcon(name As String) As Icon
            If _iconBytes Is Nothing Then
                Using ms As New IO.MemoryStream(), w As New IO.BinaryWriter(ms)
                    w.Write(CShort(0)) : w.Write(CShort(1)) : w.Write(CShort(1))
                    w.Write(CByte(16)) : w.Write(CByte(16)) : w.Write(CByte(0)) : w.Write(CByte(0))
                    w.Write(CShort(1)) : w.Write(CShort(32)) : w.Write(40 + 16 * 16 * 4 + 16 * 4) : w.Write(22)
                    w.Write(40) : w.Write(16) : w.Write(32) : w.Write(CShort(1)) : w.Write(CShort(32))
                    w.Write(0) : w.Write(16 * 16 * 4 + 16 * 4) : w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0)
                    w.Write(New Byte(16 * 16 * 4 - 1) {})
                    For i = 1 To 16 * 4 : w.Write(CByte(255)) : Next
                    w.Flush()
                    _iconBytes = ms.ToArray()
                End Using
            End If
            Return New Icon(New IO.MemoryStream(_iconBytes))
        End Function

        ' Per-user data folder under the data folder (with its temp and Data subfolders).
        Public ReadOnly Property TELTANORPathDataQCCUser As String
            Get
                Dim p = IO.Path.Combine(Store.DataFolder, "users", If(TELTANORClass.UserName = "", "default", TELTANORClass.UserName))
                IO.Directory.CreateDirectory(IO.Path.Combine(p, "temp"))
                IO.Directory.CreateDirectory(IO.Path.Combine(p, "Data"))
                Return p
            End Get
        End Property
        Public ReadOnly Property TELTANORPathDataIXSARIXUser As String
            Get
                Return TELTANORPathDataQCCUser
            End Get
        End Property

        ' Progress window shown during start-up; it closes itself when the main form is shown.
        Private _progress As Form, _progressLabel As Label, _progressBar As ProgressBar, _progressIcon As Icon

        Public Sub ShowProgress(title As String, Optional message As String = "", Optional percent As Integer = -1,
                                Optional showIt As Boolean = True, Optional cancelable As Boolean = False, Optional style As Integer = 0)
            If Not showIt Then Return
            If _progress Is Nothing OrElse _progress.IsDisposed Then
                _progress = New Form With {.FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False, .ShowInTaskbar = False,
                                           .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(420, 110), .TopMost = True}
                _progressLabel = New Label With {.Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleLeft}
                _progressBar = New ProgressBar With {.Dock = DockStyle.Bottom, .Height = 20}
                _progress.Controls.Add(_progressLabel) : _progress.Controls.Add(_progressBar)
                If _progressIcon IsNot Nothing Then _progress.Icon = _progressIcon
                _progress.Show()
            End If
            _progress.Text = title
            _progressLabel.Text = message
            If percent >= 0 Then _progressBar.Value = Math.Min(100, percent)
            _progress.Refresh()
            AddStatus(0, message)
        End Sub

        Public Sub UpdateProgressIcon(ico As Icon)
            _progressIcon = ico
            If _progress IsNot Nothing AndAlso Not _progress.IsDisposed Then _progress.Icon = ico
        End Sub

        Public Sub CloseProgress()
            If _progress IsNot Nothing AndAlso Not _progress.IsDisposed Then _progress.Close()
            _progress = Nothing
        End Sub

        ' Client/server activity log: AddStatus records a line, ShowStatus opens a window listing them.
        Private ReadOnly _statusLines As New List(Of String)
        Private _statusList As ListBox

        Public Sub AddStatus(level As Integer, message As String)
            Dim line = Now.ToString("HH:mm:ss") & "  " & message
            _statusLines.Add(line)
            If _statusLines.Count > 500 Then _statusLines.RemoveAt(0)
            If _statusList IsNot Nothing AndAlso Not _statusList.IsDisposed Then _statusList.Items.Add(line)
        End Sub

        Public Sub ShowStatus(title As String)
            If _statusList Is Nothing OrElse _statusList.IsDisposed Then
                Dim f As New Form With {.Text = title, .Size = New Size(600, 400), .StartPosition = FormStartPosition.CenterScreen}
                _statusList = New ListBox With {.Dock = DockStyle.Fill, .HorizontalScrollbar = True}
                _statusList.Items.AddRange(_statusLines.ToArray())
                f.Controls.Add(_statusList)
                f.Show()
            Else
                _statusList.FindForm().Activate()
            End If
        End Sub
    End Module

    Public Module TELTANORClass

        Public Property UserName As String = ""
        Public Property UserDiNo As String = ""
        Public Property UserDiName As String = ""
        Public Property UserSite As String = ""
        Public Property UserYear As String = ""
        Public Property Server As String = "127.0.0.1"

        Public Sub RegisterMainForm(f As Form)
            AddHandler f.Shown, Sub() TELTANORGlobal.CloseProgress()
        End Sub

        ' Signs the user on from data/USERS.txt (USER|DISTRICT|FY|SITE|WRITE, WRITE = Y for write access).
        Friend Sub SignOn(user As String)
            For Each line In Store.Rows("USERS")
                Dim p = (line & "||||").Split("|"c)
                If Not String.Equals(p(0).Trim(), user, StringComparison.OrdinalIgnoreCase) Then Continue For
                UserName = p(0).Trim() : UserDiNo = p(1).Trim() : UserYear = p(2).Trim() : UserSite = p(3).Trim()
                TELTANORGlobal.GlobalWriteAccess = (p(4).Trim().ToUpper() = "Y")
                Dim d = Store.Rows("DISTRICT").Select(Function(r) Databases.PERPAY.DISTRICT.FromString(r)).FirstOrDefault(Function(r) Trim(r.No) = UserDiNo)
                UserDiName = If(d Is Nothing, "", Trim(d.Name))
                Return
            Next
            Throw New InvalidOperationException("User " & user & " is not in " & IO.Path.Combine(Store.DataFolder, "USERS.txt"))
        End Sub

        ' Characters start..start+length-1 of the user's USERSEC record for the key (data/USERSEC.txt: USER|KEY|VALUE); "" when none.
        Public Function ProcessRequestForUSERSEC(key As String, start As Integer, length As Integer) As String
            For Each line In Store.Rows("USERSEC")
                Dim p = line.Split(New Char() {"|"c}, 3)
                If p.Length = 3 AndAlso String.Equals(p(0).Trim(), UserName, StringComparison.OrdinalIgnoreCase) AndAlso
                   String.Equals(p(1).Trim(), Trim(key), StringComparison.OrdinalIgnoreCase) Then
                    Return If(start > p(2).Length, "", Mid(p(2), start, length))
                End If
            Next
            Return ""
        End Function

        ' No module list here: the stand-in server runs in this process, and the caller's port is kept.
        Public Function GetServerIPFromModuleName(app As String, [module] As String, defaultServer As String) As String
            Return "127.0.0.1"
        End Function

        Public Function GetServerPortFromModuleName(app As String, [module] As String, defaultPort As String) As String
            Return defaultPort
        End Function
    End Module

End Namespace
