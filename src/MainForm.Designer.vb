<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.Container

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GatewayMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenLogFolderMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StateLabel = New System.Windows.Forms.Label()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.ClockTextLabel = New System.Windows.Forms.Label()
        Me.LicenseLabel = New System.Windows.Forms.Label()
        Me.LogGridView = New System.Windows.Forms.DataGridView()
        Me.MainMenu.SuspendLayout()
        CType(Me.LogGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.SettingsMenuItem, Me.LogMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(784, 24)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewMenuItem, Me.OpenMenuItem, Me.SaveMenuItem, Me.SaveAsMenuItem})
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Text = "&File"
        Me.NewMenuItem.Name = "NewMenuItem"
        Me.NewMenuItem.Text = "&New"
        Me.OpenMenuItem.Name = "OpenMenuItem"
        Me.OpenMenuItem.Text = "&Open..."
        Me.SaveMenuItem.Name = "SaveMenuItem"
        Me.SaveMenuItem.Text = "&Save"
        Me.SaveAsMenuItem.Name = "SaveAsMenuItem"
        Me.SaveAsMenuItem.Text = "Save &As..."
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GatewayMenuItem})
        Me.SettingsMenuItem.Name = "SettingsMenuItem"
        Me.SettingsMenuItem.Text = "Se&ttings"
        Me.GatewayMenuItem.Name = "GatewayMenuItem"
        Me.GatewayMenuItem.Text = "&Gateway..."
        '
        'LogMenuItem
        '
        Me.LogMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenLogFolderMenuItem})
        Me.LogMenuItem.Name = "LogMenuItem"
        Me.LogMenuItem.Text = "&Log"
        Me.OpenLogFolderMenuItem.Name = "OpenLogFolderMenuItem"
        Me.OpenLogFolderMenuItem.Text = "Open log &folder"
        '
        'StateLabel
        '
        Me.StateLabel.Location = New System.Drawing.Point(12, 34)
        Me.StateLabel.Name = "StateLabel"
        Me.StateLabel.Size = New System.Drawing.Size(200, 40)
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(228, 34)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(90, 40)
        Me.StartButton.Text = "Start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(324, 34)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(90, 40)
        Me.StopButton.Text = "Stop"
        Me.StopButton.UseVisualStyleBackColor = True
        '
        'ClockTextLabel
        '
        Me.ClockTextLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClockTextLabel.Location = New System.Drawing.Point(572, 34)
        Me.ClockTextLabel.Name = "ClockTextLabel"
        Me.ClockTextLabel.Size = New System.Drawing.Size(200, 20)
        Me.ClockTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LicenseLabel
        '
        Me.LicenseLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LicenseLabel.Location = New System.Drawing.Point(422, 56)
        Me.LicenseLabel.Name = "LicenseLabel"
        Me.LicenseLabel.Size = New System.Drawing.Size(350, 20)
        Me.LicenseLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LogGridView
        '
        Me.LogGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LogGridView.Location = New System.Drawing.Point(12, 84)
        Me.LogGridView.Name = "LogGridView"
        Me.LogGridView.Size = New System.Drawing.Size(760, 366)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 462)
        Me.Controls.Add(Me.LogGridView)
        Me.Controls.Add(Me.LicenseLabel)
        Me.Controls.Add(Me.ClockTextLabel)
        Me.Controls.Add(Me.StopButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.StateLabel)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "MainForm"
        Me.Text = "SigfoxModbusGW"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.LogGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GatewayMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLogFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents ClockTextLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseLabel As System.Windows.Forms.Label
    Friend WithEvents LogGridView As System.Windows.Forms.DataGridView
End Class
