<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModbusGroupsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModbusGroupsForm))
        Me.EditButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.MoveDownButton = New System.Windows.Forms.Button()
        Me.MoveUpButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.GroupsGrid = New System.Windows.Forms.DataGridView()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.PortTextBox = New System.Windows.Forms.TextBox()
        Me.IpTextBox = New System.Windows.Forms.TextBox()
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.IpLabel = New System.Windows.Forms.Label()
        Me.ModbusGroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupsGroupBox = New System.Windows.Forms.GroupBox()
        CType(Me.GroupsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ModbusGroupBox.SuspendLayout()
        Me.GroupsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditButton
        '
        Me.EditButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditButton.Enabled = False
        Me.EditButton.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EditButton.Location = New System.Drawing.Point(345, 15)
        Me.EditButton.Name = "OK_Button"
        Me.EditButton.Size = New System.Drawing.Size(65, 31)
        Me.EditButton.TabIndex = 1
        Me.EditButton.Text = "・・"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.Enabled = False
        Me.DeleteButton.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeleteButton.Location = New System.Drawing.Point(411, 15)
        Me.DeleteButton.Name = "btn_add_modbus"
        Me.DeleteButton.Size = New System.Drawing.Size(65, 31)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.Text = "削除"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddButton.Enabled = False
        Me.AddButton.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddButton.Location = New System.Drawing.Point(279, 15)
        Me.AddButton.Name = "btn_remove_modbus"
        Me.AddButton.Size = New System.Drawing.Size(65, 31)
        Me.AddButton.TabIndex = 0
        Me.AddButton.Text = "追加"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'MoveDownButton
        '
        Me.MoveDownButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MoveDownButton.Enabled = False
        Me.MoveDownButton.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MoveDownButton.Location = New System.Drawing.Point(543, 15)
        Me.MoveDownButton.Name = "btn_modbus_down"
        Me.MoveDownButton.Size = New System.Drawing.Size(65, 31)
        Me.MoveDownButton.TabIndex = 4
        Me.MoveDownButton.Text = "▼"
        Me.MoveDownButton.UseVisualStyleBackColor = True
        '
        'MoveUpButton
        '
        Me.MoveUpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MoveUpButton.Enabled = False
        Me.MoveUpButton.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MoveUpButton.Location = New System.Drawing.Point(477, 15)
        Me.MoveUpButton.Name = "btn_modbus_up"
        Me.MoveUpButton.Size = New System.Drawing.Size(65, 31)
        Me.MoveUpButton.TabIndex = 3
        Me.MoveUpButton.Text = "▲"
        Me.MoveUpButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.Location = New System.Drawing.Point(535, 391)
        Me.CloseButton.Name = "btn_add_group"
        Me.CloseButton.Size = New System.Drawing.Size(85, 42)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "閉じる"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Enabled = False
        Me.SaveButton.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SaveButton.Location = New System.Drawing.Point(444, 391)
        Me.SaveButton.Name = "btn_remove_group"
        Me.SaveButton.Size = New System.Drawing.Size(85, 42)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "保存"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'GroupsGrid
        '
        Me.GroupsGrid.AllowUserToResizeColumns = False
        Me.GroupsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GroupsGrid.Location = New System.Drawing.Point(13, 52)
        Me.GroupsGrid.Name = "DataGridView1"
        Me.GroupsGrid.RowTemplate.Height = 21
        Me.GroupsGrid.Size = New System.Drawing.Size(594, 196)
        Me.GroupsGrid.TabIndex = 1
        Me.GroupsGrid.TabStop = False
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.AutoEllipsis = True
        Me.StatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Red
        Me.StatusLabel.Location = New System.Drawing.Point(14, 409)
        Me.StatusLabel.Name = "loglabel"
        Me.StatusLabel.Size = New System.Drawing.Size(422, 20)
        Me.StatusLabel.TabIndex = 15
        Me.StatusLabel.Text = "ログ"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PortTextBox
        '
        Me.PortTextBox.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PortTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.PortTextBox.Location = New System.Drawing.Point(111, 52)
        Me.PortTextBox.Name = "TextBox_ipaddress"
        Me.PortTextBox.Size = New System.Drawing.Size(166, 20)
        Me.PortTextBox.TabIndex = 1
        '
        'IpTextBox
        '
        Me.IpTextBox.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IpTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.IpTextBox.Location = New System.Drawing.Point(111, 25)
        Me.IpTextBox.Name = "TextBox_port_no"
        Me.IpTextBox.Size = New System.Drawing.Size(166, 20)
        Me.IpTextBox.TabIndex = 0
        '
        'PortLabel
        '
        Me.PortLabel.BackColor = System.Drawing.Color.Transparent
        Me.PortLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PortLabel.Location = New System.Drawing.Point(19, 51)
        Me.PortLabel.Name = "Label_port_no"
        Me.PortLabel.Size = New System.Drawing.Size(91, 20)
        Me.PortLabel.TabIndex = 6
        Me.PortLabel.Text = "PortNo:"
        Me.PortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IpLabel
        '
        Me.IpLabel.BackColor = System.Drawing.Color.Transparent
        Me.IpLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IpLabel.Location = New System.Drawing.Point(19, 24)
        Me.IpLabel.Name = "Label_ip_address"
        Me.IpLabel.Size = New System.Drawing.Size(91, 20)
        Me.IpLabel.TabIndex = 3
        Me.IpLabel.Text = "IPアドレス"
        Me.IpLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ModbusGroupBox
        '
        Me.ModbusGroupBox.Controls.Add(Me.PortTextBox)
        Me.ModbusGroupBox.Controls.Add(Me.IpLabel)
        Me.ModbusGroupBox.Controls.Add(Me.IpTextBox)
        Me.ModbusGroupBox.Controls.Add(Me.PortLabel)
        Me.ModbusGroupBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ModbusGroupBox.Location = New System.Drawing.Point(10, 12)
        Me.ModbusGroupBox.Name = "GroupBox1"
        Me.ModbusGroupBox.Size = New System.Drawing.Size(300, 86)
        Me.ModbusGroupBox.TabIndex = 1
        Me.ModbusGroupBox.TabStop = False
        Me.ModbusGroupBox.Text = "Modbus設定"
        '
        'GroupsGroupBox
        '
        Me.GroupsGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupsGroupBox.Controls.Add(Me.GroupsGrid)
        Me.GroupsGroupBox.Controls.Add(Me.MoveDownButton)
        Me.GroupsGroupBox.Controls.Add(Me.EditButton)
        Me.GroupsGroupBox.Controls.Add(Me.MoveUpButton)
        Me.GroupsGroupBox.Controls.Add(Me.DeleteButton)
        Me.GroupsGroupBox.Controls.Add(Me.AddButton)
        Me.GroupsGroupBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupsGroupBox.Location = New System.Drawing.Point(10, 123)
        Me.GroupsGroupBox.Name = "GroupBox2"
        Me.GroupsGroupBox.Size = New System.Drawing.Size(619, 262)
        Me.GroupsGroupBox.TabIndex = 2
        Me.GroupsGroupBox.TabStop = False
        Me.GroupsGroupBox.Text = "SigfoxIoTクラウドへの接続設定"
        '
        'ModbusGroupsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 441)
        Me.Controls.Add(Me.GroupsGroupBox)
        Me.Controls.Add(Me.ModbusGroupBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(655, 480)
        Me.Name = "ModbusGroupsForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "形定設定画面"
        CType(Me.GroupsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ModbusGroupBox.ResumeLayout(False)
        Me.ModbusGroupBox.PerformLayout()
        Me.GroupsGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents EditButton As Button
    Friend WithEvents DeleteButton As Button
    Friend WithEvents AddButton As Button
    Friend WithEvents MoveDownButton As Button
    Friend WithEvents MoveUpButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents GroupsGrid As DataGridView
    Friend WithEvents StatusLabel As Label
    Friend WithEvents PortTextBox As TextBox
    Friend WithEvents IpTextBox As TextBox
    Friend WithEvents PortLabel As Label
    Friend WithEvents IpLabel As Label
    Friend WithEvents ModbusGroupBox As GroupBox
    Friend WithEvents GroupsGroupBox As GroupBox
End Class
