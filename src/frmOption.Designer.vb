<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTaniSaki10 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtTaniMoto10 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki09 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtTaniMoto09 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki08 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtTaniMoto08 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki07 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtTaniMoto07 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki06 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtTaniMoto06 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki05 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtTaniMoto05 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki04 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtTaniMoto04 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki03 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtTaniMoto03 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki02 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtTaniMoto02 = New WakoTextBoxEx.WakoTextBoxEx
        Me.txtTaniSaki01 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtTaniMoto01 = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmdSansyo = New System.Windows.Forms.Button
        Me.txtForderName = New WakoTextBoxEx.WakoTextBoxEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.chkComment = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkComment)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki10)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto10)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki09)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto09)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki08)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto08)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki07)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto07)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki06)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto06)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki05)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto05)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki04)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto04)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki03)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto03)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki02)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto02)
        Me.GroupBox1.Controls.Add(Me.txtTaniSaki01)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtTaniMoto01)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cmdSansyo)
        Me.GroupBox1.Controls.Add(Me.txtForderName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(544, 315)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "仕様設定"
        '
        'txtTaniSaki10
        '
        Me.txtTaniSaki10.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki10.Location = New System.Drawing.Point(359, 239)
        Me.txtTaniSaki10.Name = "txtTaniSaki10"
        Me.txtTaniSaki10.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki10.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki10.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki10.TabIndex = 94
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(316, 242)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 15)
        Me.Label27.TabIndex = 93
        Me.Label27.Text = "⇒⇒"
        '
        'txtTaniMoto10
        '
        Me.txtTaniMoto10.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto10.Location = New System.Drawing.Point(251, 239)
        Me.txtTaniMoto10.Name = "txtTaniMoto10"
        Me.txtTaniMoto10.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto10.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto10.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto10.TabIndex = 92
        '
        'txtTaniSaki09
        '
        Me.txtTaniSaki09.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki09.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki09.Location = New System.Drawing.Point(154, 239)
        Me.txtTaniSaki09.Name = "txtTaniSaki09"
        Me.txtTaniSaki09.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki09.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki09.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki09.TabIndex = 91
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(111, 242)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(37, 15)
        Me.Label28.TabIndex = 90
        Me.Label28.Text = "⇒⇒"
        '
        'txtTaniMoto09
        '
        Me.txtTaniMoto09.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto09.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto09.Location = New System.Drawing.Point(46, 239)
        Me.txtTaniMoto09.Name = "txtTaniMoto09"
        Me.txtTaniMoto09.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto09.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto09.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto09.TabIndex = 89
        '
        'txtTaniSaki08
        '
        Me.txtTaniSaki08.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki08.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki08.Location = New System.Drawing.Point(359, 211)
        Me.txtTaniSaki08.Name = "txtTaniSaki08"
        Me.txtTaniSaki08.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki08.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki08.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki08.TabIndex = 88
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(316, 214)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 15)
        Me.Label25.TabIndex = 87
        Me.Label25.Text = "⇒⇒"
        '
        'txtTaniMoto08
        '
        Me.txtTaniMoto08.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto08.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto08.Location = New System.Drawing.Point(251, 211)
        Me.txtTaniMoto08.Name = "txtTaniMoto08"
        Me.txtTaniMoto08.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto08.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto08.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto08.TabIndex = 86
        '
        'txtTaniSaki07
        '
        Me.txtTaniSaki07.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki07.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki07.Location = New System.Drawing.Point(154, 211)
        Me.txtTaniSaki07.Name = "txtTaniSaki07"
        Me.txtTaniSaki07.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki07.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki07.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki07.TabIndex = 85
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(111, 214)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 15)
        Me.Label26.TabIndex = 84
        Me.Label26.Text = "⇒⇒"
        '
        'txtTaniMoto07
        '
        Me.txtTaniMoto07.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto07.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto07.Location = New System.Drawing.Point(46, 211)
        Me.txtTaniMoto07.Name = "txtTaniMoto07"
        Me.txtTaniMoto07.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto07.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto07.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto07.TabIndex = 83
        '
        'txtTaniSaki06
        '
        Me.txtTaniSaki06.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki06.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki06.Location = New System.Drawing.Point(359, 183)
        Me.txtTaniSaki06.Name = "txtTaniSaki06"
        Me.txtTaniSaki06.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki06.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki06.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki06.TabIndex = 82
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(316, 186)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 15)
        Me.Label23.TabIndex = 81
        Me.Label23.Text = "⇒⇒"
        '
        'txtTaniMoto06
        '
        Me.txtTaniMoto06.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto06.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto06.Location = New System.Drawing.Point(251, 183)
        Me.txtTaniMoto06.Name = "txtTaniMoto06"
        Me.txtTaniMoto06.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto06.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto06.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto06.TabIndex = 80
        '
        'txtTaniSaki05
        '
        Me.txtTaniSaki05.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki05.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki05.Location = New System.Drawing.Point(154, 183)
        Me.txtTaniSaki05.Name = "txtTaniSaki05"
        Me.txtTaniSaki05.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki05.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki05.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki05.TabIndex = 79
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(111, 186)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 15)
        Me.Label24.TabIndex = 78
        Me.Label24.Text = "⇒⇒"
        '
        'txtTaniMoto05
        '
        Me.txtTaniMoto05.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto05.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto05.Location = New System.Drawing.Point(46, 183)
        Me.txtTaniMoto05.Name = "txtTaniMoto05"
        Me.txtTaniMoto05.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto05.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto05.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto05.TabIndex = 77
        '
        'txtTaniSaki04
        '
        Me.txtTaniSaki04.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki04.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki04.Location = New System.Drawing.Point(359, 155)
        Me.txtTaniSaki04.Name = "txtTaniSaki04"
        Me.txtTaniSaki04.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki04.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki04.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki04.TabIndex = 76
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(316, 158)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 15)
        Me.Label21.TabIndex = 75
        Me.Label21.Text = "⇒⇒"
        '
        'txtTaniMoto04
        '
        Me.txtTaniMoto04.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto04.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto04.Location = New System.Drawing.Point(251, 155)
        Me.txtTaniMoto04.Name = "txtTaniMoto04"
        Me.txtTaniMoto04.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto04.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto04.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto04.TabIndex = 74
        '
        'txtTaniSaki03
        '
        Me.txtTaniSaki03.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki03.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki03.Location = New System.Drawing.Point(154, 155)
        Me.txtTaniSaki03.Name = "txtTaniSaki03"
        Me.txtTaniSaki03.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki03.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki03.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki03.TabIndex = 73
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(111, 158)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 15)
        Me.Label22.TabIndex = 72
        Me.Label22.Text = "⇒⇒"
        '
        'txtTaniMoto03
        '
        Me.txtTaniMoto03.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto03.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto03.Location = New System.Drawing.Point(46, 155)
        Me.txtTaniMoto03.Name = "txtTaniMoto03"
        Me.txtTaniMoto03.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto03.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto03.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto03.TabIndex = 71
        '
        'txtTaniSaki02
        '
        Me.txtTaniSaki02.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki02.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki02.Location = New System.Drawing.Point(359, 127)
        Me.txtTaniSaki02.Name = "txtTaniSaki02"
        Me.txtTaniSaki02.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki02.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki02.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki02.TabIndex = 70
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(316, 130)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 15)
        Me.Label20.TabIndex = 69
        Me.Label20.Text = "⇒⇒"
        '
        'txtTaniMoto02
        '
        Me.txtTaniMoto02.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto02.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto02.Location = New System.Drawing.Point(251, 127)
        Me.txtTaniMoto02.Name = "txtTaniMoto02"
        Me.txtTaniMoto02.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto02.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto02.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto02.TabIndex = 68
        '
        'txtTaniSaki01
        '
        Me.txtTaniSaki01.BackColor = System.Drawing.Color.White
        Me.txtTaniSaki01.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniSaki01.Location = New System.Drawing.Point(154, 127)
        Me.txtTaniSaki01.Name = "txtTaniSaki01"
        Me.txtTaniSaki01.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniSaki01.OutBackColor = System.Drawing.Color.White
        Me.txtTaniSaki01.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniSaki01.TabIndex = 67
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(111, 130)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 15)
        Me.Label19.TabIndex = 66
        Me.Label19.Text = "⇒⇒"
        '
        'txtTaniMoto01
        '
        Me.txtTaniMoto01.BackColor = System.Drawing.Color.White
        Me.txtTaniMoto01.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTaniMoto01.Location = New System.Drawing.Point(46, 127)
        Me.txtTaniMoto01.Name = "txtTaniMoto01"
        Me.txtTaniMoto01.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtTaniMoto01.OutBackColor = System.Drawing.Color.White
        Me.txtTaniMoto01.Size = New System.Drawing.Size(59, 22)
        Me.txtTaniMoto01.TabIndex = 65
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(21, 99)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 15)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "＜　単位変換　＞"
        '
        'cmdSansyo
        '
        Me.cmdSansyo.Location = New System.Drawing.Point(493, 45)
        Me.cmdSansyo.Name = "cmdSansyo"
        Me.cmdSansyo.Size = New System.Drawing.Size(40, 23)
        Me.cmdSansyo.TabIndex = 2
        Me.cmdSansyo.Text = "..."
        Me.cmdSansyo.UseVisualStyleBackColor = True
        '
        'txtForderName
        '
        Me.txtForderName.BackColor = System.Drawing.Color.White
        Me.txtForderName.Location = New System.Drawing.Point(20, 47)
        Me.txtForderName.Name = "txtForderName"
        Me.txtForderName.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtForderName.OutBackColor = System.Drawing.Color.White
        Me.txtForderName.Size = New System.Drawing.Size(467, 22)
        Me.txtForderName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 29)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "出力先"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(574, 13)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(98, 44)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(574, 88)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(98, 44)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'chkComment
        '
        Me.chkComment.AutoSize = True
        Me.chkComment.Location = New System.Drawing.Point(24, 280)
        Me.chkComment.Name = "chkComment"
        Me.chkComment.Size = New System.Drawing.Size(276, 19)
        Me.chkComment.TabIndex = 95
        Me.chkComment.Text = "コメントコード(コード8****)を用法扱いする"
        Me.chkComment.UseVisualStyleBackColor = True
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(683, 337)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.Text = "オプション"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtForderName As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSansyo As System.Windows.Forms.Button
    Friend WithEvents txtTaniSaki10 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto10 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki09 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto09 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki08 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto08 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki07 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto07 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki06 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto06 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki05 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto05 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki04 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto04 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki03 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto03 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki02 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto02 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtTaniSaki01 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTaniMoto01 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkComment As System.Windows.Forms.CheckBox
End Class
