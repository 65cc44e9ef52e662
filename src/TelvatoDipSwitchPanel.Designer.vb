<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TelvatoDipSwitchPanel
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
        Me.Switch1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Switch2CheckBox = New System.Windows.Forms.CheckBox()
        Me.IntervalRowLabel = New System.Windows.Forms.Label()
        Me.IntervalValueLabel = New System.Windows.Forms.Label()
        Me.SwitchGroupBox = New System.Windows.Forms.GroupBox()
        Me.ValueGroupBox = New System.Windows.Forms.GroupBox()
        Me.SwitchGroupBox.SuspendLayout()
        Me.ValueGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Switch1CheckBox
        '
        Me.Switch1CheckBox.AutoSize = True
        Me.Switch1CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Switch1CheckBox.Location = New System.Drawing.Point(27, 34)
        Me.Switch1CheckBox.Name = "Switch1CheckBox"
        Me.Switch1CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Switch1CheckBox.TabIndex = 0
        Me.Switch1CheckBox.Text = "SW1"
        Me.Switch1CheckBox.UseVisualStyleBackColor = True
        '
        'Switch2CheckBox
        '
        Me.Switch2CheckBox.AutoSize = True
        Me.Switch2CheckBox.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Switch2CheckBox.Location = New System.Drawing.Point(27, 62)
        Me.Switch2CheckBox.Name = "Switch2CheckBox"
        Me.Switch2CheckBox.Size = New System.Drawing.Size(54, 19)
        Me.Switch2CheckBox.TabIndex = 1
        Me.Switch2CheckBox.Text = "SW2"
        Me.Switch2CheckBox.UseVisualStyleBackColor = True
        '
        'IntervalRowLabel
        '
        Me.IntervalRowLabel.BackColor = System.Drawing.Color.LightGray
        Me.IntervalRowLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IntervalRowLabel.Location = New System.Drawing.Point(15, 30)
        Me.IntervalRowLabel.Name = "IntervalRowLabel"
        Me.IntervalRowLabel.Size = New System.Drawing.Size(120, 20)
        Me.IntervalRowLabel.TabIndex = 10
        Me.IntervalRowLabel.Text = "Send interval"
        Me.IntervalRowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IntervalValueLabel
        '
        Me.IntervalValueLabel.BackColor = System.Drawing.Color.White
        Me.IntervalValueLabel.Font = New System.Drawing.Font("Yu Gothic UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IntervalValueLabel.Location = New System.Drawing.Point(145, 30)
        Me.IntervalValueLabel.Name = "IntervalValueLabel"
        Me.IntervalValueLabel.Size = New System.Drawing.Size(175, 20)
        Me.IntervalValueLabel.TabIndex = 11
        Me.IntervalValueLabel.Text = ""
        Me.IntervalValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SwitchGroupBox
        '
        Me.SwitchGroupBox.Controls.Add(Me.Switch1CheckBox)
        Me.SwitchGroupBox.Controls.Add(Me.Switch2CheckBox)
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
        'TelvatoDipSwitchPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueGroupBox)
        Me.Controls.Add(Me.SwitchGroupBox)
        Me.Name = "TelvatoDipSwitchPanel"
        Me.Size = New System.Drawing.Size(480, 184)
        Me.SwitchGroupBox.ResumeLayout(False)
        Me.SwitchGroupBox.PerformLayout()
        Me.ValueGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Switch1CheckBox As CheckBox
    Friend WithEvents Switch2CheckBox As CheckBox
    Friend WithEvents IntervalRowLabel As Label
    Friend WithEvents IntervalValueLabel As Label
    Friend WithEvents SwitchGroupBox As GroupBox
    Friend WithEvents ValueGroupBox As GroupBox
End Class
