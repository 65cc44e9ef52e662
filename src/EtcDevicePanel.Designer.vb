<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EtcDevicePanel
    Inherits System.Windows.Forms.UserControl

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

    ''' <summary>
    ''' Windows Form Designer generated code
    ''' </summary>
    ''' <remarks>
    ''' Do not modify the contents of this method with the code editor.
    ''' </remarks>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel.Font = New System.Drawing.Font("MS Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(11, 82)
        Me.StatusLabel.Name = "Label0"
        Me.StatusLabel.Size = New System.Drawing.Size(457, 20)
        Me.StatusLabel.TabIndex = 6
        Me.StatusLabel.Text = "No special information about this device."
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EtcDevicePanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusLabel)
        Me.Name = "EtcDevice"
        Me.Size = New System.Drawing.Size(480, 184)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
End Class
