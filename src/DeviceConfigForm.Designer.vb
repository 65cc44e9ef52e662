<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DeviceConfigForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (Not components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceConfigForm))
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.LoginTextBox = New System.Windows.Forms.TextBox()
        Me.UpdateIntervalComboBox = New System.Windows.Forms.ComboBox()
        Me.DeviceGrid = New System.Windows.Forms.DataGridView()
        Me.DetailsGroupBox = New System.Windows.Forms.GroupBox()
        Me.ValueValidComboBox = New System.Windows.Forms.ComboBox()
        Me.InfoTextBox46 = New System.Windows.Forms.TextBox()
        Me.InfoLabel47 = New System.Windows.Forms.Label()
        Me.InfoTextBox48 = New System.Windows.Forms.TextBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.InfoTextBox45 = New System.Windows.Forms.TextBox()
        Me.InfoLabel43 = New System.Windows.Forms.Label()
        Me.InfoTextBox44 = New System.Windows.Forms.TextBox()
        Me.InfoLabel39 = New System.Windows.Forms.Label()
        Me.InfoLabel40 = New System.Windows.Forms.Label()
        Me.InfoTextBox41 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox42 = New System.Windows.Forms.TextBox()
        Me.MessageValueGrid = New System.Windows.Forms.DataGridView()
        Me.InfoLabel35 = New System.Windows.Forms.Label()
        Me.InfoTextBox36 = New System.Windows.Forms.TextBox()
        Me.BasicInfoGrid = New System.Windows.Forms.DataGridView()
        Me.InfoLabel37 = New System.Windows.Forms.Label()
        Me.InfoTextBox38 = New System.Windows.Forms.TextBox()
        Me.SummaryLabel2 = New System.Windows.Forms.Label()
        Me.SummaryLabel3 = New System.Windows.Forms.Label()
        Me.SummaryLabel4 = New System.Windows.Forms.Label()
        Me.SummaryLabel1 = New System.Windows.Forms.Label()
        Me.InfoTextBox23 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox24 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox25 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox26 = New System.Windows.Forms.TextBox()
        Me.InfoLabel27 = New System.Windows.Forms.Label()
        Me.InfoTextBox28 = New System.Windows.Forms.TextBox()
        Me.InfoLabel29 = New System.Windows.Forms.Label()
        Me.InfoLabel30 = New System.Windows.Forms.Label()
        Me.InfoLabel31 = New System.Windows.Forms.Label()
        Me.InfoTextBox32 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox33 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox34 = New System.Windows.Forms.TextBox()
        Me.EditDeviceButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.RemoveDeviceButton = New System.Windows.Forms.Button()
        Me.AddDeviceButton = New System.Windows.Forms.Button()
        Me.MoveDownButton = New System.Windows.Forms.Button()
        Me.MoveUpButton = New System.Windows.Forms.Button()
        Me.InfoLabel49 = New System.Windows.Forms.Label()
        Me.InfoTextBox50 = New System.Windows.Forms.TextBox()
        Me.InfoLabel51 = New System.Windows.Forms.Label()
        Me.InfoTextBox52 = New System.Windows.Forms.TextBox()
        Me.InfoLabel53 = New System.Windows.Forms.Label()
        Me.InfoTextBox54 = New System.Windows.Forms.TextBox()
        Me.InfoLabel55 = New System.Windows.Forms.Label()
        Me.InfoTextBox56 = New System.Windows.Forms.TextBox()
        Me.InfoLabel57 = New System.Windows.Forms.Label()
        Me.InfoTextBox58 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox59 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox60 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox61 = New System.Windows.Forms.TextBox()
        Me.InfoTextBox62 = New System.Windows.Forms.TextBox()
        Me.InfoButton63 = New System.Windows.Forms.Button()
        Me.InfoButton64 = New System.Windows.Forms.Button()
        Me.InfoButton65 = New System.Windows.Forms.Button()
        Me.InfoButton66 = New System.Windows.Forms.Button()
        Me.InfoButton67 = New System.Windows.Forms.Button()
        CType(Me.DeviceGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsGroupBox.SuspendLayout()
        CType(Me.MessageValueGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BasicInfoGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NameTextBox
        '
        Me.NameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NameTextBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameTextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.NameTextBox.Location = New System.Drawing.Point(131, 21)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(262, 15)
        Me.NameTextBox.TabIndex = 0
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PasswordTextBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.PasswordTextBox.Location = New System.Drawing.Point(131, 81)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.Size = New System.Drawing.Size(262, 15)
        Me.PasswordTextBox.TabIndex = 2
        '
        'LoginTextBox
        '
        Me.LoginTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LoginTextBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LoginTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.LoginTextBox.Location = New System.Drawing.Point(131, 57)
        Me.LoginTextBox.Name = "LoginTextBox"
        Me.LoginTextBox.Size = New System.Drawing.Size(262, 15)
        Me.LoginTextBox.TabIndex = 1
        '
        'UpdateIntervalComboBox
        '
        Me.UpdateIntervalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UpdateIntervalComboBox.Enabled = False
        Me.UpdateIntervalComboBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpdateIntervalComboBox.FormattingEnabled = True
        Me.UpdateIntervalComboBox.Location = New System.Drawing.Point(129, 115)
        Me.UpdateIntervalComboBox.Name = "UpdateIntervalComboBox"
        Me.UpdateIntervalComboBox.Size = New System.Drawing.Size(122, 24)
        Me.UpdateIntervalComboBox.TabIndex = 3
        '
        'DeviceGrid
        '
        Me.DeviceGrid.AllowUserToResizeColumns = False
        Me.DeviceGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DeviceGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DeviceGrid.Location = New System.Drawing.Point(125, 150)
        Me.DeviceGrid.Name = "DeviceGrid"
        Me.DeviceGrid.RowTemplate.Height = 21
        Me.DeviceGrid.Size = New System.Drawing.Size(280, 372)
        Me.DeviceGrid.TabIndex = 4
        '
        'DetailsGroupBox
        '
        Me.DetailsGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailsGroupBox.Controls.Add(Me.ValueValidComboBox)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox46)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel47)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox48)
        Me.DetailsGroupBox.Controls.Add(Me.DescriptionTextBox)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox45)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel43)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox44)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel39)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel40)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox41)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox42)
        Me.DetailsGroupBox.Controls.Add(Me.MessageValueGrid)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel35)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox36)
        Me.DetailsGroupBox.Controls.Add(Me.BasicInfoGrid)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel37)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox38)
        Me.DetailsGroupBox.Controls.Add(Me.SummaryLabel2)
        Me.DetailsGroupBox.Controls.Add(Me.SummaryLabel3)
        Me.DetailsGroupBox.Controls.Add(Me.SummaryLabel4)
        Me.DetailsGroupBox.Controls.Add(Me.SummaryLabel1)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox23)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox24)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox25)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox26)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel27)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox28)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel29)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel30)
        Me.DetailsGroupBox.Controls.Add(Me.InfoLabel31)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox32)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox33)
        Me.DetailsGroupBox.Controls.Add(Me.InfoTextBox34)
        Me.DetailsGroupBox.Controls.Add(Me.EditDeviceButton)
        Me.DetailsGroupBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DetailsGroupBox.Location = New System.Drawing.Point(424, 143)
        Me.DetailsGroupBox.Name = "DetailsGroupBox"
        Me.DetailsGroupBox.Size = New System.Drawing.Size(545, 597)
        Me.DetailsGroupBox.TabIndex = 10
        Me.DetailsGroupBox.TabStop = False
        Me.DetailsGroupBox.Text = "センサ"
        '
        'ValueValidComboBox
        '
        Me.ValueValidComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ValueValidComboBox.Enabled = False
        Me.ValueValidComboBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ValueValidComboBox.FormattingEnabled = True
        Me.ValueValidComboBox.Location = New System.Drawing.Point(136, 197)
        Me.ValueValidComboBox.Name = "ValueValidComboBox"
        Me.ValueValidComboBox.Size = New System.Drawing.Size(229, 24)
        Me.ValueValidComboBox.TabIndex = 2
        '
        'InfoTextBox46
        '
        Me.InfoTextBox46.BackColor = System.Drawing.Color.White
        Me.InfoTextBox46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox46.Enabled = False
        Me.InfoTextBox46.Location = New System.Drawing.Point(131, 193)
        Me.InfoTextBox46.Multiline = True
        Me.InfoTextBox46.Name = "InfoTextBox46"
        Me.InfoTextBox46.ReadOnly = True
        Me.InfoTextBox46.Size = New System.Drawing.Size(246, 32)
        Me.InfoTextBox46.TabIndex = 90
        Me.InfoTextBox46.TabStop = False
        Me.InfoTextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel47
        '
        Me.InfoLabel47.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel47.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel47.Location = New System.Drawing.Point(27, 198)
        Me.InfoLabel47.Name = "InfoLabel47"
        Me.InfoLabel47.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel47.TabIndex = 88
        Me.InfoLabel47.Text = "状態"
        Me.InfoLabel47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox48
        '
        Me.InfoTextBox48.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox48.Enabled = False
        Me.InfoTextBox48.Location = New System.Drawing.Point(19, 193)
        Me.InfoTextBox48.Multiline = True
        Me.InfoTextBox48.Name = "InfoTextBox48"
        Me.InfoTextBox48.ReadOnly = True
        Me.InfoTextBox48.Size = New System.Drawing.Size(179, 32)
        Me.InfoTextBox48.TabIndex = 89
        Me.InfoTextBox48.TabStop = False
        Me.InfoTextBox48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DescriptionTextBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DescriptionTextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.DescriptionTextBox.Location = New System.Drawing.Point(137, 169)
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(382, 15)
        Me.DescriptionTextBox.TabIndex = 1
        '
        'InfoTextBox45
        '
        Me.InfoTextBox45.BackColor = System.Drawing.Color.White
        Me.InfoTextBox45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox45.Enabled = False
        Me.InfoTextBox45.Location = New System.Drawing.Point(131, 164)
        Me.InfoTextBox45.Multiline = True
        Me.InfoTextBox45.Name = "InfoTextBox45"
        Me.InfoTextBox45.ReadOnly = True
        Me.InfoTextBox45.Size = New System.Drawing.Size(399, 25)
        Me.InfoTextBox45.TabIndex = 87
        Me.InfoTextBox45.TabStop = False
        Me.InfoTextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel43
        '
        Me.InfoLabel43.BackColor = System.Drawing.Color.White
        Me.InfoLabel43.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel43.Location = New System.Drawing.Point(137, 27)
        Me.InfoLabel43.Name = "InfoLabel43"
        Me.InfoLabel43.Size = New System.Drawing.Size(165, 20)
        Me.InfoLabel43.TabIndex = 84
        Me.InfoLabel43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InfoTextBox44
        '
        Me.InfoTextBox44.BackColor = System.Drawing.Color.White
        Me.InfoTextBox44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox44.Enabled = False
        Me.InfoTextBox44.Location = New System.Drawing.Point(131, 25)
        Me.InfoTextBox44.Multiline = True
        Me.InfoTextBox44.Name = "InfoTextBox44"
        Me.InfoTextBox44.ReadOnly = True
        Me.InfoTextBox44.Size = New System.Drawing.Size(246, 25)
        Me.InfoTextBox44.TabIndex = 85
        Me.InfoTextBox44.TabStop = False
        Me.InfoTextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel39
        '
        Me.InfoLabel39.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel39.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel39.Location = New System.Drawing.Point(27, 27)
        Me.InfoLabel39.Name = "InfoLabel39"
        Me.InfoLabel39.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel39.TabIndex = 80
        Me.InfoLabel39.Text = "状態W保持"
        Me.InfoLabel39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoLabel40
        '
        Me.InfoLabel40.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel40.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel40.Location = New System.Drawing.Point(27, 166)
        Me.InfoLabel40.Name = "InfoLabel40"
        Me.InfoLabel40.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel40.TabIndex = 81
        Me.InfoLabel40.Text = "状態W"
        Me.InfoLabel40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox41
        '
        Me.InfoTextBox41.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox41.Enabled = False
        Me.InfoTextBox41.Location = New System.Drawing.Point(19, 25)
        Me.InfoTextBox41.Multiline = True
        Me.InfoTextBox41.Name = "InfoTextBox41"
        Me.InfoTextBox41.ReadOnly = True
        Me.InfoTextBox41.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox41.TabIndex = 83
        Me.InfoTextBox41.TabStop = False
        Me.InfoTextBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox42
        '
        Me.InfoTextBox42.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox42.Enabled = False
        Me.InfoTextBox42.Location = New System.Drawing.Point(19, 164)
        Me.InfoTextBox42.Multiline = True
        Me.InfoTextBox42.Name = "InfoTextBox42"
        Me.InfoTextBox42.ReadOnly = True
        Me.InfoTextBox42.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox42.TabIndex = 82
        Me.InfoTextBox42.TabStop = False
        Me.InfoTextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MessageValueGrid
        '
        Me.MessageValueGrid.AllowUserToResizeColumns = False
        Me.MessageValueGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageValueGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MessageValueGrid.Location = New System.Drawing.Point(131, 426)
        Me.MessageValueGrid.Name = "MessageValueGrid"
        Me.MessageValueGrid.RowTemplate.Height = 21
        Me.MessageValueGrid.Size = New System.Drawing.Size(399, 160)
        Me.MessageValueGrid.TabIndex = 4
        '
        'InfoLabel35
        '
        Me.InfoLabel35.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel35.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel35.Location = New System.Drawing.Point(27, 491)
        Me.InfoLabel35.Name = "InfoLabel35"
        Me.InfoLabel35.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel35.TabIndex = 78
        Me.InfoLabel35.Text = "可変→固定"
        Me.InfoLabel35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox36
        '
        Me.InfoTextBox36.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoTextBox36.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox36.Enabled = False
        Me.InfoTextBox36.Location = New System.Drawing.Point(19, 426)
        Me.InfoTextBox36.Multiline = True
        Me.InfoTextBox36.Name = "InfoTextBox36"
        Me.InfoTextBox36.ReadOnly = True
        Me.InfoTextBox36.Size = New System.Drawing.Size(179, 160)
        Me.InfoTextBox36.TabIndex = 79
        Me.InfoTextBox36.TabStop = False
        Me.InfoTextBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BasicInfoGrid
        '
        Me.BasicInfoGrid.AllowUserToResizeColumns = False
        Me.BasicInfoGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BasicInfoGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BasicInfoGrid.Location = New System.Drawing.Point(131, 229)
        Me.BasicInfoGrid.Name = "BasicInfoGrid"
        Me.BasicInfoGrid.RowTemplate.Height = 21
        Me.BasicInfoGrid.Size = New System.Drawing.Size(399, 191)
        Me.BasicInfoGrid.TabIndex = 3
        '
        'InfoLabel37
        '
        Me.InfoLabel37.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel37.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel37.Location = New System.Drawing.Point(27, 316)
        Me.InfoLabel37.Name = "InfoLabel37"
        Me.InfoLabel37.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel37.TabIndex = 76
        Me.InfoLabel37.Text = "固定→可変"
        Me.InfoLabel37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox38
        '
        Me.InfoTextBox38.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox38.Enabled = False
        Me.InfoTextBox38.Location = New System.Drawing.Point(19, 229)
        Me.InfoTextBox38.Multiline = True
        Me.InfoTextBox38.Name = "InfoTextBox38"
        Me.InfoTextBox38.ReadOnly = True
        Me.InfoTextBox38.Size = New System.Drawing.Size(179, 191)
        Me.InfoTextBox38.TabIndex = 77
        Me.InfoTextBox38.TabStop = False
        Me.InfoTextBox38.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SummaryLabel2
        '
        Me.SummaryLabel2.BackColor = System.Drawing.Color.White
        Me.SummaryLabel2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SummaryLabel2.Location = New System.Drawing.Point(137, 134)
        Me.SummaryLabel2.Name = "SummaryLabel2"
        Me.SummaryLabel2.Size = New System.Drawing.Size(228, 20)
        Me.SummaryLabel2.TabIndex = 62
        Me.SummaryLabel2.Text = "1F"
        Me.SummaryLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SummaryLabel3
        '
        Me.SummaryLabel3.BackColor = System.Drawing.Color.White
        Me.SummaryLabel3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SummaryLabel3.Location = New System.Drawing.Point(137, 110)
        Me.SummaryLabel3.Name = "SummaryLabel3"
        Me.SummaryLabel3.Size = New System.Drawing.Size(228, 20)
        Me.SummaryLabel3.TabIndex = 61
        Me.SummaryLabel3.Text = "09時30分00秒"
        Me.SummaryLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SummaryLabel4
        '
        Me.SummaryLabel4.BackColor = System.Drawing.Color.White
        Me.SummaryLabel4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SummaryLabel4.Location = New System.Drawing.Point(137, 86)
        Me.SummaryLabel4.Name = "SummaryLabel4"
        Me.SummaryLabel4.Size = New System.Drawing.Size(382, 20)
        Me.SummaryLabel4.TabIndex = 60
        Me.SummaryLabel4.Text = "0-65535、9999ms"
        Me.SummaryLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SummaryLabel1
        '
        Me.SummaryLabel1.BackColor = System.Drawing.Color.White
        Me.SummaryLabel1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SummaryLabel1.Location = New System.Drawing.Point(137, 62)
        Me.SummaryLabel1.Name = "SummaryLabel1"
        Me.SummaryLabel1.Size = New System.Drawing.Size(228, 20)
        Me.SummaryLabel1.TabIndex = 59
        Me.SummaryLabel1.Text = "00：正常"
        Me.SummaryLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InfoTextBox23
        '
        Me.InfoTextBox23.BackColor = System.Drawing.Color.White
        Me.InfoTextBox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox23.Enabled = False
        Me.InfoTextBox23.Location = New System.Drawing.Point(131, 84)
        Me.InfoTextBox23.Multiline = True
        Me.InfoTextBox23.Name = "InfoTextBox23"
        Me.InfoTextBox23.ReadOnly = True
        Me.InfoTextBox23.Size = New System.Drawing.Size(399, 25)
        Me.InfoTextBox23.TabIndex = 66
        Me.InfoTextBox23.TabStop = False
        Me.InfoTextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox24
        '
        Me.InfoTextBox24.BackColor = System.Drawing.Color.White
        Me.InfoTextBox24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox24.Enabled = False
        Me.InfoTextBox24.Location = New System.Drawing.Point(131, 108)
        Me.InfoTextBox24.Multiline = True
        Me.InfoTextBox24.Name = "InfoTextBox24"
        Me.InfoTextBox24.ReadOnly = True
        Me.InfoTextBox24.Size = New System.Drawing.Size(246, 25)
        Me.InfoTextBox24.TabIndex = 65
        Me.InfoTextBox24.TabStop = False
        Me.InfoTextBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox25
        '
        Me.InfoTextBox25.BackColor = System.Drawing.Color.White
        Me.InfoTextBox25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox25.Enabled = False
        Me.InfoTextBox25.Location = New System.Drawing.Point(131, 132)
        Me.InfoTextBox25.Multiline = True
        Me.InfoTextBox25.Name = "InfoTextBox25"
        Me.InfoTextBox25.ReadOnly = True
        Me.InfoTextBox25.Size = New System.Drawing.Size(246, 25)
        Me.InfoTextBox25.TabIndex = 64
        Me.InfoTextBox25.TabStop = False
        Me.InfoTextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox26
        '
        Me.InfoTextBox26.BackColor = System.Drawing.Color.White
        Me.InfoTextBox26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox26.Enabled = False
        Me.InfoTextBox26.Location = New System.Drawing.Point(131, 60)
        Me.InfoTextBox26.Multiline = True
        Me.InfoTextBox26.Name = "InfoTextBox26"
        Me.InfoTextBox26.ReadOnly = True
        Me.InfoTextBox26.Size = New System.Drawing.Size(246, 25)
        Me.InfoTextBox26.TabIndex = 63
        Me.InfoTextBox26.TabStop = False
        Me.InfoTextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel27
        '
        Me.InfoLabel27.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel27.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel27.Location = New System.Drawing.Point(27, 134)
        Me.InfoLabel27.Name = "InfoLabel27"
        Me.InfoLabel27.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel27.TabIndex = 70
        Me.InfoLabel27.Text = "通信異常コード"
        Me.InfoLabel27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox28
        '
        Me.InfoTextBox28.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox28.Enabled = False
        Me.InfoTextBox28.Location = New System.Drawing.Point(19, 132)
        Me.InfoTextBox28.Multiline = True
        Me.InfoTextBox28.Name = "InfoTextBox28"
        Me.InfoTextBox28.ReadOnly = True
        Me.InfoTextBox28.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox28.TabIndex = 72
        Me.InfoTextBox28.TabStop = False
        Me.InfoTextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel29
        '
        Me.InfoLabel29.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel29.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel29.Location = New System.Drawing.Point(27, 62)
        Me.InfoLabel29.Name = "InfoLabel29"
        Me.InfoLabel29.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel29.TabIndex = 67
        Me.InfoLabel29.Text = "通信状態"
        Me.InfoLabel29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoLabel30
        '
        Me.InfoLabel30.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel30.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel30.Location = New System.Drawing.Point(27, 86)
        Me.InfoLabel30.Name = "InfoLabel30"
        Me.InfoLabel30.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel30.TabIndex = 68
        Me.InfoLabel30.Text = "受信タイムアウト"
        Me.InfoLabel30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoLabel31
        '
        Me.InfoLabel31.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel31.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel31.Location = New System.Drawing.Point(27, 110)
        Me.InfoLabel31.Name = "InfoLabel31"
        Me.InfoLabel31.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel31.TabIndex = 69
        Me.InfoLabel31.Text = "通信間インターバル"
        Me.InfoLabel31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox32
        '
        Me.InfoTextBox32.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox32.Enabled = False
        Me.InfoTextBox32.Location = New System.Drawing.Point(19, 60)
        Me.InfoTextBox32.Multiline = True
        Me.InfoTextBox32.Name = "InfoTextBox32"
        Me.InfoTextBox32.ReadOnly = True
        Me.InfoTextBox32.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox32.TabIndex = 75
        Me.InfoTextBox32.TabStop = False
        Me.InfoTextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox33
        '
        Me.InfoTextBox33.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox33.Enabled = False
        Me.InfoTextBox33.Location = New System.Drawing.Point(19, 108)
        Me.InfoTextBox33.Multiline = True
        Me.InfoTextBox33.Name = "InfoTextBox33"
        Me.InfoTextBox33.ReadOnly = True
        Me.InfoTextBox33.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox33.TabIndex = 74
        Me.InfoTextBox33.TabStop = False
        Me.InfoTextBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox34
        '
        Me.InfoTextBox34.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox34.Enabled = False
        Me.InfoTextBox34.Location = New System.Drawing.Point(19, 84)
        Me.InfoTextBox34.Multiline = True
        Me.InfoTextBox34.Name = "InfoTextBox34"
        Me.InfoTextBox34.ReadOnly = True
        Me.InfoTextBox34.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox34.TabIndex = 73
        Me.InfoTextBox34.TabStop = False
        Me.InfoTextBox34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EditDeviceButton
        '
        Me.EditDeviceButton.Enabled = False
        Me.EditDeviceButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EditDeviceButton.Location = New System.Drawing.Point(383, 22)
        Me.EditDeviceButton.Name = "EditDeviceButton"
        Me.EditDeviceButton.Size = New System.Drawing.Size(100, 31)
        Me.EditDeviceButton.TabIndex = 0
        Me.EditDeviceButton.Text = "センサ追加"
        Me.EditDeviceButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelButton.Location = New System.Drawing.Point(869, 746)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(85, 42)
        Me.CancelButton.TabIndex = 12
        Me.CancelButton.Text = "閉じる"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Enabled = False
        Me.SaveButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SaveButton.Location = New System.Drawing.Point(778, 746)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(85, 42)
        Me.SaveButton.TabIndex = 11
        Me.SaveButton.Text = "更新"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorLabel.AutoEllipsis = True
        Me.ErrorLabel.BackColor = System.Drawing.Color.Transparent
        Me.ErrorLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(8, 766)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(771, 20)
        Me.ErrorLabel.TabIndex = 55
        Me.ErrorLabel.Text = "ERROR"
        Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ErrorLabel.Visible = False
        '
        'RemoveDeviceButton
        '
        Me.RemoveDeviceButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveDeviceButton.Enabled = False
        Me.RemoveDeviceButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RemoveDeviceButton.Location = New System.Drawing.Point(209, 526)
        Me.RemoveDeviceButton.Name = "RemoveDeviceButton"
        Me.RemoveDeviceButton.Size = New System.Drawing.Size(65, 31)
        Me.RemoveDeviceButton.TabIndex = 6
        Me.RemoveDeviceButton.Text = "削除"
        Me.RemoveDeviceButton.UseVisualStyleBackColor = True
        '
        'AddDeviceButton
        '
        Me.AddDeviceButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddDeviceButton.Enabled = False
        Me.AddDeviceButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddDeviceButton.Location = New System.Drawing.Point(143, 526)
        Me.AddDeviceButton.Name = "AddDeviceButton"
        Me.AddDeviceButton.Size = New System.Drawing.Size(65, 31)
        Me.AddDeviceButton.TabIndex = 5
        Me.AddDeviceButton.Text = "追加"
        Me.AddDeviceButton.UseVisualStyleBackColor = True
        '
        'MoveDownButton
        '
        Me.MoveDownButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MoveDownButton.Enabled = False
        Me.MoveDownButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MoveDownButton.Location = New System.Drawing.Point(341, 526)
        Me.MoveDownButton.Name = "MoveDownButton"
        Me.MoveDownButton.Size = New System.Drawing.Size(65, 31)
        Me.MoveDownButton.TabIndex = 9
        Me.MoveDownButton.Text = "下へ"
        Me.MoveDownButton.UseVisualStyleBackColor = True
        '
        'MoveUpButton
        '
        Me.MoveUpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MoveUpButton.Enabled = False
        Me.MoveUpButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MoveUpButton.Location = New System.Drawing.Point(275, 526)
        Me.MoveUpButton.Name = "MoveUpButton"
        Me.MoveUpButton.Size = New System.Drawing.Size(65, 31)
        Me.MoveUpButton.TabIndex = 8
        Me.MoveUpButton.Text = "上へ"
        Me.MoveUpButton.UseVisualStyleBackColor = True
        '
        'InfoLabel49
        '
        Me.InfoLabel49.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel49.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel49.Location = New System.Drawing.Point(25, 18)
        Me.InfoLabel49.Name = "InfoLabel49"
        Me.InfoLabel49.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel49.TabIndex = 84
        Me.InfoLabel49.Text = "名称"
        Me.InfoLabel49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox50
        '
        Me.InfoTextBox50.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox50.Enabled = False
        Me.InfoTextBox50.Location = New System.Drawing.Point(14, 16)
        Me.InfoTextBox50.Multiline = True
        Me.InfoTextBox50.Name = "InfoTextBox50"
        Me.InfoTextBox50.ReadOnly = True
        Me.InfoTextBox50.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox50.TabIndex = 85
        Me.InfoTextBox50.TabStop = False
        Me.InfoTextBox50.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel51
        '
        Me.InfoLabel51.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel51.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel51.Location = New System.Drawing.Point(25, 53)
        Me.InfoLabel51.Name = "InfoLabel51"
        Me.InfoLabel51.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel51.TabIndex = 86
        Me.InfoLabel51.Text = "ログインID"
        Me.InfoLabel51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox52
        '
        Me.InfoTextBox52.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox52.Enabled = False
        Me.InfoTextBox52.Location = New System.Drawing.Point(14, 52)
        Me.InfoTextBox52.Multiline = True
        Me.InfoTextBox52.Name = "InfoTextBox52"
        Me.InfoTextBox52.ReadOnly = True
        Me.InfoTextBox52.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox52.TabIndex = 87
        Me.InfoTextBox52.TabStop = False
        Me.InfoTextBox52.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel53
        '
        Me.InfoLabel53.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel53.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel53.Location = New System.Drawing.Point(25, 77)
        Me.InfoLabel53.Name = "InfoLabel53"
        Me.InfoLabel53.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel53.TabIndex = 88
        Me.InfoLabel53.Text = "パスワード"
        Me.InfoLabel53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox54
        '
        Me.InfoTextBox54.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox54.Enabled = False
        Me.InfoTextBox54.Location = New System.Drawing.Point(14, 76)
        Me.InfoTextBox54.Multiline = True
        Me.InfoTextBox54.Name = "InfoTextBox54"
        Me.InfoTextBox54.ReadOnly = True
        Me.InfoTextBox54.Size = New System.Drawing.Size(179, 25)
        Me.InfoTextBox54.TabIndex = 89
        Me.InfoTextBox54.TabStop = False
        Me.InfoTextBox54.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel55
        '
        Me.InfoLabel55.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel55.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel55.Location = New System.Drawing.Point(17, 116)
        Me.InfoLabel55.Name = "InfoLabel55"
        Me.InfoLabel55.Size = New System.Drawing.Size(103, 20)
        Me.InfoLabel55.TabIndex = 90
        Me.InfoLabel55.Text = "更新間インターバル"
        Me.InfoLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox56
        '
        Me.InfoTextBox56.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox56.Enabled = False
        Me.InfoTextBox56.Location = New System.Drawing.Point(14, 111)
        Me.InfoTextBox56.Multiline = True
        Me.InfoTextBox56.Name = "InfoTextBox56"
        Me.InfoTextBox56.ReadOnly = True
        Me.InfoTextBox56.Size = New System.Drawing.Size(179, 32)
        Me.InfoTextBox56.TabIndex = 91
        Me.InfoTextBox56.TabStop = False
        Me.InfoTextBox56.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoLabel57
        '
        Me.InfoLabel57.BackColor = System.Drawing.Color.LightGray
        Me.InfoLabel57.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel57.Location = New System.Drawing.Point(25, 152)
        Me.InfoLabel57.Name = "InfoLabel57"
        Me.InfoLabel57.Size = New System.Drawing.Size(95, 20)
        Me.InfoLabel57.TabIndex = 92
        Me.InfoLabel57.Text = "ゲートウェイID"
        Me.InfoLabel57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTextBox58
        '
        Me.InfoTextBox58.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoTextBox58.BackColor = System.Drawing.Color.LightGray
        Me.InfoTextBox58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox58.Enabled = False
        Me.InfoTextBox58.Location = New System.Drawing.Point(14, 150)
        Me.InfoTextBox58.Multiline = True
        Me.InfoTextBox58.Name = "InfoTextBox58"
        Me.InfoTextBox58.ReadOnly = True
        Me.InfoTextBox58.Size = New System.Drawing.Size(179, 372)
        Me.InfoTextBox58.TabIndex = 93
        Me.InfoTextBox58.TabStop = False
        Me.InfoTextBox58.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox59
        '
        Me.InfoTextBox59.BackColor = System.Drawing.Color.White
        Me.InfoTextBox59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox59.Enabled = False
        Me.InfoTextBox59.Location = New System.Drawing.Point(123, 16)
        Me.InfoTextBox59.Multiline = True
        Me.InfoTextBox59.Name = "InfoTextBox59"
        Me.InfoTextBox59.ReadOnly = True
        Me.InfoTextBox59.Size = New System.Drawing.Size(282, 25)
        Me.InfoTextBox59.TabIndex = 94
        Me.InfoTextBox59.TabStop = False
        Me.InfoTextBox59.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox60
        '
        Me.InfoTextBox60.BackColor = System.Drawing.Color.White
        Me.InfoTextBox60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox60.Enabled = False
        Me.InfoTextBox60.Location = New System.Drawing.Point(124, 52)
        Me.InfoTextBox60.Multiline = True
        Me.InfoTextBox60.Name = "InfoTextBox60"
        Me.InfoTextBox60.ReadOnly = True
        Me.InfoTextBox60.Size = New System.Drawing.Size(281, 25)
        Me.InfoTextBox60.TabIndex = 95
        Me.InfoTextBox60.TabStop = False
        Me.InfoTextBox60.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox61
        '
        Me.InfoTextBox61.BackColor = System.Drawing.Color.White
        Me.InfoTextBox61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox61.Enabled = False
        Me.InfoTextBox61.Location = New System.Drawing.Point(124, 111)
        Me.InfoTextBox61.Multiline = True
        Me.InfoTextBox61.Name = "InfoTextBox61"
        Me.InfoTextBox61.ReadOnly = True
        Me.InfoTextBox61.Size = New System.Drawing.Size(281, 32)
        Me.InfoTextBox61.TabIndex = 97
        Me.InfoTextBox61.TabStop = False
        Me.InfoTextBox61.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoTextBox62
        '
        Me.InfoTextBox62.BackColor = System.Drawing.Color.White
        Me.InfoTextBox62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoTextBox62.Enabled = False
        Me.InfoTextBox62.Location = New System.Drawing.Point(124, 76)
        Me.InfoTextBox62.Multiline = True
        Me.InfoTextBox62.Name = "InfoTextBox62"
        Me.InfoTextBox62.ReadOnly = True
        Me.InfoTextBox62.Size = New System.Drawing.Size(281, 25)
        Me.InfoTextBox62.TabIndex = 96
        Me.InfoTextBox62.TabStop = False
        Me.InfoTextBox62.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoButton63
        '
        Me.InfoButton63.Enabled = False
        Me.InfoButton63.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoButton63.Location = New System.Drawing.Point(714, 49)
        Me.InfoButton63.Name = "InfoButton63"
        Me.InfoButton63.Size = New System.Drawing.Size(65, 31)
        Me.InfoButton63.TabIndex = 8
        Me.InfoButton63.Text = "下へ"
        Me.InfoButton63.UseVisualStyleBackColor = True
        Me.InfoButton63.Visible = False
        '
        'InfoButton64
        '
        Me.InfoButton64.Enabled = False
        Me.InfoButton64.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoButton64.Location = New System.Drawing.Point(647, 49)
        Me.InfoButton64.Name = "InfoButton64"
        Me.InfoButton64.Size = New System.Drawing.Size(65, 31)
        Me.InfoButton64.TabIndex = 7
        Me.InfoButton64.Text = "上へ"
        Me.InfoButton64.UseVisualStyleBackColor = True
        Me.InfoButton64.Visible = False
        '
        'InfoButton65
        '
        Me.InfoButton65.Enabled = False
        Me.InfoButton65.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoButton65.Location = New System.Drawing.Point(580, 49)
        Me.InfoButton65.Name = "InfoButton65"
        Me.InfoButton65.Size = New System.Drawing.Size(65, 31)
        Me.InfoButton65.TabIndex = 6
        Me.InfoButton65.Text = "削除"
        Me.InfoButton65.UseVisualStyleBackColor = True
        Me.InfoButton65.Visible = False
        '
        'InfoButton66
        '
        Me.InfoButton66.Enabled = False
        Me.InfoButton66.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoButton66.Location = New System.Drawing.Point(513, 49)
        Me.InfoButton66.Name = "InfoButton66"
        Me.InfoButton66.Size = New System.Drawing.Size(65, 31)
        Me.InfoButton66.TabIndex = 5
        Me.InfoButton66.Text = "追加"
        Me.InfoButton66.UseVisualStyleBackColor = True
        Me.InfoButton66.Visible = False
        '
        'InfoButton67
        '
        Me.InfoButton67.Enabled = False
        Me.InfoButton67.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoButton67.Location = New System.Drawing.Point(491, 12)
        Me.InfoButton67.Name = "InfoButton67"
        Me.InfoButton67.Size = New System.Drawing.Size(65, 31)
        Me.InfoButton67.TabIndex = 7
        Me.InfoButton67.Text = "追加"
        Me.InfoButton67.UseVisualStyleBackColor = True
        Me.InfoButton67.Visible = False
        '
        'DeviceConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 795)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.LoginTextBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.UpdateIntervalComboBox)
        Me.Controls.Add(Me.InfoTextBox61)
        Me.Controls.Add(Me.InfoTextBox62)
        Me.Controls.Add(Me.InfoTextBox60)
        Me.Controls.Add(Me.InfoTextBox59)
        Me.Controls.Add(Me.InfoButton67)
        Me.Controls.Add(Me.DeviceGrid)
        Me.Controls.Add(Me.MoveUpButton)
        Me.Controls.Add(Me.RemoveDeviceButton)
        Me.Controls.Add(Me.MoveDownButton)
        Me.Controls.Add(Me.AddDeviceButton)
        Me.Controls.Add(Me.InfoLabel57)
        Me.Controls.Add(Me.InfoTextBox58)
        Me.Controls.Add(Me.InfoLabel55)
        Me.Controls.Add(Me.InfoTextBox56)
        Me.Controls.Add(Me.InfoLabel53)
        Me.Controls.Add(Me.InfoTextBox54)
        Me.Controls.Add(Me.InfoLabel51)
        Me.Controls.Add(Me.InfoTextBox52)
        Me.Controls.Add(Me.InfoLabel49)
        Me.Controls.Add(Me.InfoTextBox50)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DetailsGroupBox)
        Me.Controls.Add(Me.InfoButton66)
        Me.Controls.Add(Me.InfoButton65)
        Me.Controls.Add(Me.InfoButton64)
        Me.Controls.Add(Me.InfoButton63)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1007, 834)
        Me.Name = "DeviceConfigForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "ゲートウェイダイアログ"
        CType(Me.DeviceGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsGroupBox.ResumeLayout(False)
        Me.DetailsGroupBox.PerformLayout()
        CType(Me.MessageValueGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BasicInfoGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LoginTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UpdateIntervalComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DeviceGrid As System.Windows.Forms.DataGridView
    Friend WithEvents DetailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BasicInfoGrid As System.Windows.Forms.DataGridView
    Friend WithEvents MessageValueGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents RemoveDeviceButton As System.Windows.Forms.Button
    Friend WithEvents AddDeviceButton As System.Windows.Forms.Button
    Friend WithEvents MoveDownButton As System.Windows.Forms.Button
    Friend WithEvents MoveUpButton As System.Windows.Forms.Button
    Friend WithEvents EditDeviceButton As System.Windows.Forms.Button
    Friend WithEvents ValueValidComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SummaryLabel1 As System.Windows.Forms.Label
    Friend WithEvents SummaryLabel2 As System.Windows.Forms.Label
    Friend WithEvents SummaryLabel3 As System.Windows.Forms.Label
    Friend WithEvents SummaryLabel4 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel27 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel29 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel30 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel31 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel35 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel37 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel39 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel40 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel43 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel47 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel49 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel51 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel53 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel55 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel57 As System.Windows.Forms.Label
    Friend WithEvents InfoTextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents InfoTextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents InfoButton63 As System.Windows.Forms.Button
    Friend WithEvents InfoButton64 As System.Windows.Forms.Button
    Friend WithEvents InfoButton65 As System.Windows.Forms.Button
    Friend WithEvents InfoButton66 As System.Windows.Forms.Button
    Friend WithEvents InfoButton67 As System.Windows.Forms.Button
End Class
