<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKaniPass
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMessage = New System.Windows.Forms.Label
        Me.cmdTrial = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPass = New WakoTextBoxEx.WakoTextBoxEx
        Me.cmdPass = New System.Windows.Forms.Button
        Me.lnkMember = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(20, 20)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(200, 15)
        Me.lblMessage.TabIndex = 0
        '
        'cmdTrial
        '
        Me.cmdTrial.Location = New System.Drawing.Point(300, 12)
        Me.cmdTrial.Name = "cmdTrial"
        Me.cmdTrial.Size = New System.Drawing.Size(98, 32)
        Me.cmdTrial.TabIndex = 1
        Me.cmdTrial.Text = "試用(&T)"
        Me.cmdTrial.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "パスコード"
        '
        'txtPass
        '
        Me.txtPass.BackColor = System.Drawing.Color.White
        Me.txtPass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPass.Location = New System.Drawing.Point(108, 61)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtPass.OutBackColor = System.Drawing.Color.White
        Me.txtPass.Size = New System.Drawing.Size(180, 22)
        Me.txtPass.TabIndex = 3
        '
        'cmdPass
        '
        Me.cmdPass.Location = New System.Drawing.Point(300, 56)
        Me.cmdPass.Name = "cmdPass"
        Me.cmdPass.Size = New System.Drawing.Size(98, 32)
        Me.cmdPass.TabIndex = 4
        Me.cmdPass.Text = "認証(&P)"
        Me.cmdPass.UseVisualStyleBackColor = True
        '
        'lnkMember
        '
        Me.lnkMember.AutoSize = True
        Me.lnkMember.Location = New System.Drawing.Point(20, 100)
        Me.lnkMember.Name = "lnkMember"
        Me.lnkMember.Size = New System.Drawing.Size(160, 15)
        Me.lnkMember.TabIndex = 5
        Me.lnkMember.TabStop = True
        Me.lnkMember.Text = "パスの購入はこちら"
        '
        'frmKaniPass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 130)
        Me.Controls.Add(Me.lnkMember)
        Me.Controls.Add(Me.cmdPass)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdTrial)
        Me.Controls.Add(Me.lblMessage)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKaniPass"
        Me.Text = "試用・パス認証"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdTrial As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPass As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents cmdPass As System.Windows.Forms.Button
    Friend WithEvents lnkMember As System.Windows.Forms.LinkLabel
End Class
