''' <summary>
''' Lets the user pick one of sixteen preset colors in a modal dialog. The shared constructor makes
''' the preset array opaque once. On load, each preset is painted onto a swatch label, and clicking
''' a swatch copies its color into the preview. OK stores the preview color in the shared selection
''' before closing, while Cancel only closes. Callers read SelectedColor after ShowForm returns, and
''' because the selection is shared it also seeds the preview of later instances.
''' </summary>
Public Class frm16ColorPicker

    Private Sub lblColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblColor1.Click, lblColor10.Click, lblColor11.Click, lblColor12.Click, lblColor13.Click, lblColor14.Click, lblColor15.Click, _
     lblColor16.Click, lblColor2.Click, lblColor3.Click, lblColor4.Click, lblColor5.Click, lblColor6.Click, lblColor7.Click, lblColor8.Click, lblColor9.Click

        ' Every swatch label shares this handler, and sender identifies the one that was clicked.
        lblPreview.BackColor = CType(sender, Label).BackColor

    End Sub

    Private Shared _SelectedColor As Color = New Color()
    Friend Shared SixteenBasicColors As Color() = {Color.FromArgb(65535), Color.FromArgb(0), Color.FromArgb(255), Color.FromArgb(16711935), Color.FromArgb(8421504), Color.FromArgb(32768), Color.FromArgb(65280), Color.FromArgb(8388608), Color.FromArgb(128), Color.FromArgb(8421376), Color.FromArgb(8388736), Color.FromArgb(16711680), Color.FromArgb(12632256), Color.FromArgb(32896), Color.FromArgb(16777215), Color.FromArgb(16776960)}

    Shared Sub New()
        ProcessColors()
    End Sub

    Private Sub frm16ColorPicker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetupForm()
    End Sub

    Private Shared Sub ProcessColors()
        For i As Integer = LBound(SixteenBasicColors) To UBound(SixteenBasicColors)
            ' FromArgb with a single integer takes alpha from the top byte, which is zero for
            ' every value in the array, so alpha is forced to 255 to keep the swatches from being
            ' transparent.
            SixteenBasicColors(i) = Color.FromArgb(255, SixteenBasicColors(i).R, SixteenBasicColors(i).G, SixteenBasicColors(i).B)
        Next
    End Sub

    Private Sub SetupForm()
        LoadColors()

        lblPreview.BackColor = _SelectedColor
    End Sub

    Private Sub LoadColors()
        Dim i As Integer = 0
        For Each s As Color In SixteenBasicColors
            i += 1
            ' Swatches must be named lblColor1 to lblColor16 inside grpMain, matched to array
            ' order starting at 1; a missing name returns Nothing and this line throws.
            grpMain.Controls("lblColor" & i).BackColor = s
        Next
    End Sub

    Public Property SelectedColor() As Color
        Get
            Return _SelectedColor
        End Get
        Set(ByVal value As Color)
            _SelectedColor = value
            lblPreview.BackColor = value
        End Set
    End Property

    Public Sub ShowForm(ByVal sender As Object)
        Dim mySender As Form = TryCast(sender, Form)

        If Not mySender Is Nothing Then
            Me.ShowDialog(mySender)
        Else
            Me.ShowDialog()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SelectedColor = lblPreview.BackColor
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
