<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AlvaroDiDipSwitchPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl が dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Switch1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Switch2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Switch3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Switch4CheckBox = New System.Windows.Forms.CheckBox()
        Me.FirstRowLabel = New System.Windows.Forms.Label()
        Me.SecondRowLabel = New System.Windows.Forms.Label()
        Me.ThirdRowLabel = New System.Windows.Forms.Label()
        Me.FourthRowLabel = New System.Windows.Forms.Label()
        Me.FifthRowLabel = New System.Windows.Forms.Label()
        Me.SwitchGroupBox = New System.Windows.Forms.GroupBox()
        Me.ValueLabel5 = New System.Windows.Forms.Label()
        Me.ValueGroupBox = New System.Windows.Forms.GroupBox()
        Me.LeftTextBox4 = New System.Windows.Forms.TextBox()
        Me.ValueLabel4 = New System.Windows.Forms.Label()
        Me.ValueLabel3 = New System.Windows.Forms.Label()
        Me.ValueLabel2 = New System.Windows.Forms.Label()
        Me.ValueLabel1 = New System.Windows.Forms.Label()
        Me.RightTextBox5 = New System.Windows.Forms.TextBox()
        Me.RightTextBox1 = New System.Windows.Forms.TextBox()
        Me.RightTextBox2 = New System.Windows.Forms.TextBox()
        Me.RightTextBox3 = New System.Windows.Forms.TextBox()
        Me.RightTextBox4 = New System.Windows.Forms.TextBox()
        Me.LeftTextBox5 = New System.Windows.Forms.TextBox()
        Me.LeftTextBox1 = New System.Windows.Forms.TextBox()
        Me.LeftTextBox3 = New System.Windows.Forms.TextBox()
        Me.LeftTextBox2 = New System.Windows.Forms.TextBox()
        Me.SwitchGroupBox.SuspendLayout()
        Me.ValueGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Switch1CheckBox
        '
        Me.Switch1CheckBox.AutoSize = True
        Me.Switch1CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Switch1CheckBox.Location = New System.Drawing.Point(27, 34)
        Me.Switch1CheckBox.Name = "CheckBox1"
        Me.Switch1CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Switch1CheckBox.TabIndex = 0
        Me.Switch1CheckBox.Text = "CH1"
        Me.Switch1CheckBox.UseVisualStyleBackColor = True
        '
        'Switch2CheckBox
        '
        Me.Switch2CheckBox.AutoSize = True
        Me.Switch2CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Switch2CheckBox.Location = New System.Drawing.Point(27, 63)
        Me.Switch2CheckBox.Name = "CheckBox2"
        Me.Switch2CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Switch2CheckBox.TabIndex = 1
        Me.Switch2CheckBox.Text = "CH2"
        Me.Switch2CheckBox.UseVisualStyleBackColor = True
        '
        'Switch3CheckBox
        '
        Me.Switch3CheckBox.AutoSize = True
        Me.Switch3CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Switch3CheckBox.Location = New System.Drawing.Point(27, 91)
        Me.Switch3CheckBox.Name = "CheckBox3"
        Me.Switch3CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Switch3CheckBox.TabIndex = 2
        Me.Switch3CheckBox.Text = "CH3"
        Me.Switch3CheckBox.UseVisualStyleBackColor = True
        '
        'Switch4CheckBox
        '
        Me.Switch4CheckBox.AutoSize = True
        Me.Switch4CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Switch4CheckBox.Location = New System.Drawing.Point(27, 119)
        Me.Switch4CheckBox.Name = "CheckBox4"
        Me.Switch4CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Switch4CheckBox.TabIndex = 3
        Me.Switch4CheckBox.Text = "CH4"
        Me.Switch4CheckBox.UseVisualStyleBackColor = True
        '
        'FirstRowLabel
        '
        Me.FirstRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.FirstRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FirstRowLabel.Location = New System.Drawing.Point(31, 28)
        Me.FirstRowLabel.Name = "Label11"
        Me.FirstRowLabel.Size = New System.Drawing.Size(83, 20)
        Me.FirstRowLabel.TabIndex = 5
        Me.FirstRowLabel.Text = "CH1"
        Me.FirstRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SecondRowLabel
        '
        Me.SecondRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.SecondRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SecondRowLabel.Location = New System.Drawing.Point(31, 52)
        Me.SecondRowLabel.Name = "Label10"
        Me.SecondRowLabel.Size = New System.Drawing.Size(83, 20)
        Me.SecondRowLabel.TabIndex = 6
        Me.SecondRowLabel.Text = "CH2"
        Me.SecondRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ThirdRowLabel
        '
        Me.ThirdRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.ThirdRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ThirdRowLabel.Location = New System.Drawing.Point(31, 76)
        Me.ThirdRowLabel.Name = "Label7"
        Me.ThirdRowLabel.Size = New System.Drawing.Size(83, 20)
        Me.ThirdRowLabel.TabIndex = 7
        Me.ThirdRowLabel.Text = "CH3"
        Me.ThirdRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FourthRowLabel
        '
        Me.FourthRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.FourthRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FourthRowLabel.Location = New System.Drawing.Point(31, 100)
        Me.FourthRowLabel.Name = "Label6"
        Me.FourthRowLabel.Size = New System.Drawing.Size(83, 20)
        Me.FourthRowLabel.TabIndex = 8
        Me.FourthRowLabel.Text = "CH4"
        Me.FourthRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FifthRowLabel
        '
        Me.FifthRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.FifthRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FifthRowLabel.Location = New System.Drawing.Point(31, 124)
        Me.FifthRowLabel.Name = "Label5"
        Me.FifthRowLabel.Size = New System.Drawing.Size(83, 20)
        Me.FifthRowLabel.TabIndex = 9
        Me.FifthRowLabel.Text = "PIR"
        Me.FifthRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SwitchGroupBox
        '
        Me.SwitchGroupBox.Controls.Add(Me.Switch1CheckBox)
        Me.SwitchGroupBox.Controls.Add(Me.Switch2CheckBox)
        Me.SwitchGroupBox.Controls.Add(Me.Switch3CheckBox)
        Me.SwitchGroupBox.Controls.Add(Me.Switch4CheckBox)
        Me.SwitchGroupBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SwitchGroupBox.Location = New System.Drawing.Point(11, 11)
        Me.SwitchGroupBox.Name = "GroupBox3"
        Me.SwitchGroupBox.Size = New System.Drawing.Size(106, 164)
        Me.SwitchGroupBox.TabIndex = 5
        Me.SwitchGroupBox.TabStop = False
        Me.SwitchGroupBox.Text = "DI Enable"
        '
        'ValueLabel5
        '
        Me.ValueLabel5.BackColor = System.Drawing.Color.White
        Me.ValueLabel5.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueLabel5.Location = New System.Drawing.Point(137, 124)
        Me.ValueLabel5.Name = "Label4"
        Me.ValueLabel5.Size = New System.Drawing.Size(165, 20)
        Me.ValueLabel5.TabIndex = 11
        Me.ValueLabel5.Text = "DO"
        Me.ValueLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ValueGroupBox
        '
        Me.ValueGroupBox.Controls.Add(Me.FourthRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.LeftTextBox4)
        Me.ValueGroupBox.Controls.Add(Me.ValueLabel4)
        Me.ValueGroupBox.Controls.Add(Me.ValueLabel3)
        Me.ValueGroupBox.Controls.Add(Me.ValueLabel5)
        Me.ValueGroupBox.Controls.Add(Me.ValueLabel2)
        Me.ValueGroupBox.Controls.Add(Me.ValueLabel1)
        Me.ValueGroupBox.Controls.Add(Me.FifthRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.FirstRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.SecondRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.ThirdRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.RightTextBox5)
        Me.ValueGroupBox.Controls.Add(Me.RightTextBox1)
        Me.ValueGroupBox.Controls.Add(Me.RightTextBox2)
        Me.ValueGroupBox.Controls.Add(Me.RightTextBox3)
        Me.ValueGroupBox.Controls.Add(Me.RightTextBox4)
        Me.ValueGroupBox.Controls.Add(Me.LeftTextBox5)
        Me.ValueGroupBox.Controls.Add(Me.LeftTextBox1)
        Me.ValueGroupBox.Controls.Add(Me.LeftTextBox3)
        Me.ValueGroupBox.Controls.Add(Me.LeftTextBox2)
        Me.ValueGroupBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueGroupBox.Location = New System.Drawing.Point(127, 11)
        Me.ValueGroupBox.Name = "GroupBox2"
        Me.ValueGroupBox.Size = New System.Drawing.Size(336, 164)
        Me.ValueGroupBox.TabIndex = 12
        Me.ValueGroupBox.TabStop = False
        Me.ValueGroupBox.Text = "DI Config"
        '
        'LeftTextBox4
        '
        Me.LeftTextBox4.BackColor = System.Drawing.Color.LightGray
        Me.LeftTextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftTextBox4.Enabled = False
        Me.LeftTextBox4.Location = New System.Drawing.Point(20, 98)
        Me.LeftTextBox4.Multiline = True
        Me.LeftTextBox4.Name = "CLR_STS_TEXTBOX"
        Me.LeftTextBox4.ReadOnly = True
        Me.LeftTextBox4.Size = New System.Drawing.Size(105, 25)
        Me.LeftTextBox4.TabIndex = 21
        Me.LeftTextBox4.TabStop = False
        Me.LeftTextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ValueLabel4
        '
        Me.ValueLabel4.BackColor = System.Drawing.Color.White
        Me.ValueLabel4.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueLabel4.Location = New System.Drawing.Point(137, 100)
        Me.ValueLabel4.Name = "Label1"
        Me.ValueLabel4.Size = New System.Drawing.Size(165, 20)
        Me.ValueLabel4.TabIndex = 15
        Me.ValueLabel4.Text = "PIR_Level"
        Me.ValueLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ValueLabel3
        '
        Me.ValueLabel3.BackColor = System.Drawing.Color.White
        Me.ValueLabel3.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueLabel3.Location = New System.Drawing.Point(137, 76)
        Me.ValueLabel3.Name = "Label3"
        Me.ValueLabel3.Size = New System.Drawing.Size(165, 20)
        Me.ValueLabel3.TabIndex = 14
        Me.ValueLabel3.Text = "DO"
        Me.ValueLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ValueLabel2
        '
        Me.ValueLabel2.BackColor = System.Drawing.Color.White
        Me.ValueLabel2.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueLabel2.Location = New System.Drawing.Point(137, 52)
        Me.ValueLabel2.Name = "Label8"
        Me.ValueLabel2.Size = New System.Drawing.Size(165, 20)
        Me.ValueLabel2.TabIndex = 13
        Me.ValueLabel2.Text = "Threshold"
        Me.ValueLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ValueLabel1
        '
        Me.ValueLabel1.BackColor = System.Drawing.Color.White
        Me.ValueLabel1.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueLabel1.Location = New System.Drawing.Point(137, 29)
        Me.ValueLabel1.Name = "Label12"
        Me.ValueLabel1.Size = New System.Drawing.Size(165, 20)
        Me.ValueLabel1.TabIndex = 12
        Me.ValueLabel1.Text = "Option"
        Me.ValueLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RightTextBox5
        '
        Me.RightTextBox5.BackColor = System.Drawing.Color.White
        Me.RightTextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RightTextBox5.Enabled = False
        Me.RightTextBox5.Location = New System.Drawing.Point(124, 122)
        Me.RightTextBox5.Multiline = True
        Me.RightTextBox5.Name = "CLR_OPT_3_TEXTBOX"
        Me.RightTextBox5.ReadOnly = True
        Me.RightTextBox5.Size = New System.Drawing.Size(192, 25)
        Me.RightTextBox5.TabIndex = 20
        Me.RightTextBox5.TabStop = False
        Me.RightTextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RightTextBox1
        '
        Me.RightTextBox1.BackColor = System.Drawing.Color.White
        Me.RightTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RightTextBox1.Enabled = False
        Me.RightTextBox1.Location = New System.Drawing.Point(124, 26)
        Me.RightTextBox1.Multiline = True
        Me.RightTextBox1.Name = "CLR_OPT_2_TEXTBOX"
        Me.RightTextBox1.ReadOnly = True
        Me.RightTextBox1.Size = New System.Drawing.Size(192, 25)
        Me.RightTextBox1.TabIndex = 19
        Me.RightTextBox1.TabStop = False
        Me.RightTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RightTextBox2
        '
        Me.RightTextBox2.BackColor = System.Drawing.Color.White
        Me.RightTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RightTextBox2.Enabled = False
        Me.RightTextBox2.Location = New System.Drawing.Point(124, 50)
        Me.RightTextBox2.Multiline = True
        Me.RightTextBox2.Name = "CLR_OPT_1_TEXTBOX"
        Me.RightTextBox2.ReadOnly = True
        Me.RightTextBox2.Size = New System.Drawing.Size(192, 25)
        Me.RightTextBox2.TabIndex = 18
        Me.RightTextBox2.TabStop = False
        Me.RightTextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RightTextBox3
        '
        Me.RightTextBox3.BackColor = System.Drawing.Color.White
        Me.RightTextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RightTextBox3.Enabled = False
        Me.RightTextBox3.Location = New System.Drawing.Point(124, 74)
        Me.RightTextBox3.Multiline = True
        Me.RightTextBox3.Name = "CLR_OPT_0_TEXTBOX"
        Me.RightTextBox3.ReadOnly = True
        Me.RightTextBox3.Size = New System.Drawing.Size(192, 25)
        Me.RightTextBox3.TabIndex = 17
        Me.RightTextBox3.TabStop = False
        Me.RightTextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RightTextBox4
        '
        Me.RightTextBox4.BackColor = System.Drawing.Color.White
        Me.RightTextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RightTextBox4.Enabled = False
        Me.RightTextBox4.Location = New System.Drawing.Point(124, 98)
        Me.RightTextBox4.Multiline = True
        Me.RightTextBox4.Name = "DST_OPT_3_TEXTBOX"
        Me.RightTextBox4.ReadOnly = True
        Me.RightTextBox4.Size = New System.Drawing.Size(192, 25)
        Me.RightTextBox4.TabIndex = 16
        Me.RightTextBox4.TabStop = False
        Me.RightTextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LeftTextBox5
        '
        Me.LeftTextBox5.BackColor = System.Drawing.Color.LightGray
        Me.LeftTextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftTextBox5.Enabled = False
        Me.LeftTextBox5.Location = New System.Drawing.Point(20, 122)
        Me.LeftTextBox5.Multiline = True
        Me.LeftTextBox5.Name = "DST_OPT_2_TEXTBOX"
        Me.LeftTextBox5.ReadOnly = True
        Me.LeftTextBox5.Size = New System.Drawing.Size(179, 25)
        Me.LeftTextBox5.TabIndex = 25
        Me.LeftTextBox5.TabStop = False
        Me.LeftTextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LeftTextBox1
        '
        Me.LeftTextBox1.BackColor = System.Drawing.Color.LightGray
        Me.LeftTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftTextBox1.Enabled = False
        Me.LeftTextBox1.Location = New System.Drawing.Point(20, 26)
        Me.LeftTextBox1.Multiline = True
        Me.LeftTextBox1.Name = "DST_OPT_1_TEXTBOX"
        Me.LeftTextBox1.ReadOnly = True
        Me.LeftTextBox1.Size = New System.Drawing.Size(179, 25)
        Me.LeftTextBox1.TabIndex = 24
        Me.LeftTextBox1.TabStop = False
        Me.LeftTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LeftTextBox3
        '
        Me.LeftTextBox3.BackColor = System.Drawing.Color.LightGray
        Me.LeftTextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftTextBox3.Enabled = False
        Me.LeftTextBox3.Location = New System.Drawing.Point(20, 74)
        Me.LeftTextBox3.Multiline = True
        Me.LeftTextBox3.Name = "DST_OPT_0_TEXTBOX"
        Me.LeftTextBox3.ReadOnly = True
        Me.LeftTextBox3.Size = New System.Drawing.Size(179, 25)
        Me.LeftTextBox3.TabIndex = 23
        Me.LeftTextBox3.TabStop = False
        Me.LeftTextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LeftTextBox2
        '
        Me.LeftTextBox2.BackColor = System.Drawing.Color.LightGray
        Me.LeftTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftTextBox2.Enabled = False
        Me.LeftTextBox2.Location = New System.Drawing.Point(20, 50)
        Me.LeftTextBox2.Multiline = True
        Me.LeftTextBox2.Name = "CLR_TRIG_TEXTBOX"
        Me.LeftTextBox2.ReadOnly = True
        Me.LeftTextBox2.Size = New System.Drawing.Size(179, 25)
        Me.LeftTextBox2.TabIndex = 22
        Me.LeftTextBox2.TabStop = False
        Me.LeftTextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AlvaroDiDipSwitchPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueGroupBox)
        Me.Controls.Add(Me.SwitchGroupBox)
        Me.Name = "Modbus_Alvaro_DI_CONTROL"
        Me.Size = New System.Drawing.Size(480, 184)
        Me.SwitchGroupBox.ResumeLayout(False)
        Me.SwitchGroupBox.PerformLayout()
        Me.ValueGroupBox.ResumeLayout(False)
        Me.ValueGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Switch1CheckBox As CheckBox
    Friend WithEvents Switch2CheckBox As CheckBox
    Friend WithEvents Switch3CheckBox As CheckBox
    Friend WithEvents Switch4CheckBox As CheckBox
    Friend WithEvents FirstRowLabel As Label
    Friend WithEvents SecondRowLabel As Label
    Friend WithEvents ThirdRowLabel As Label
    Friend WithEvents FourthRowLabel As Label
    Friend WithEvents FifthRowLabel As Label
    Friend WithEvents SwitchGroupBox As GroupBox
    Friend WithEvents ValueLabel5 As Label
    Friend WithEvents ValueGroupBox As GroupBox
    Friend WithEvents RightTextBox4 As TextBox
    Friend WithEvents ValueLabel4 As Label
    Friend WithEvents ValueLabel3 As Label
    Friend WithEvents ValueLabel2 As Label
    Friend WithEvents ValueLabel1 As Label
    Friend WithEvents RightTextBox5 As TextBox
    Friend WithEvents RightTextBox1 As TextBox
    Friend WithEvents RightTextBox2 As TextBox
    Friend WithEvents RightTextBox3 As TextBox
    Friend WithEvents LeftTextBox4 As TextBox
    Friend WithEvents LeftTextBox3 As TextBox
    Friend WithEvents LeftTextBox2 As TextBox
    Friend WithEvents LeftTextBox5 As TextBox
    Friend WithEvents LeftTextBox1 As TextBox
End Class
