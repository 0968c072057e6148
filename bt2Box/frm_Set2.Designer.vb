<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Set2
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_user_name = New System.Windows.Forms.Label
        Me.txt_user_name = New System.Windows.Forms.TextBox
        Me.lbl_user_pass = New System.Windows.Forms.Label
        Me.txt_user_pass = New System.Windows.Forms.TextBox
        Me.lbl_user_id = New System.Windows.Forms.Label
        Me.txt_user_id = New System.Windows.Forms.TextBox
        Me.btn_ok = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_user_name
        '
        Me.lbl_user_name.AutoSize = True
        Me.lbl_user_name.Location = New System.Drawing.Point(16, 20)
        Me.lbl_user_name.Name = "lbl_user_name"
        Me.lbl_user_name.Text = "ユーザー名："
        '
        'txt_user_name
        '
        Me.txt_user_name.Location = New System.Drawing.Point(110, 17)
        Me.txt_user_name.Name = "txt_user_name"
        Me.txt_user_name.Size = New System.Drawing.Size(160, 19)
        Me.txt_user_name.TabIndex = 0
        '
        'lbl_user_pass
        '
        Me.lbl_user_pass.AutoSize = True
        Me.lbl_user_pass.Location = New System.Drawing.Point(16, 50)
        Me.lbl_user_pass.Name = "lbl_user_pass"
        Me.lbl_user_pass.Text = "パスワード："
        '
        'txt_user_pass
        '
        Me.txt_user_pass.Location = New System.Drawing.Point(110, 47)
        Me.txt_user_pass.Name = "txt_user_pass"
        Me.txt_user_pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_user_pass.Size = New System.Drawing.Size(160, 19)
        Me.txt_user_pass.TabIndex = 1
        '
        'lbl_user_id
        '
        Me.lbl_user_id.AutoSize = True
        Me.lbl_user_id.Location = New System.Drawing.Point(16, 80)
        Me.lbl_user_id.Name = "lbl_user_id"
        Me.lbl_user_id.Text = "ユーザーID："
        '
        'txt_user_id
        '
        Me.txt_user_id.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt_user_id.Location = New System.Drawing.Point(110, 77)
        Me.txt_user_id.Name = "txt_user_id"
        Me.txt_user_id.Size = New System.Drawing.Size(160, 19)
        Me.txt_user_id.TabIndex = 2
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(114, 114)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 23)
        Me.btn_ok.TabIndex = 3
        Me.btn_ok.Text = "OK"
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(195, 114)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancel.TabIndex = 4
        Me.btn_cancel.Text = "Cancel"
        '
        'frm_Set2
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 152)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_user_name)
        Me.Controls.Add(Me.txt_user_name)
        Me.Controls.Add(Me.lbl_user_pass)
        Me.Controls.Add(Me.txt_user_pass)
        Me.Controls.Add(Me.lbl_user_id)
        Me.Controls.Add(Me.txt_user_id)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.btn_cancel)
        Me.Name = "frm_Set2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_Set2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_user_name As System.Windows.Forms.Label
    Friend WithEvents txt_user_name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_user_pass As System.Windows.Forms.Label
    Friend WithEvents txt_user_pass As System.Windows.Forms.TextBox
    Friend WithEvents lbl_user_id As System.Windows.Forms.Label
    Friend WithEvents txt_user_id As System.Windows.Forms.TextBox
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
