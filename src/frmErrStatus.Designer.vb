<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrStatus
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblFailed = New System.Windows.Forms.Label
        Me.lblAdded = New System.Windows.Forms.Label
        Me.lblAddReqest = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnDetails = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblFailed)
        Me.GroupBox1.Controls.Add(Me.lblAdded)
        Me.GroupBox1.Controls.Add(Me.lblAddReqest)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 132)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Error Summary"
        '
        'lblFailed
        '
        Me.lblFailed.Location = New System.Drawing.Point(76, 92)
        Me.lblFailed.Name = "lblFailed"
        Me.lblFailed.Size = New System.Drawing.Size(122, 25)
        Me.lblFailed.TabIndex = 2
        Me.lblFailed.Text = "Failed:"
        Me.lblFailed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdded
        '
        Me.lblAdded.Location = New System.Drawing.Point(73, 60)
        Me.lblAdded.Name = "lblAdded"
        Me.lblAdded.Size = New System.Drawing.Size(122, 26)
        Me.lblAdded.TabIndex = 1
        Me.lblAdded.Text = "Added:"
        Me.lblAdded.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAddReqest
        '
        Me.lblAddReqest.Location = New System.Drawing.Point(46, 28)
        Me.lblAddReqest.Name = "lblAddReqest"
        Me.lblAddReqest.Size = New System.Drawing.Size(140, 23)
        Me.lblAddReqest.TabIndex = 0
        Me.lblAddReqest.Text = "Add request:"
        Me.lblAddReqest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(52, 176)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnDetails
        '
        Me.btnDetails.Location = New System.Drawing.Point(157, 176)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(75, 23)
        Me.btnDetails.TabIndex = 2
        Me.btnDetails.Text = "&Details"
        Me.btnDetails.UseVisualStyleBackColor = True
        '
        'frmErrStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 223)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmErrStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Error Summary"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFailed As System.Windows.Forms.Label
    Friend WithEvents lblAdded As System.Windows.Forms.Label
    Friend WithEvents lblAddReqest As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDetails As System.Windows.Forms.Button
End Class
