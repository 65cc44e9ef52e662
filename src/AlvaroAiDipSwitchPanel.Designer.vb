<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AlvaroAiDipSwitchPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SendTypeCheckBox = New System.Windows.Forms.CheckBox()
        Me.LampCheckBox = New System.Windows.Forms.CheckBox()
        Me.Interval1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Interval2CheckBox = New System.Windows.Forms.CheckBox()
        Me.SendTypeRowLabel = New System.Windows.Forms.Label()
        Me.LampRowLabel = New System.Windows.Forms.Label()
        Me.IntervalRowLabel = New System.Windows.Forms.Label()
        Me.SendTypeValueLabel = New System.Windows.Forms.Label()
        Me.LampValueLabel = New System.Windows.Forms.Label()
        Me.IntervalValueLabel = New System.Windows.Forms.Label()
        Me.SwitchGroupBox = New System.Windows.Forms.GroupBox()
        Me.ValueGroupBox = New System.Windows.Forms.GroupBox()
        Me.SwitchGroupBox.SuspendLayout()
        Me.ValueGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'SendTypeCheckBox
        '
        Me.SendTypeCheckBox.AutoSize = True
        Me.SendTypeCheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SendTypeCheckBox.Location = New System.Drawing.Point(27, 34)
        Me.SendTypeCheckBox.Name = "SendTypeCheckBox"
        Me.SendTypeCheckBox.Size = New System.Drawing.Size(54, 19)
        Me.SendTypeCheckBox.TabIndex = 0
        Me.SendTypeCheckBox.Text = "SW1"
        Me.SendTypeCheckBox.UseVisualStyleBackColor = True
        '
        'LampCheckBox
        '
        Me.LampCheckBox.AutoSize = True
        Me.LampCheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LampCheckBox.Location = New System.Drawing.Point(27, 62)
        Me.LampCheckBox.Name = "LampCheckBox"
        Me.LampCheckBox.Size = New System.Drawing.Size(54, 19)
        Me.LampCheckBox.TabIndex = 1
        Me.LampCheckBox.Text = "SW2"
        Me.LampCheckBox.UseVisualStyleBackColor = True
        '
        'Interval1CheckBox
        '
        Me.Interval1CheckBox.AutoSize = True
        Me.Interval1CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Interval1CheckBox.Location = New System.Drawing.Point(27, 90)
        Me.Interval1CheckBox.Name = "Interval1CheckBox"
        Me.Interval1CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Interval1CheckBox.TabIndex = 2
        Me.Interval1CheckBox.Text = "SW3"
        Me.Interval1CheckBox.UseVisualStyleBackColor = True
        '
        'Interval2CheckBox
        '
        Me.Interval2CheckBox.AutoSize = True
        Me.Interval2CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Interval2CheckBox.Location = New System.Drawing.Point(27, 118)
        Me.Interval2CheckBox.Name = "Interval2CheckBox"
        Me.Interval2CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Interval2CheckBox.TabIndex = 3
        Me.Interval2CheckBox.Text = "SW4"
        Me.Interval2CheckBox.UseVisualStyleBackColor = True
        '
        'SendTypeRowLabel
        '
        Me.SendTypeRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.SendTypeRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SendTypeRowLabel.Location = New System.Drawing.Point(15, 30)
        Me.SendTypeRowLabel.Name = "SendTypeRowLabel"
        Me.SendTypeRowLabel.Size = New System.Drawing.Size(120, 20)
        Me.SendTypeRowLabel.TabIndex = 10
        Me.SendTypeRowLabel.Text = "Send type"
        Me.SendTypeRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SendTypeValueLabel
        '
        Me.SendTypeValueLabel.BackColor = System.Drawing.Color.White
        Me.SendTypeValueLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SendTypeValueLabel.Location = New System.Drawing.Point(145, 30)
        Me.SendTypeValueLabel.Name = "SendTypeValueLabel"
        Me.SendTypeValueLabel.Size = New System.Drawing.Size(175, 20)
        Me.SendTypeValueLabel.TabIndex = 11
        Me.SendTypeValueLabel.Text = ""
        Me.SendTypeValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LampRowLabel
        '
        Me.LampRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.LampRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LampRowLabel.Location = New System.Drawing.Point(15, 58)
        Me.LampRowLabel.Name = "LampRowLabel"
        Me.LampRowLabel.Size = New System.Drawing.Size(120, 20)
        Me.LampRowLabel.TabIndex = 12
        Me.LampRowLabel.Text = "Lamp"
        Me.LampRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LampValueLabel
        '
        Me.LampValueLabel.BackColor = System.Drawing.Color.White
        Me.LampValueLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LampValueLabel.Location = New System.Drawing.Point(145, 58)
        Me.LampValueLabel.Name = "LampValueLabel"
        Me.LampValueLabel.Size = New System.Drawing.Size(175, 20)
        Me.LampValueLabel.TabIndex = 13
        Me.LampValueLabel.Text = ""
        Me.LampValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IntervalRowLabel
        '
        Me.IntervalRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.IntervalRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IntervalRowLabel.Location = New System.Drawing.Point(15, 86)
        Me.IntervalRowLabel.Name = "IntervalRowLabel"
        Me.IntervalRowLabel.Size = New System.Drawing.Size(120, 20)
        Me.IntervalRowLabel.TabIndex = 14
        Me.IntervalRowLabel.Text = "Send interval"
        Me.IntervalRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IntervalValueLabel
        '
        Me.IntervalValueLabel.BackColor = System.Drawing.Color.White
        Me.IntervalValueLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IntervalValueLabel.Location = New System.Drawing.Point(145, 86)
        Me.IntervalValueLabel.Name = "IntervalValueLabel"
        Me.IntervalValueLabel.Size = New System.Drawing.Size(175, 20)
        Me.IntervalValueLabel.TabIndex = 15
        Me.IntervalValueLabel.Text = ""
        Me.IntervalValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SwitchGroupBox
        '
        Me.SwitchGroupBox.Controls.Add(Me.SendTypeCheckBox)
        Me.SwitchGroupBox.Controls.Add(Me.LampCheckBox)
        Me.SwitchGroupBox.Controls.Add(Me.Interval1CheckBox)
        Me.SwitchGroupBox.Controls.Add(Me.Interval2CheckBox)
        Me.SwitchGroupBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SwitchGroupBox.Location = New System.Drawing.Point(11, 11)
        Me.SwitchGroupBox.Name = "SwitchGroupBox"
        Me.SwitchGroupBox.Size = New System.Drawing.Size(106, 164)
        Me.SwitchGroupBox.TabIndex = 5
        Me.SwitchGroupBox.TabStop = False
        Me.SwitchGroupBox.Text = "DIP Switch"
        '
        'ValueGroupBox
        '
        Me.ValueGroupBox.Controls.Add(Me.SendTypeRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.SendTypeValueLabel)
        Me.ValueGroupBox.Controls.Add(Me.LampRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.LampValueLabel)
        Me.ValueGroupBox.Controls.Add(Me.IntervalRowLabel)
        Me.ValueGroupBox.Controls.Add(Me.IntervalValueLabel)
        Me.ValueGroupBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueGroupBox.Location = New System.Drawing.Point(127, 11)
        Me.ValueGroupBox.Name = "ValueGroupBox"
        Me.ValueGroupBox.Size = New System.Drawing.Size(336, 164)
        Me.ValueGroupBox.TabIndex = 6
        Me.ValueGroupBox.TabStop = False
        Me.ValueGroupBox.Text = "Settings"
        '
        'AlvaroAiDipSwitchPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueGroupBox)
        Me.Controls.Add(Me.SwitchGroupBox)
        Me.Name = "AlvaroAiDipSwitchPanel"
        Me.Size = New System.Drawing.Size(480, 184)
        Me.SwitchGroupBox.ResumeLayout(False)
        Me.SwitchGroupBox.PerformLayout()
        Me.ValueGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SendTypeCheckBox As CheckBox
    Friend WithEvents LampCheckBox As CheckBox
    Friend WithEvents Interval1CheckBox As CheckBox
    Friend WithEvents Interval2CheckBox As CheckBox
    Friend WithEvents SendTypeRowLabel As Label
    Friend WithEvents LampRowLabel As Label
    Friend WithEvents IntervalRowLabel As Label
    Friend WithEvents SendTypeValueLabel As Label
    Friend WithEvents LampValueLabel As Label
    Friend WithEvents IntervalValueLabel As Label
    Friend WithEvents SwitchGroupBox As GroupBox
    Friend WithEvents ValueGroupBox As GroupBox
End Class
