<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectionDialog
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectionDialog))
        Me.CategoryCombo = New System.Windows.Forms.ComboBox()
        Me.ItemCombo = New System.Windows.Forms.ComboBox()
        Me.PreviewButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.FourthValueBox = New System.Windows.Forms.TextBox()
        Me.ThirdValueBox = New System.Windows.Forms.TextBox()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.FourthLabel = New System.Windows.Forms.Label()
        Me.FourthInfoBox = New System.Windows.Forms.TextBox()
        Me.FirstLabel = New System.Windows.Forms.Label()
        Me.SecondLabel = New System.Windows.Forms.Label()
        Me.ThirdLabel = New System.Windows.Forms.Label()
        Me.FirstInfoBox = New System.Windows.Forms.TextBox()
        Me.ThirdInfoBox = New System.Windows.Forms.TextBox()
        Me.FirstValueBox = New System.Windows.Forms.TextBox()
        Me.SecondValueBox = New System.Windows.Forms.TextBox()
        Me.SecondInfoBox = New System.Windows.Forms.TextBox()
        Me.FifthLabel = New System.Windows.Forms.Label()
        Me.DetailBox = New System.Windows.Forms.TextBox()
        Me.ThirdDetailBox = New System.Windows.Forms.TextBox()
        Me.FourthDetailBox = New System.Windows.Forms.TextBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Enabled = False
        Me.CategoryCombo.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.CategoryCombo.FormattingEnabled = True
        Me.CategoryCombo.Location = New System.Drawing.Point(126, 14)
        Me.CategoryCombo.Name = "cmbLang"
        Me.CategoryCombo.Size = New System.Drawing.Size(390, 23)
        Me.CategoryCombo.TabIndex = 0
        '
        'ItemCombo
        '
        Me.ItemCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemCombo.Enabled = False
        Me.ItemCombo.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.ItemCombo.FormattingEnabled = True
        Me.ItemCombo.Location = New System.Drawing.Point(126, 56)
        Me.ItemCombo.Name = "cmbCom"
        Me.ItemCombo.Size = New System.Drawing.Size(390, 23)
        Me.ItemCombo.TabIndex = 1
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(122, 193)
        Me.PreviewButton.Name = "btnNext"
        Me.PreviewButton.Size = New System.Drawing.Size(480, 184)
        Me.PreviewButton.TabIndex = 4
        Me.PreviewButton.TabStop = False
        Me.PreviewButton.Text = "Button1"
        Me.PreviewButton.UseVisualStyleBackColor = True
        Me.PreviewButton.Visible = False
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelButton.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.CancelButton.Location = New System.Drawing.Point(514, 385)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.Size = New System.Drawing.Size(85, 42)
        Me.CancelButton.TabIndex = 101
        Me.CancelButton.Text = "取消"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ConfirmButton.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.ConfirmButton.Location = New System.Drawing.Point(423, 385)
        Me.ConfirmButton.Name = "btnDone"
        Me.ConfirmButton.Size = New System.Drawing.Size(85, 42)
        Me.ConfirmButton.TabIndex = 100
        Me.ConfirmButton.Text = "設定"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'FourthValueBox
        '
        Me.FourthValueBox.BackColor = System.Drawing.Color.White
        Me.FourthValueBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FourthValueBox.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.FourthValueBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.FourthValueBox.Location = New System.Drawing.Point(126, 137)
        Me.FourthValueBox.Name = "txtDeviceName"
        Me.FourthValueBox.Size = New System.Drawing.Size(270, 15)
        Me.FourthValueBox.TabIndex = 3
        '
        'ThirdValueBox
        '
        Me.ThirdValueBox.BackColor = System.Drawing.Color.White
        Me.ThirdValueBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ThirdValueBox.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.ThirdValueBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ThirdValueBox.Location = New System.Drawing.Point(126, 100)
        Me.ThirdValueBox.Name = "txtLocation"
        Me.ThirdValueBox.Size = New System.Drawing.Size(270, 15)
        Me.ThirdValueBox.TabIndex = 2
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageLabel.AutoEllipsis = True
        Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.MessageLabel.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.MessageLabel.ForeColor = System.Drawing.Color.Red
        Me.MessageLabel.Location = New System.Drawing.Point(12, 403)
        Me.MessageLabel.Name = "lblSignal"
        Me.MessageLabel.Size = New System.Drawing.Size(405, 20)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = "請設定設備之基本屬性"
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FourthLabel
        '
        Me.FourthLabel.BackColor = System.Drawing.Color.LightGray
        Me.FourthLabel.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.FourthLabel.Location = New System.Drawing.Point(19, 134)
        Me.FourthLabel.Name = "lblStandBy"
        Me.FourthLabel.Size = New System.Drawing.Size(95, 20)
        Me.FourthLabel.TabIndex = 79
        Me.FourthLabel.Text = "設備名稱:"
        Me.FourthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FourthInfoBox
        '
        Me.FourthInfoBox.BackColor = System.Drawing.Color.LightGray
        Me.FourthInfoBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FourthInfoBox.Enabled = False
        Me.FourthInfoBox.Location = New System.Drawing.Point(11, 130)
        Me.FourthInfoBox.Multiline = True
        Me.FourthInfoBox.Name = "txtHumanNumber"
        Me.FourthInfoBox.ReadOnly = True
        Me.FourthInfoBox.Size = New System.Drawing.Size(179, 30)
        Me.FourthInfoBox.TabIndex = 80
        Me.FourthInfoBox.TabStop = False
        Me.FourthInfoBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FirstLabel
        '
        Me.FirstLabel.BackColor = System.Drawing.Color.LightGray
        Me.FirstLabel.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.FirstLabel.Location = New System.Drawing.Point(19, 15)
        Me.FirstLabel.Name = "Label5"
        Me.FirstLabel.Size = New System.Drawing.Size(95, 20)
        Me.FirstLabel.TabIndex = 76
        Me.FirstLabel.Text = "語系:"
        Me.FirstLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SecondLabel
        '
        Me.SecondLabel.BackColor = System.Drawing.Color.LightGray
        Me.SecondLabel.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.SecondLabel.Location = New System.Drawing.Point(19, 57)
        Me.SecondLabel.Name = "Label6"
        Me.SecondLabel.Size = New System.Drawing.Size(95, 20)
        Me.SecondLabel.TabIndex = 77
        Me.SecondLabel.Text = "COM:"
        Me.SecondLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ThirdLabel
        '
        Me.ThirdLabel.BackColor = System.Drawing.Color.LightGray
        Me.ThirdLabel.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.ThirdLabel.Location = New System.Drawing.Point(19, 96)
        Me.ThirdLabel.Name = "Label7"
        Me.ThirdLabel.Size = New System.Drawing.Size(95, 20)
        Me.ThirdLabel.TabIndex = 78
        Me.ThirdLabel.Text = "設置地點:"
        Me.ThirdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FirstInfoBox
        '
        Me.FirstInfoBox.BackColor = System.Drawing.Color.LightGray
        Me.FirstInfoBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FirstInfoBox.Enabled = False
        Me.FirstInfoBox.Location = New System.Drawing.Point(11, 10)
        Me.FirstInfoBox.Multiline = True
        Me.FirstInfoBox.Name = "txtLevelLow"
        Me.FirstInfoBox.ReadOnly = True
        Me.FirstInfoBox.Size = New System.Drawing.Size(179, 30)
        Me.FirstInfoBox.TabIndex = 83
        Me.FirstInfoBox.TabStop = False
        Me.FirstInfoBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ThirdInfoBox
        '
        Me.ThirdInfoBox.BackColor = System.Drawing.Color.LightGray
        Me.ThirdInfoBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ThirdInfoBox.Enabled = False
        Me.ThirdInfoBox.Location = New System.Drawing.Point(11, 92)
        Me.ThirdInfoBox.Multiline = True
        Me.ThirdInfoBox.Name = "txtLevelMiddle"
        Me.ThirdInfoBox.ReadOnly = True
        Me.ThirdInfoBox.Size = New System.Drawing.Size(179, 30)
        Me.ThirdInfoBox.TabIndex = 82
        Me.ThirdInfoBox.TabStop = False
        Me.ThirdInfoBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FirstValueBox
        '
        Me.FirstValueBox.BackColor = System.Drawing.Color.White
        Me.FirstValueBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FirstValueBox.Enabled = False
        Me.FirstValueBox.Location = New System.Drawing.Point(120, 10)
        Me.FirstValueBox.Multiline = True
        Me.FirstValueBox.Name = "txtLevelHigh"
        Me.FirstValueBox.ReadOnly = True
        Me.FirstValueBox.Size = New System.Drawing.Size(404, 30)
        Me.FirstValueBox.TabIndex = 98
        Me.FirstValueBox.TabStop = False
        Me.FirstValueBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SecondValueBox
        '
        Me.SecondValueBox.BackColor = System.Drawing.Color.White
        Me.SecondValueBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SecondValueBox.Enabled = False
        Me.SecondValueBox.Location = New System.Drawing.Point(120, 52)
        Me.SecondValueBox.Multiline = True
        Me.SecondValueBox.Name = "txtLeakVoltageThreshold"
        Me.SecondValueBox.ReadOnly = True
        Me.SecondValueBox.Size = New System.Drawing.Size(404, 30)
        Me.SecondValueBox.TabIndex = 100
        Me.SecondValueBox.TabStop = False
        Me.SecondValueBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SecondInfoBox
        '
        Me.SecondInfoBox.BackColor = System.Drawing.Color.LightGray
        Me.SecondInfoBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SecondInfoBox.Enabled = False
        Me.SecondInfoBox.Location = New System.Drawing.Point(11, 52)
        Me.SecondInfoBox.Multiline = True
        Me.SecondInfoBox.Name = "txtLeakVoltage"
        Me.SecondInfoBox.ReadOnly = True
        Me.SecondInfoBox.Size = New System.Drawing.Size(179, 30)
        Me.SecondInfoBox.TabIndex = 99
        Me.SecondInfoBox.TabStop = False
        Me.SecondInfoBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FifthLabel
        '
        Me.FifthLabel.BackColor = System.Drawing.Color.LightGray
        Me.FifthLabel.Font = New System.Drawing.Font("微軟正黑體", 11.25!)
        Me.FifthLabel.Location = New System.Drawing.Point(19, 268)
        Me.FifthLabel.Name = "Label8"
        Me.FifthLabel.Size = New System.Drawing.Size(95, 20)
        Me.FifthLabel.TabIndex = 1
        Me.FifthLabel.Text = "感測器設定:"
        Me.FifthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DetailBox
        '
        Me.DetailBox.BackColor = System.Drawing.Color.LightGray
        Me.DetailBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailBox.Enabled = False
        Me.DetailBox.Location = New System.Drawing.Point(11, 193)
        Me.DetailBox.Multiline = True
        Me.DetailBox.Name = "txtWarningHumanCount"
        Me.DetailBox.ReadOnly = True
        Me.DetailBox.Size = New System.Drawing.Size(111, 183)
        Me.DetailBox.TabIndex = 102
        Me.DetailBox.TabStop = False
        Me.DetailBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ThirdDetailBox
        '
        Me.ThirdDetailBox.BackColor = System.Drawing.Color.White
        Me.ThirdDetailBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ThirdDetailBox.Enabled = False
        Me.ThirdDetailBox.Location = New System.Drawing.Point(120, 92)
        Me.ThirdDetailBox.Multiline = True
        Me.ThirdDetailBox.Name = "txtWarningLoad"
        Me.ThirdDetailBox.ReadOnly = True
        Me.ThirdDetailBox.Size = New System.Drawing.Size(285, 30)
        Me.ThirdDetailBox.TabIndex = 103
        Me.ThirdDetailBox.TabStop = False
        Me.ThirdDetailBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FourthDetailBox
        '
        Me.FourthDetailBox.BackColor = System.Drawing.Color.White
        Me.FourthDetailBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FourthDetailBox.Enabled = False
        Me.FourthDetailBox.Location = New System.Drawing.Point(120, 130)
        Me.FourthDetailBox.Multiline = True
        Me.FourthDetailBox.Name = "txtStoreInterval"
        Me.FourthDetailBox.ReadOnly = True
        Me.FourthDetailBox.Size = New System.Drawing.Size(285, 30)
        Me.FourthDetailBox.TabIndex = 104
        Me.FourthDetailBox.TabStop = False
        Me.FourthDetailBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusLabel.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.StatusLabel.Location = New System.Drawing.Point(123, 160)
        Me.StatusLabel.Name = "Label12"
        Me.StatusLabel.Size = New System.Drawing.Size(220, 20)
        Me.StatusLabel.TabIndex = 105
        Me.StatusLabel.Text = "Total Length : 30 Bytes."
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SelectionDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 434)
        Me.Controls.Add(Me.ThirdValueBox)
        Me.Controls.Add(Me.FourthValueBox)
        Me.Controls.Add(Me.FourthDetailBox)
        Me.Controls.Add(Me.ThirdDetailBox)
        Me.Controls.Add(Me.PreviewButton)
        Me.Controls.Add(Me.ItemCombo)
        Me.Controls.Add(Me.SecondLabel)
        Me.Controls.Add(Me.SecondValueBox)
        Me.Controls.Add(Me.SecondInfoBox)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.FirstValueBox)
        Me.Controls.Add(Me.FourthLabel)
        Me.Controls.Add(Me.FourthInfoBox)
        Me.Controls.Add(Me.FirstLabel)
        Me.Controls.Add(Me.ThirdLabel)
        Me.Controls.Add(Me.FirstInfoBox)
        Me.Controls.Add(Me.ThirdInfoBox)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.FifthLabel)
        Me.Controls.Add(Me.DetailBox)
        Me.Controls.Add(Me.StatusLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectionDialog"
        Me.Text = "設定專用表單"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CategoryCombo As ComboBox
    Friend WithEvents ItemCombo As ComboBox
    Friend WithEvents PreviewButton As Button
    Friend Shadows WithEvents CancelButton As Button
    Friend WithEvents ConfirmButton As Button
    Friend WithEvents FourthValueBox As TextBox
    Friend WithEvents ThirdValueBox As TextBox
    Friend WithEvents MessageLabel As Label
    Friend WithEvents FourthLabel As Label
    Friend WithEvents FourthInfoBox As TextBox
    Friend WithEvents FirstLabel As Label
    Friend WithEvents SecondLabel As Label
    Friend WithEvents ThirdLabel As Label
    Friend WithEvents FirstInfoBox As TextBox
    Friend WithEvents ThirdInfoBox As TextBox
    Friend WithEvents FirstValueBox As TextBox
    Friend WithEvents SecondValueBox As TextBox
    Friend WithEvents SecondInfoBox As TextBox
    Friend WithEvents FifthLabel As Label
    Friend WithEvents DetailBox As TextBox
    Friend WithEvents ThirdDetailBox As TextBox
    Friend WithEvents FourthDetailBox As TextBox
    Friend WithEvents StatusLabel As Label
End Class
