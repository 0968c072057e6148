<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_tweet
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
        Me.lbl_title = New System.Windows.Forms.Label
        Me.txt_tweet = New System.Windows.Forms.TextBox
        Me.btn_send = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_title
        '
        Me.lbl_title.AutoSize = True
        Me.lbl_title.Location = New System.Drawing.Point(12, 12)
        Me.lbl_title.Name = "lbl_title"
        Me.lbl_title.Text = "つぶやきを入力して下さい。"
        '
        'txt_tweet
        '
        Me.txt_tweet.Location = New System.Drawing.Point(12, 32)
        Me.txt_tweet.Multiline = True
        Me.txt_tweet.Name = "txt_tweet"
        Me.txt_tweet.Size = New System.Drawing.Size(376, 80)
        Me.txt_tweet.TabIndex = 0
        '
        'btn_send
        '
        Me.btn_send.Location = New System.Drawing.Point(313, 120)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(75, 23)
        Me.btn_send.TabIndex = 1
        Me.btn_send.Text = "送信"
        '
        'frm_tweet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 155)
        Me.Controls.Add(Me.lbl_title)
        Me.Controls.Add(Me.txt_tweet)
        Me.Controls.Add(Me.btn_send)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_tweet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "bt2Box"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_title As System.Windows.Forms.Label
    Friend WithEvents txt_tweet As System.Windows.Forms.TextBox
    Friend WithEvents btn_send As System.Windows.Forms.Button
End Class
