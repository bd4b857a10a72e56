<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm16ColorPicker
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpMain = New System.Windows.Forms.GroupBox()
        Me.lblColor16 = New System.Windows.Forms.Label()
        Me.lblColor15 = New System.Windows.Forms.Label()
        Me.lblColor14 = New System.Windows.Forms.Label()
        Me.lblColor13 = New System.Windows.Forms.Label()
        Me.lblColor12 = New System.Windows.Forms.Label()
        Me.lblColor11 = New System.Windows.Forms.Label()
        Me.lblColor10 = New System.Windows.Forms.Label()
        Me.lblColor9 = New System.Windows.Forms.Label()
        Me.lblColor8 = New System.Windows.Forms.Label()
        Me.lblColor7 = New System.Windows.Forms.Label()
        Me.lblColor6 = New System.Windows.Forms.Label()
        Me.lblColor5 = New System.Windows.Forms.Label()
        Me.lblColor4 = New System.Windows.Forms.Label()
        Me.lblColor3 = New System.Windows.Forms.Label()
        Me.lblColor2 = New System.Windows.Forms.Label()
        Me.lblColor1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.grpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.Controls.Add(Me.lblColor16)
        Me.grpMain.Controls.Add(Me.lblColor15)
        Me.grpMain.Controls.Add(Me.lblColor14)
        Me.grpMain.Controls.Add(Me.lblColor13)
        Me.grpMain.Controls.Add(Me.lblColor12)
        Me.grpMain.Controls.Add(Me.lblColor11)
        Me.grpMain.Controls.Add(Me.lblColor10)
        Me.grpMain.Controls.Add(Me.lblColor9)
        Me.grpMain.Controls.Add(Me.lblColor8)
        Me.grpMain.Controls.Add(Me.lblColor7)
        Me.grpMain.Controls.Add(Me.lblColor6)
        Me.grpMain.Controls.Add(Me.lblColor5)
        Me.grpMain.Controls.Add(Me.lblColor4)
        Me.grpMain.Controls.Add(Me.lblColor3)
        Me.grpMain.Controls.Add(Me.lblColor2)
        Me.grpMain.Controls.Add(Me.lblColor1)
        Me.grpMain.Location = New System.Drawing.Point(25, 14)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(274, 105)
        Me.grpMain.TabIndex = 0
        Me.grpMain.TabStop = False
        '
        'lblColor16
        '
        Me.lblColor16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor16.Location = New System.Drawing.Point(215, 53)
        Me.lblColor16.Name = "lblColor16"
        Me.lblColor16.Size = New System.Drawing.Size(22, 20)
        Me.lblColor16.TabIndex = 15
        '
        'lblColor15
        '
        Me.lblColor15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor15.Location = New System.Drawing.Point(187, 53)
        Me.lblColor15.Name = "lblColor15"
        Me.lblColor15.Size = New System.Drawing.Size(22, 20)
        Me.lblColor15.TabIndex = 14
        '
        'lblColor14
        '
        Me.lblColor14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor14.Location = New System.Drawing.Point(159, 53)
        Me.lblColor14.Name = "lblColor14"
        Me.lblColor14.Size = New System.Drawing.Size(22, 20)
        Me.lblColor14.TabIndex = 13
        '
        'lblColor13
        '
        Me.lblColor13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor13.Location = New System.Drawing.Point(131, 53)
        Me.lblColor13.Name = "lblColor13"
        Me.lblColor13.Size = New System.Drawing.Size(22, 20)
        Me.lblColor13.TabIndex = 12
        '
        'lblColor12
        '
        Me.lblColor12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor12.Location = New System.Drawing.Point(103, 53)
        Me.lblColor12.Name = "lblColor12"
        Me.lblColor12.Size = New System.Drawing.Size(22, 20)
        Me.lblColor12.TabIndex = 11
        '
        'lblColor11
        '
        Me.lblColor11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor11.Location = New System.Drawing.Point(75, 53)
        Me.lblColor11.Name = "lblColor11"
        Me.lblColor11.Size = New System.Drawing.Size(22, 20)
        Me.lblColor11.TabIndex = 10
        '
        'lblColor10
        '
        Me.lblColor10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor10.Location = New System.Drawing.Point(47, 53)
        Me.lblColor10.Name = "lblColor10"
        Me.lblColor10.Size = New System.Drawing.Size(22, 20)
        Me.lblColor10.TabIndex = 9
        '
        'lblColor9
        '
        Me.lblColor9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor9.Location = New System.Drawing.Point(19, 53)
        Me.lblColor9.Name = "lblColor9"
        Me.lblColor9.Size = New System.Drawing.Size(22, 20)
        Me.lblColor9.TabIndex = 8
        '
        'lblColor8
        '
        Me.lblColor8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor8.Location = New System.Drawing.Point(215, 24)
        Me.lblColor8.Name = "lblColor8"
        Me.lblColor8.Size = New System.Drawing.Size(22, 20)
        Me.lblColor8.TabIndex = 7
        '
        'lblColor7
        '
        Me.lblColor7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor7.Location = New System.Drawing.Point(187, 24)
        Me.lblColor7.Name = "lblColor7"
        Me.lblColor7.Size = New System.Drawing.Size(22, 20)
        Me.lblColor7.TabIndex = 6
        '
        'lblColor6
        '
        Me.lblColor6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor6.Location = New System.Drawing.Point(159, 24)
        Me.lblColor6.Name = "lblColor6"
        Me.lblColor6.Size = New System.Drawing.Size(22, 20)
        Me.lblColor6.TabIndex = 5
        '
        'lblColor5
        '
        Me.lblColor5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor5.Location = New System.Drawing.Point(131, 24)
        Me.lblColor5.Name = "lblColor5"
        Me.lblColor5.Size = New System.Drawing.Size(22, 20)
        Me.lblColor5.TabIndex = 4
        '
        'lblColor4
        '
        Me.lblColor4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor4.Location = New System.Drawing.Point(103, 24)
        Me.lblColor4.Name = "lblColor4"
        Me.lblColor4.Size = New System.Drawing.Size(22, 20)
        Me.lblColor4.TabIndex = 3
        '
        'lblColor3
        '
        Me.lblColor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor3.Location = New System.Drawing.Point(75, 24)
        Me.lblColor3.Name = "lblColor3"
        Me.lblColor3.Size = New System.Drawing.Size(22, 20)
        Me.lblColor3.TabIndex = 2
        '
        'lblColor2
        '
        Me.lblColor2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor2.Location = New System.Drawing.Point(47, 24)
        Me.lblColor2.Name = "lblColor2"
        Me.lblColor2.Size = New System.Drawing.Size(22, 20)
        Me.lblColor2.TabIndex = 1
        '
        'lblColor1
        '
        Me.lblColor1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColor1.Location = New System.Drawing.Point(19, 24)
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor1.Size = New System.Drawing.Size(22, 20)
        Me.lblColor1.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(239, 139)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(156, 139)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblPreview
        '
        Me.lblPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPreview.Location = New System.Drawing.Point(25, 139)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(97, 20)
        Me.lblPreview.TabIndex = 16
        '
        'frm16ColorPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 184)
        Me.Controls.Add(Me.lblPreview)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpMain)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(356, 218)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(356, 218)
        Me.Name = "frm16ColorPicker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Basic Colors"
        Me.grpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblColor1 As System.Windows.Forms.Label
    Friend WithEvents lblColor8 As System.Windows.Forms.Label
    Friend WithEvents lblColor7 As System.Windows.Forms.Label
    Friend WithEvents lblColor6 As System.Windows.Forms.Label
    Friend WithEvents lblColor5 As System.Windows.Forms.Label
    Friend WithEvents lblColor4 As System.Windows.Forms.Label
    Friend WithEvents lblColor3 As System.Windows.Forms.Label
    Friend WithEvents lblColor2 As System.Windows.Forms.Label
    Friend WithEvents lblColor16 As System.Windows.Forms.Label
    Friend WithEvents lblColor15 As System.Windows.Forms.Label
    Friend WithEvents lblColor14 As System.Windows.Forms.Label
    Friend WithEvents lblColor13 As System.Windows.Forms.Label
    Friend WithEvents lblColor12 As System.Windows.Forms.Label
    Friend WithEvents lblColor11 As System.Windows.Forms.Label
    Friend WithEvents lblColor10 As System.Windows.Forms.Label
    Friend WithEvents lblColor9 As System.Windows.Forms.Label
    Friend WithEvents lblPreview As System.Windows.Forms.Label
End Class
