<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChoiceDialog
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
        Me.CenterButton = New System.Windows.Forms.Button()
        Me.LeftButton = New System.Windows.Forms.Button()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.RightButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CenterButton
        '
        Me.CenterButton.Font = New System.Drawing.Font(StringResolver.GetString(-1407426645), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CenterButton.Location = New System.Drawing.Point(142, 107)
        Me.CenterButton.Name = StringResolver.GetString(-1407421881)
        Me.CenterButton.Size = New System.Drawing.Size(100, 42)
        Me.CenterButton.TabIndex = 2
        Me.CenterButton.Text = StringResolver.GetString(-1407421861)
        Me.CenterButton.UseVisualStyleBackColor = True
        '
        'LeftButton
        '
        Me.LeftButton.Font = New System.Drawing.Font(StringResolver.GetString(-1407426645), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LeftButton.Location = New System.Drawing.Point(33, 107)
        Me.LeftButton.Name = StringResolver.GetString(-1407422034)
        Me.LeftButton.Size = New System.Drawing.Size(100, 42)
        Me.LeftButton.TabIndex = 1
        Me.LeftButton.Text = StringResolver.GetString(-1407422047)
        Me.LeftButton.UseVisualStyleBackColor = True
        '
        'MessageLabel
        '
        Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.MessageLabel.Font = New System.Drawing.Font(StringResolver.GetString(-1407426645), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MessageLabel.Location = New System.Drawing.Point(2, 6)
        Me.MessageLabel.Name = StringResolver.GetString(-1407426713)
        Me.MessageLabel.Size = New System.Drawing.Size(380, 92)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RightButton
        '
        Me.RightButton.Font = New System.Drawing.Font(StringResolver.GetString(-1407426645), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RightButton.Location = New System.Drawing.Point(251, 107)
        Me.RightButton.Name = StringResolver.GetString(-1407426620)
        Me.RightButton.Size = New System.Drawing.Size(100, 42)
        Me.RightButton.TabIndex = 3
        Me.RightButton.Text = StringResolver.GetString(-1407426604)
        Me.RightButton.UseVisualStyleBackColor = True
        '
        'ChoiceDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 155)
        Me.Controls.Add(Me.RightButton)
        Me.Controls.Add(Me.CenterButton)
        Me.Controls.Add(Me.LeftButton)
        Me.Controls.Add(Me.MessageLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResolver.GetString(-1407422026)
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CenterButton As Button
    Friend WithEvents LeftButton As Button
    Friend WithEvents MessageLabel As Label
    Friend WithEvents RightButton As Button
End Class
