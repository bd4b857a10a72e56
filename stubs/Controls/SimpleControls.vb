' Stand-in for the missing TELTANOR framework's controls: label, check box, panel, command button and the About dialog.
Imports System.Drawing.Drawing2D

Namespace TELTANORSystem.GUI.Controls

    ' A label that can draw a (dashed) border.
    Public Class TELTANORLabel
        Inherits Label
        Public Property BorderColor As Color = Color.Black
        Public Property BorderDashStyle As DashStyle = DashStyle.Solid
        Public Property BorderWidth As Single = 1
        Public Property OnFocusForeColor As Color = Color.Blue
        Public Property WillDrawBorder As Boolean

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If WillDrawBorder AndAlso BorderWidth > 0 Then
                Using p As New Pen(BorderColor, BorderWidth) With {.DashStyle = BorderDashStyle}
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub
    End Class

    ' A check box the user cannot change while Editable is False.
    Public Class TELTANORCheckBox
        Inherits CheckBox
        Public Property Editable As Boolean
            Get
                Return AutoCheck
            End Get
            Set(value As Boolean)
                AutoCheck = value
            End Set
        End Property
    End Class

    ' A panel with a rounded border.
    Public Class TELTANORPanel
        Inherits Panel
        Public Property BorderColor As Color = Color.Black
        Public Property Curvature As Integer

        Public Sub New()
            ResizeRedraw = True
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            Dim d As Integer = Math.Min(Curvature * 2, Math.Min(r.Width, r.Height))
            Using p As New Pen(BorderColor)
                If d <= 0 Then
                    e.Graphics.DrawRectangle(p, r)
                Else
                    Using path As New GraphicsPath()
                        path.AddArc(r.X, r.Y, d, d, 180, 90)
                        path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                        path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                        path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                        path.CloseFigure()
                        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                        e.Graphics.DrawPath(p, path)
                    End Using
                End If
            End Using
        End Sub
    End Class

    ' A button (known to the program only under its QSS name) that shows EnabledImage or
    ' DisabledImage and draws a highlight rectangle while the mouse is over it.
    Public Class QSSCommandButton
        Inherits Button
        Private _hover As Boolean, _enabledImage As Image, _disabledImage As Image
        Public Property EnabledImageFileName As String
        Public Property DisabledImageFileName As String
        Public Property HighlightColor As Color = Color.Blue
        Public Property HighlightOnMouseHover As Boolean
        Public Property HighlightPattern As DashStyle = DashStyle.Dot
        Public Property HighlightRectOffset As Integer = 3
        Public Property HighlightWidth As Integer = 1

        Public Property EnabledImage As Image
            Get
                Return _enabledImage
            End Get
            Set(value As Image)
                _enabledImage = value : ShowImage()
            End Set
        End Property
        Public Property DisabledImage As Image
            Get
                Return _disabledImage
            End Get
            Set(value As Image)
                _disabledImage = value : ShowImage()
            End Set
        End Property

        Private Sub ShowImage()
            Dim img As Image = If(Enabled, _enabledImage, If(_disabledImage, _enabledImage))
            If img IsNot Nothing Then Image = img
        End Sub
        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            ShowImage()
            MyBase.OnEnabledChanged(e)
        End Sub
        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _hover = True : Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub
        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hover = False : Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _hover AndAlso HighlightOnMouseHover AndAlso Enabled Then
                Using p As New Pen(HighlightColor, Math.Max(1, HighlightWidth)) With {.DashStyle = HighlightPattern}
                    e.Graphics.DrawRectangle(p, HighlightRectOffset, HighlightRectOffset, Width - 2 * HighlightRectOffset - 1, Height - 2 * HighlightRectOffset - 1)
                End Using
            End If
        End Sub
    End Class

End Namespace

Namespace TELTANORSystem.GUI

    ' The framework's shared dialogs; the About box is known to the program only as QSSAbout.
    Public Class GlobalDialogs
        Public Class QSSAbout
            Public Shared Sub LaunchAbout()
                Dim asm As Reflection.Assembly = If(Reflection.Assembly.GetEntryAssembly(), Reflection.Assembly.GetExecutingAssembly())
                Dim n As Reflection.AssemblyName = asm.GetName()
                MessageBox.Show(n.Name & " - ACA Management" & vbCrLf & "Version " & n.Version.ToString() & vbCrLf & vbCrLf &
                                "Runtime " & Environment.Version.ToString(), "About " & n.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Sub
        End Class
    End Class

End Namespace
