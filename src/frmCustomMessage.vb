Option Explicit On
Option Strict On

Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

Public Class frmCustomMessage
    ''' <summary>
    ''' Stays 0, which matches no Result member, if the form is closed without a button click, such
    ''' as from the title bar.
    ''' </summary>
    Private holdSelected As Result '--Take result into hold for retrieval outside the form.

    Public Property CustomResult() As Result
        Get
            Return holdSelected
        End Get
        Set(ByVal value As Result)
            holdSelected = value
        End Set
    End Property

    Private Sub btnCustom1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustom1.Click
        'Return value of 1 for first custom button.
        CustomResult = Result.Button1
        'Close window.
        Me.Close()
    End Sub

    Private Sub btnCustom2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustom2.Click
        'Return value of 2 for second custom button.
        CustomResult = Result.Button2
        'Close window.
        Me.Close()
    End Sub

    Private Sub btnCustom3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustom3.Click
        'Return value of 3 for third custom button.
        CustomResult = Result.Button3
        'Close window.
        Me.Close()
    End Sub

    Public Enum Result
        Button1 = 1
        Button2 = 2
        Button3 = 3
    End Enum

    ''' <summary>
    ''' Nothing makes intNumberofLines 0 and booLeftAlign False, so both leave the designer layout
    ''' unchanged.
    ''' </summary>
    Public Sub New(ByVal strFormName As String, ByVal strMessage As String, ByVal strButton1 As String, ByVal strButton2 As String, ByVal strButton3 As String, Optional ByVal intNumButtons As Integer = 3, Optional ByVal intNumberofLines As Integer = Nothing, Optional ByVal booLeftAlign As Boolean = Nothing)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Set the icon and form name.
        Me.Icon = GetTELTANORIcon("icoQSSPERSONNEL24")
        Me.Text = strFormName
        Me.lblMessage.Text = strMessage
        If booLeftAlign = True Then
            ' TopLeft also moves the text to the top of the label, not only to the left.
            Me.lblMessage.TextAlign = ContentAlignment.TopLeft
        End If
        Me.btnCustom1.Text = strButton1
        Me.btnCustom2.Text = strButton2
        Me.btnCustom3.Text = strButton3

        'Arrange buttons based on the number of buttons to be shown.
        If intNumButtons < 3 Then
            'Shift the location of buttons so they look centered.
            Select Case intNumButtons
                ' A count of 0 or less matches no case, so all three buttons stay shown.
                Case 1
                    ' The single button takes the slot btnCustom3 holds, at x 287.
                    btnCustom1.Left = 287
                    btnCustom2.Enabled = False
                    btnCustom2.Visible = False
                    btnCustom3.Enabled = False
                    btnCustom3.Visible = False
                Case 2
                    btnCustom1.Left = 73
                    btnCustom2.Left = 219
                    btnCustom3.Enabled = False
                    btnCustom3.Visible = False
            End Select
        End If

        'Increase size of form if changes need to be made.
        If intNumberofLines > 3 Then
            ' Each line past three adds 22 pixels; 5 lines adds 44. The minimum size set next
            ' keeps this grown height.
            Me.Height = Me.Height + ((intNumberofLines - 3) * 22)
        End If

        'Set Minimum Size
        Me.MinimumSize = New Size(Me.Width, Me.Height)
    End Sub
End Class
