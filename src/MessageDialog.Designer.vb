<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class MessageDialog
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.MessageLabel.Font = New System.Drawing.Font(StringResolver.GetString(-1407426645), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MessageLabel.Location = New System.Drawing.Point(2, 2)
        Me.MessageLabel.Name = StringResolver.GetString(-1407426713)
        Me.MessageLabel.Size = New System.Drawing.Size(380, 92)
        Me.MessageLabel.TabIndex = 195
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OkButton.Font = New System.Drawing.Font(StringResolver.GetString(-1407426645), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OkButton.Location = New System.Drawing.Point(220, 103)
        Me.OkButton.Name = StringResolver.GetString(-1407421881)
        Me.OkButton.Size = New System.Drawing.Size(100, 42)
        Me.OkButton.TabIndex = 199
        Me.OkButton.Text = StringResolver.GetString(-1407421861)
        Me.OkButton.UseVisualStyleBackColor = True
        Me.CancelButton.Font = New System.Drawing.Font(StringResolver.GetString(-1407426645), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelButton.Location = New System.Drawing.Point(64, 103)
        Me.CancelButton.Name = StringResolver.GetString(-1407422034)
        Me.CancelButton.Size = New System.Drawing.Size(100, 42)
        Me.CancelButton.TabIndex = 198
        Me.CancelButton.Text = StringResolver.GetString(-1407422047)
        Me.CancelButton.UseVisualStyleBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(384, 155)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.MessageLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResolver.GetString(-1407422079)
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
End Class
