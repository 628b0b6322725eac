Partial Class Main_Form
    Inherits System.Windows.Forms.Form

    'メモ:  以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Form))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.MOVP1 = New System.Windows.Forms.Button
        Me.STOP_C = New System.Windows.Forms.Button
        Me.MOVP0 = New System.Windows.Forms.Button
        Me.ORG = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridView_PNT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView_mode = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridView_iti = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView_sokudo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView_kasoku = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView_gensoku = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView_lebel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.SendPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SendParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ReceivePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReceiveParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.InitializePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InitializeParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.I_PRM_100 = New System.Windows.Forms.ToolStripMenuItem
        Me.I_PRM_101 = New System.Windows.Forms.ToolStripMenuItem
        Me.I_PRM_110 = New System.Windows.Forms.ToolStripMenuItem
        Me.I_PRM_111 = New System.Windows.Forms.ToolStripMenuItem
        Me.I_PRM_120 = New System.Windows.Forms.ToolStripMenuItem
        Me.I_PRM_121 = New System.Windows.Forms.ToolStripMenuItem
        Me.InitializeErrorHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.COMSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.DisplayingErrorHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.VerInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContinuousOperationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OperationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReturnToOriginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.STOPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveToP0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveToP1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.I_GO1 = New System.Windows.Forms.Label
        Me.I_STOP = New System.Windows.Forms.Label
        Me.II_ORG = New System.Windows.Forms.Label
        Me.I_GO0 = New System.Windows.Forms.Label
        Me.O_STAY1 = New System.Windows.Forms.Label
        Me.O_STAY0 = New System.Windows.Forms.Label
        Me.O_BUSY = New System.Windows.Forms.Label
        Me.O_READY = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.position_label_mm = New System.Windows.Forms.Label
        Me.NOW_POS = New System.Windows.Forms.TextBox
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.New_Data = New System.Windows.Forms.ToolStripButton
        Me.Data_Open = New System.Windows.Forms.ToolStripButton
        Me.Data_Save = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.COM_SETTEI = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PRM0_Text = New System.Windows.Forms.ToolStripComboBox
        Me.I_PNT = New System.Windows.Forms.ToolStripButton
        Me.I_PRM = New System.Windows.Forms.ToolStripButton
        Me.I_ERR = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.W_PNT = New System.Windows.Forms.ToolStripButton
        Me.W_PRM = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.PNT = New System.Windows.Forms.ToolStripButton
        Me.PRM = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.R_ERR = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.Ver = New System.Windows.Forms.ToolStripButton
        Me.POS = New System.Windows.Forms.Button
        Me.DIO = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.COMMAND_S = New System.Windows.Forms.Button
        Me.Freedom = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Teach_Set = New System.Windows.Forms.Button
        Me.Kai = New System.Windows.Forms.Button
        Me.Hei = New System.Windows.Forms.Button
        Me.teach_label_mm = New System.Windows.Forms.Label
        Me.Teach_Pos = New System.Windows.Forms.TextBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.COM_Hyouji = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.Clock = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.Clock_Hyouji = New System.Windows.Forms.ToolStripLabel
        Me.NG_Box = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ReceiveData = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Err_Rireki = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.ADRS = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox2.Controls.Add(Me.MOVP1)
        Me.GroupBox2.Controls.Add(Me.STOP_C)
        Me.GroupBox2.Controls.Add(Me.MOVP0)
        Me.GroupBox2.Controls.Add(Me.ORG)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 303)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(189, 152)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Operation selection"
        '
        'MOVP1
        '
        Me.MOVP1.BackColor = System.Drawing.Color.MediumPurple
        Me.MOVP1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MOVP1.Location = New System.Drawing.Point(6, 120)
        Me.MOVP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MOVP1.Name = "MOVP1"
        Me.MOVP1.Size = New System.Drawing.Size(179, 25)
        Me.MOVP1.TabIndex = 4
        Me.MOVP1.Text = "GO-P1(Move to P1) (Alt+3)"
        Me.MOVP1.UseVisualStyleBackColor = False
        '
        'STOP_C
        '
        Me.STOP_C.BackColor = System.Drawing.Color.OrangeRed
        Me.STOP_C.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STOP_C.Location = New System.Drawing.Point(6, 56)
        Me.STOP_C.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.STOP_C.Name = "STOP_C"
        Me.STOP_C.Size = New System.Drawing.Size(179, 25)
        Me.STOP_C.TabIndex = 2
        Me.STOP_C.Text = "STOP(Excitation OFF) (Alt+1)"
        Me.STOP_C.UseVisualStyleBackColor = False
        '
        'MOVP0
        '
        Me.MOVP0.BackColor = System.Drawing.Color.LimeGreen
        Me.MOVP0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MOVP0.Location = New System.Drawing.Point(6, 87)
        Me.MOVP0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MOVP0.Name = "MOVP0"
        Me.MOVP0.Size = New System.Drawing.Size(179, 25)
        Me.MOVP0.TabIndex = 3
        Me.MOVP0.Text = "GO-P0(Move to P0) (Alt+2)"
        Me.MOVP0.UseVisualStyleBackColor = False
        '
        'ORG
        '
        Me.ORG.BackColor = System.Drawing.Color.Thistle
        Me.ORG.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ORG.Location = New System.Drawing.Point(7, 23)
        Me.ORG.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ORG.Name = "ORG"
        Me.ORG.Size = New System.Drawing.Size(178, 25)
        Me.ORG.TabIndex = 1
        Me.ORG.Text = "ORG(Return to origin) (Alt+0)"
        Me.ORG.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 50
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox4.Controls.Add(Me.DataGridView2)
        Me.GroupBox4.Controls.Add(Me.DataGridView1)
        Me.GroupBox4.Location = New System.Drawing.Point(1, 53)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(702, 242)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Storing data"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridView_PNT, Me.DataGridView_mode, Me.DataGridView_iti, Me.DataGridView_sokudo, Me.DataGridView_kasoku, Me.DataGridView_gensoku, Me.DataGridView_lebel})
        Me.DataGridView2.Location = New System.Drawing.Point(18, 22)
        Me.DataGridView2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.Size = New System.Drawing.Size(611, 80)
        Me.DataGridView2.TabIndex = 1
        '
        'DataGridView_PNT
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DataGridView_PNT.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_PNT.HeaderText = "PNT No."
        Me.DataGridView_PNT.Name = "DataGridView_PNT"
        Me.DataGridView_PNT.ReadOnly = True
        Me.DataGridView_PNT.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_PNT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridView_PNT.Width = 40
        '
        'DataGridView_mode
        '
        Me.DataGridView_mode.HeaderText = "Operation mode"
        Me.DataGridView_mode.Items.AddRange(New Object() {"D", "H"})
        Me.DataGridView_mode.MaxDropDownItems = 6
        Me.DataGridView_mode.Name = "DataGridView_mode"
        Me.DataGridView_mode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridView_iti
        '
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DataGridView_iti.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView_iti.HeaderText = "Position (mm)"
        Me.DataGridView_iti.Name = "DataGridView_iti"
        Me.DataGridView_iti.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_iti.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridView_iti.Width = 70
        '
        'DataGridView_sokudo
        '
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DataGridView_sokudo.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView_sokudo.HeaderText = "Speed (%)"
        Me.DataGridView_sokudo.Name = "DataGridView_sokudo"
        Me.DataGridView_sokudo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_sokudo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridView_sokudo.Width = 70
        '
        'DataGridView_kasoku
        '
        Me.DataGridView_kasoku.HeaderText = "Acceleration (%)"
        Me.DataGridView_kasoku.Name = "DataGridView_kasoku"
        Me.DataGridView_kasoku.Width = 70
        '
        'DataGridView_gensoku
        '
        Me.DataGridView_gensoku.HeaderText = "Deceleration (%)"
        Me.DataGridView_gensoku.Name = "DataGridView_gensoku"
        Me.DataGridView_gensoku.Width = 70
        '
        'DataGridView_lebel
        '
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataGridView_lebel.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView_lebel.HeaderText = "Pressing level"
        Me.DataGridView_lebel.Name = "DataGridView_lebel"
        Me.DataGridView_lebel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_lebel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridView_lebel.Width = 70
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.DataGridView1.Location = New System.Drawing.Point(18, 108)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(637, 126)
        Me.DataGridView1.TabIndex = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.LightBlue
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Blue
        Me.ProgressBar1.Location = New System.Drawing.Point(1, 555)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ProgressBar1.MarqueeAnimationSpeed = 25
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(591, 22)
        Me.ProgressBar1.Step = 0
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 4
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem8, Me.ContinuousOperationToolStripMenuItem, Me.OperationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(792, 24)
        Me.MenuStrip1.TabIndex = 11
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(54, 20)
        Me.ToolStripMenuItem1.Text = "File(&F)"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.NewToolStripMenuItem.Text = "Newly creating"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendPointToolStripMenuItem, Me.SendParameterToolStripMenuItem, Me.ToolStripMenuItem3, Me.ReceivePointToolStripMenuItem, Me.ReceiveParameterToolStripMenuItem, Me.ToolStripMenuItem4, Me.InitializePointToolStripMenuItem, Me.InitializeParameterToolStripMenuItem, Me.InitializeErrorHistoryToolStripMenuItem, Me.ToolStripMenuItem5, Me.COMSetupToolStripMenuItem, Me.ToolStripMenuItem6, Me.DisplayingErrorHistoryToolStripMenuItem})
        Me.ToolStripMenuItem2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(57, 20)
        Me.ToolStripMenuItem2.Text = "Tool(&T)"
        '
        'SendPointToolStripMenuItem
        '
        Me.SendPointToolStripMenuItem.Name = "SendPointToolStripMenuItem"
        Me.SendPointToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.SendPointToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.SendPointToolStripMenuItem.Text = "Send (point)"
        '
        'SendParameterToolStripMenuItem
        '
        Me.SendParameterToolStripMenuItem.Name = "SendParameterToolStripMenuItem"
        Me.SendParameterToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.SendParameterToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.SendParameterToolStripMenuItem.Text = "Send (parameter)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(237, 6)
        '
        'ReceivePointToolStripMenuItem
        '
        Me.ReceivePointToolStripMenuItem.Name = "ReceivePointToolStripMenuItem"
        Me.ReceivePointToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.ReceivePointToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ReceivePointToolStripMenuItem.Text = "Receive (point)"
        '
        'ReceiveParameterToolStripMenuItem
        '
        Me.ReceiveParameterToolStripMenuItem.Name = "ReceiveParameterToolStripMenuItem"
        Me.ReceiveParameterToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.ReceiveParameterToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ReceiveParameterToolStripMenuItem.Text = "Receive (parameter)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(237, 6)
        '
        'InitializePointToolStripMenuItem
        '
        Me.InitializePointToolStripMenuItem.Name = "InitializePointToolStripMenuItem"
        Me.InitializePointToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.InitializePointToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.InitializePointToolStripMenuItem.Text = "Initialize (point)"
        '
        'InitializeParameterToolStripMenuItem
        '
        Me.InitializeParameterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.I_PRM_100, Me.I_PRM_101, Me.I_PRM_110, Me.I_PRM_111, Me.I_PRM_120, Me.I_PRM_121})
        Me.InitializeParameterToolStripMenuItem.Name = "InitializeParameterToolStripMenuItem"
        Me.InitializeParameterToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D5), System.Windows.Forms.Keys)
        Me.InitializeParameterToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.InitializeParameterToolStripMenuItem.Text = "Initialize (parameter)"
        '
        'I_PRM_100
        '
        Me.I_PRM_100.Name = "I_PRM_100"
        Me.I_PRM_100.Size = New System.Drawing.Size(168, 22)
        Me.I_PRM_100.Text = "100: IBM2A5x10"
        '
        'I_PRM_101
        '
        Me.I_PRM_101.Name = "I_PRM_101"
        Me.I_PRM_101.Size = New System.Drawing.Size(168, 22)
        Me.I_PRM_101.Text = "101: IBM2A5x20"
        '
        'I_PRM_110
        '
        Me.I_PRM_110.Name = "I_PRM_110"
        Me.I_PRM_110.Size = New System.Drawing.Size(168, 22)
        Me.I_PRM_110.Text = "110: IBM2A10x20"
        '
        'I_PRM_111
        '
        Me.I_PRM_111.Name = "I_PRM_111"
        Me.I_PRM_111.Size = New System.Drawing.Size(168, 22)
        Me.I_PRM_111.Text = "111: IBM2A10x30"
        '
        'I_PRM_120
        '
        Me.I_PRM_120.Name = "I_PRM_120"
        Me.I_PRM_120.Size = New System.Drawing.Size(168, 22)
        Me.I_PRM_120.Text = "120: IBM2A16x32"
        '
        'I_PRM_121
        '
        Me.I_PRM_121.Name = "I_PRM_121"
        Me.I_PRM_121.Size = New System.Drawing.Size(168, 22)
        Me.I_PRM_121.Text = "121: IBM2A16x48"
        '
        'InitializeErrorHistoryToolStripMenuItem
        '
        Me.InitializeErrorHistoryToolStripMenuItem.Name = "InitializeErrorHistoryToolStripMenuItem"
        Me.InitializeErrorHistoryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D6), System.Windows.Forms.Keys)
        Me.InitializeErrorHistoryToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.InitializeErrorHistoryToolStripMenuItem.Text = "Initialize (error history)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(237, 6)
        '
        'COMSetupToolStripMenuItem
        '
        Me.COMSetupToolStripMenuItem.Name = "COMSetupToolStripMenuItem"
        Me.COMSetupToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D7), System.Windows.Forms.Keys)
        Me.COMSetupToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.COMSetupToolStripMenuItem.Text = "COM setup"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(237, 6)
        '
        'DisplayingErrorHistoryToolStripMenuItem
        '
        Me.DisplayingErrorHistoryToolStripMenuItem.Name = "DisplayingErrorHistoryToolStripMenuItem"
        Me.DisplayingErrorHistoryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D8), System.Windows.Forms.Keys)
        Me.DisplayingErrorHistoryToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.DisplayingErrorHistoryToolStripMenuItem.Text = "Displaying error history"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerInformationToolStripMenuItem})
        Me.ToolStripMenuItem8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(62, 20)
        Me.ToolStripMenuItem8.Text = "Help(&H)"
        '
        'VerInformationToolStripMenuItem
        '
        Me.VerInformationToolStripMenuItem.Name = "VerInformationToolStripMenuItem"
        Me.VerInformationToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.VerInformationToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.VerInformationToolStripMenuItem.Text = "Ver. information"
        '
        'ContinuousOperationToolStripMenuItem
        '
        Me.ContinuousOperationToolStripMenuItem.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContinuousOperationToolStripMenuItem.Name = "ContinuousOperationToolStripMenuItem"
        Me.ContinuousOperationToolStripMenuItem.Size = New System.Drawing.Size(138, 20)
        Me.ContinuousOperationToolStripMenuItem.Text = "Continuous operation"
        Me.ContinuousOperationToolStripMenuItem.Visible = False
        '
        'OperationToolStripMenuItem
        '
        Me.OperationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReturnToOriginToolStripMenuItem, Me.STOPToolStripMenuItem, Me.MoveToP0ToolStripMenuItem, Me.MoveToP1ToolStripMenuItem})
        Me.OperationToolStripMenuItem.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OperationToolStripMenuItem.Name = "OperationToolStripMenuItem"
        Me.OperationToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.OperationToolStripMenuItem.Text = "Operation"
        Me.OperationToolStripMenuItem.Visible = False
        '
        'ReturnToOriginToolStripMenuItem
        '
        Me.ReturnToOriginToolStripMenuItem.Name = "ReturnToOriginToolStripMenuItem"
        Me.ReturnToOriginToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.ReturnToOriginToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ReturnToOriginToolStripMenuItem.Text = "Return to origin"
        '
        'STOPToolStripMenuItem
        '
        Me.STOPToolStripMenuItem.Name = "STOPToolStripMenuItem"
        Me.STOPToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.STOPToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.STOPToolStripMenuItem.Text = "STOP"
        '
        'MoveToP0ToolStripMenuItem
        '
        Me.MoveToP0ToolStripMenuItem.Name = "MoveToP0ToolStripMenuItem"
        Me.MoveToP0ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.MoveToP0ToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.MoveToP0ToolStripMenuItem.Text = "Move to P0."
        '
        'MoveToP1ToolStripMenuItem
        '
        Me.MoveToP1ToolStripMenuItem.Name = "MoveToP1ToolStripMenuItem"
        Me.MoveToP1ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.MoveToP1ToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.MoveToP1ToolStripMenuItem.Text = "Move to P1."
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.I_GO1)
        Me.GroupBox8.Controls.Add(Me.I_STOP)
        Me.GroupBox8.Controls.Add(Me.II_ORG)
        Me.GroupBox8.Controls.Add(Me.I_GO0)
        Me.GroupBox8.Controls.Add(Me.O_STAY1)
        Me.GroupBox8.Controls.Add(Me.O_STAY0)
        Me.GroupBox8.Controls.Add(Me.O_BUSY)
        Me.GroupBox8.Controls.Add(Me.O_READY)
        Me.GroupBox8.Location = New System.Drawing.Point(196, 404)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox8.Size = New System.Drawing.Size(396, 138)
        Me.GroupBox8.TabIndex = 14
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "I/O signal status"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(180, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(132, 16)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Output signal status"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(11, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(122, 16)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Input signal status"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(259, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(127, 15)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Move to P1 completed"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(259, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 15)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Move to P0 completed"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(259, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 15)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Currently moving"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(259, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(132, 15)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Preparation completed"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(83, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 15)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Move to P1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(83, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 15)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Move to P0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(83, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Stop/Sensor"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(83, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 15)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Return to origin"
        '
        'I_GO1
        '
        Me.I_GO1.BackColor = System.Drawing.Color.Silver
        Me.I_GO1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.I_GO1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.I_GO1.Location = New System.Drawing.Point(8, 105)
        Me.I_GO1.Name = "I_GO1"
        Me.I_GO1.Size = New System.Drawing.Size(72, 18)
        Me.I_GO1.TabIndex = 15
        Me.I_GO1.Text = "GO-P1"
        '
        'I_STOP
        '
        Me.I_STOP.BackColor = System.Drawing.Color.Silver
        Me.I_STOP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.I_STOP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.I_STOP.Location = New System.Drawing.Point(8, 62)
        Me.I_STOP.Name = "I_STOP"
        Me.I_STOP.Size = New System.Drawing.Size(72, 18)
        Me.I_STOP.TabIndex = 14
        Me.I_STOP.Text = "STOP/SEN"
        '
        'II_ORG
        '
        Me.II_ORG.BackColor = System.Drawing.Color.Silver
        Me.II_ORG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.II_ORG.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.II_ORG.Location = New System.Drawing.Point(8, 41)
        Me.II_ORG.Name = "II_ORG"
        Me.II_ORG.Size = New System.Drawing.Size(72, 18)
        Me.II_ORG.TabIndex = 13
        Me.II_ORG.Text = "ORG    "
        '
        'I_GO0
        '
        Me.I_GO0.BackColor = System.Drawing.Color.Silver
        Me.I_GO0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.I_GO0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.I_GO0.Location = New System.Drawing.Point(8, 83)
        Me.I_GO0.Name = "I_GO0"
        Me.I_GO0.Size = New System.Drawing.Size(72, 18)
        Me.I_GO0.TabIndex = 12
        Me.I_GO0.Text = "GO-P0"
        '
        'O_STAY1
        '
        Me.O_STAY1.BackColor = System.Drawing.Color.Silver
        Me.O_STAY1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.O_STAY1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.O_STAY1.Location = New System.Drawing.Point(182, 105)
        Me.O_STAY1.Name = "O_STAY1"
        Me.O_STAY1.Size = New System.Drawing.Size(72, 18)
        Me.O_STAY1.TabIndex = 5
        Me.O_STAY1.Text = "STAY-P1"
        '
        'O_STAY0
        '
        Me.O_STAY0.BackColor = System.Drawing.Color.Silver
        Me.O_STAY0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.O_STAY0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.O_STAY0.Location = New System.Drawing.Point(182, 83)
        Me.O_STAY0.Name = "O_STAY0"
        Me.O_STAY0.Size = New System.Drawing.Size(72, 18)
        Me.O_STAY0.TabIndex = 4
        Me.O_STAY0.Text = "STAY-P0"
        '
        'O_BUSY
        '
        Me.O_BUSY.BackColor = System.Drawing.Color.Silver
        Me.O_BUSY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.O_BUSY.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.O_BUSY.Location = New System.Drawing.Point(182, 62)
        Me.O_BUSY.Name = "O_BUSY"
        Me.O_BUSY.Size = New System.Drawing.Size(72, 18)
        Me.O_BUSY.TabIndex = 3
        Me.O_BUSY.Text = "BUSY  "
        '
        'O_READY
        '
        Me.O_READY.BackColor = System.Drawing.Color.Silver
        Me.O_READY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.O_READY.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.O_READY.Location = New System.Drawing.Point(182, 41)
        Me.O_READY.Name = "O_READY"
        Me.O_READY.Size = New System.Drawing.Size(72, 18)
        Me.O_READY.TabIndex = 2
        Me.O_READY.Text = "READY"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox9.Controls.Add(Me.position_label_mm)
        Me.GroupBox9.Controls.Add(Me.NOW_POS)
        Me.GroupBox9.Location = New System.Drawing.Point(1, 458)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox9.Size = New System.Drawing.Size(189, 84)
        Me.GroupBox9.TabIndex = 15
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Displaying current position"
        '
        'position_label_mm
        '
        Me.position_label_mm.AutoSize = True
        Me.position_label_mm.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.position_label_mm.Location = New System.Drawing.Point(137, 52)
        Me.position_label_mm.Name = "position_label_mm"
        Me.position_label_mm.Size = New System.Drawing.Size(32, 18)
        Me.position_label_mm.TabIndex = 3
        Me.position_label_mm.Text = "mm"
        '
        'NOW_POS
        '
        Me.NOW_POS.BackColor = System.Drawing.Color.White
        Me.NOW_POS.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NOW_POS.Location = New System.Drawing.Point(16, 33)
        Me.NOW_POS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOW_POS.Multiline = True
        Me.NOW_POS.Name = "NOW_POS"
        Me.NOW_POS.ReadOnly = True
        Me.NOW_POS.Size = New System.Drawing.Size(115, 36)
        Me.NOW_POS.TabIndex = 2
        Me.NOW_POS.TabStop = False
        Me.NOW_POS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Timer2
        '
        Me.Timer2.Interval = 2000
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.New_Data, Me.Data_Open, Me.Data_Save, Me.ToolStripSeparator1, Me.COM_SETTEI, Me.ToolStripSeparator3, Me.PRM0_Text, Me.I_PNT, Me.I_PRM, Me.I_ERR, Me.ToolStripSeparator4, Me.W_PNT, Me.W_PRM, Me.ToolStripSeparator5, Me.PNT, Me.PRM, Me.ToolStripSeparator6, Me.R_ERR, Me.ToolStripSeparator8, Me.Ver})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(792, 25)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'New_Data
        '
        Me.New_Data.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.New_Data.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.New_Data.Image = CType(resources.GetObject("New_Data.Image"), System.Drawing.Image)
        Me.New_Data.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.New_Data.Name = "New_Data"
        Me.New_Data.Size = New System.Drawing.Size(23, 22)
        Me.New_Data.Text = "Newly creating"
        '
        'Data_Open
        '
        Me.Data_Open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Data_Open.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Data_Open.Image = CType(resources.GetObject("Data_Open.Image"), System.Drawing.Image)
        Me.Data_Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Data_Open.Name = "Data_Open"
        Me.Data_Open.Size = New System.Drawing.Size(23, 22)
        Me.Data_Open.Text = "Open"
        '
        'Data_Save
        '
        Me.Data_Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Data_Save.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Data_Save.Image = CType(resources.GetObject("Data_Save.Image"), System.Drawing.Image)
        Me.Data_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Data_Save.Name = "Data_Save"
        Me.Data_Save.Size = New System.Drawing.Size(23, 22)
        Me.Data_Save.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'COM_SETTEI
        '
        Me.COM_SETTEI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.COM_SETTEI.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.COM_SETTEI.Image = CType(resources.GetObject("COM_SETTEI.Image"), System.Drawing.Image)
        Me.COM_SETTEI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.COM_SETTEI.Name = "COM_SETTEI"
        Me.COM_SETTEI.Size = New System.Drawing.Size(23, 22)
        Me.COM_SETTEI.Text = "COM setup"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'PRM0_Text
        '
        Me.PRM0_Text.AutoCompleteCustomSource.AddRange(New String() {"30", "31", "32", "33", "84", "85", "86", "94", "95"})
        Me.PRM0_Text.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PRM0_Text.Items.AddRange(New Object() {"100: IBM2A5x10", "101: IBM2A5x20", "110: IBM2A10x20", "111: IBM2A10x30", "120: IBM2A16x32", "121: IBM2A16x48"})
        Me.PRM0_Text.Name = "PRM0_Text"
        Me.PRM0_Text.Size = New System.Drawing.Size(139, 25)
        Me.PRM0_Text.Text = "100: IBM2A5x10"
        '
        'I_PNT
        '
        Me.I_PNT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.I_PNT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.I_PNT.Image = CType(resources.GetObject("I_PNT.Image"), System.Drawing.Image)
        Me.I_PNT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.I_PNT.Name = "I_PNT"
        Me.I_PNT.Size = New System.Drawing.Size(23, 22)
        Me.I_PNT.Text = "Initializing point"
        '
        'I_PRM
        '
        Me.I_PRM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.I_PRM.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.I_PRM.Image = CType(resources.GetObject("I_PRM.Image"), System.Drawing.Image)
        Me.I_PRM.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.I_PRM.Name = "I_PRM"
        Me.I_PRM.Size = New System.Drawing.Size(23, 22)
        Me.I_PRM.Text = "Initializing parameter"
        '
        'I_ERR
        '
        Me.I_ERR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.I_ERR.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.I_ERR.Image = CType(resources.GetObject("I_ERR.Image"), System.Drawing.Image)
        Me.I_ERR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.I_ERR.Name = "I_ERR"
        Me.I_ERR.Size = New System.Drawing.Size(23, 22)
        Me.I_ERR.Text = "Initializing error history"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'W_PNT
        '
        Me.W_PNT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.W_PNT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.W_PNT.Image = CType(resources.GetObject("W_PNT.Image"), System.Drawing.Image)
        Me.W_PNT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.W_PNT.Name = "W_PNT"
        Me.W_PNT.Size = New System.Drawing.Size(23, 22)
        Me.W_PNT.Text = "Sending point"
        '
        'W_PRM
        '
        Me.W_PRM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.W_PRM.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.W_PRM.Image = CType(resources.GetObject("W_PRM.Image"), System.Drawing.Image)
        Me.W_PRM.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.W_PRM.Name = "W_PRM"
        Me.W_PRM.Size = New System.Drawing.Size(23, 22)
        Me.W_PRM.Text = "Sending parameter"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'PNT
        '
        Me.PNT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PNT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNT.Image = CType(resources.GetObject("PNT.Image"), System.Drawing.Image)
        Me.PNT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PNT.Name = "PNT"
        Me.PNT.Size = New System.Drawing.Size(23, 22)
        Me.PNT.Text = "Receiving point"
        '
        'PRM
        '
        Me.PRM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PRM.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PRM.Image = CType(resources.GetObject("PRM.Image"), System.Drawing.Image)
        Me.PRM.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PRM.Name = "PRM"
        Me.PRM.Size = New System.Drawing.Size(23, 22)
        Me.PRM.Text = "Receiving parameter"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'R_ERR
        '
        Me.R_ERR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.R_ERR.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.R_ERR.Image = CType(resources.GetObject("R_ERR.Image"), System.Drawing.Image)
        Me.R_ERR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.R_ERR.Name = "R_ERR"
        Me.R_ERR.Size = New System.Drawing.Size(23, 22)
        Me.R_ERR.Text = "Receiving error history"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'Ver
        '
        Me.Ver.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Ver.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ver.Image = CType(resources.GetObject("Ver.Image"), System.Drawing.Image)
        Me.Ver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Ver.Name = "Ver"
        Me.Ver.Size = New System.Drawing.Size(23, 22)
        Me.Ver.Text = "Obtaining Ver. information"
        '
        'POS
        '
        Me.POS.BackColor = System.Drawing.Color.PowderBlue
        Me.POS.Location = New System.Drawing.Point(1114, 66)
        Me.POS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.POS.Name = "POS"
        Me.POS.Size = New System.Drawing.Size(82, 25)
        Me.POS.TabIndex = 18
        Me.POS.Text = "POS"
        Me.POS.UseVisualStyleBackColor = False
        Me.POS.Visible = False
        '
        'DIO
        '
        Me.DIO.BackColor = System.Drawing.Color.PowderBlue
        Me.DIO.Location = New System.Drawing.Point(1114, 100)
        Me.DIO.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DIO.Name = "DIO"
        Me.DIO.Size = New System.Drawing.Size(82, 25)
        Me.DIO.TabIndex = 19
        Me.DIO.Text = "READ DIO"
        Me.DIO.UseVisualStyleBackColor = False
        Me.DIO.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox1.Controls.Add(Me.COMMAND_S)
        Me.GroupBox1.Controls.Add(Me.Freedom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Teach_Set)
        Me.GroupBox1.Controls.Add(Me.Kai)
        Me.GroupBox1.Controls.Add(Me.Hei)
        Me.GroupBox1.Controls.Add(Me.teach_label_mm)
        Me.GroupBox1.Controls.Add(Me.Teach_Pos)
        Me.GroupBox1.Location = New System.Drawing.Point(196, 303)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(396, 96)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Teaching"
        '
        'COMMAND_S
        '
        Me.COMMAND_S.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.COMMAND_S.Location = New System.Drawing.Point(297, 39)
        Me.COMMAND_S.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.COMMAND_S.Name = "COMMAND_S"
        Me.COMMAND_S.Size = New System.Drawing.Size(84, 49)
        Me.COMMAND_S.TabIndex = 23
        Me.COMMAND_S.Text = "Send command"
        Me.COMMAND_S.UseVisualStyleBackColor = False
        Me.COMMAND_S.Visible = False
        '
        'Freedom
        '
        Me.Freedom.Location = New System.Drawing.Point(281, 10)
        Me.Freedom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Freedom.Name = "Freedom"
        Me.Freedom.Size = New System.Drawing.Size(97, 21)
        Me.Freedom.TabIndex = 21
        Me.Freedom.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(181, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Send command"
        Me.Label1.Visible = False
        '
        'Teach_Set
        '
        Me.Teach_Set.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Teach_Set.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Teach_Set.Location = New System.Drawing.Point(215, 31)
        Me.Teach_Set.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Teach_Set.Name = "Teach_Set"
        Me.Teach_Set.Size = New System.Drawing.Size(75, 57)
        Me.Teach_Set.TabIndex = 16
        Me.Teach_Set.Text = "SET"
        Me.Teach_Set.UseVisualStyleBackColor = False
        '
        'Kai
        '
        Me.Kai.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Kai.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Kai.Location = New System.Drawing.Point(124, 22)
        Me.Kai.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Kai.Name = "Kai"
        Me.Kai.Size = New System.Drawing.Size(50, 31)
        Me.Kai.TabIndex = 15
        Me.Kai.Text = "+ side"
        Me.Kai.UseVisualStyleBackColor = False
        '
        'Hei
        '
        Me.Hei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Hei.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hei.Location = New System.Drawing.Point(37, 20)
        Me.Hei.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Hei.Name = "Hei"
        Me.Hei.Size = New System.Drawing.Size(50, 32)
        Me.Hei.TabIndex = 14
        Me.Hei.Text = "- side"
        Me.Hei.UseVisualStyleBackColor = False
        '
        'teach_label_mm
        '
        Me.teach_label_mm.AutoSize = True
        Me.teach_label_mm.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teach_label_mm.Location = New System.Drawing.Point(159, 70)
        Me.teach_label_mm.Name = "teach_label_mm"
        Me.teach_label_mm.Size = New System.Drawing.Size(32, 18)
        Me.teach_label_mm.TabIndex = 13
        Me.teach_label_mm.Text = "mm"
        '
        'Teach_Pos
        '
        Me.Teach_Pos.BackColor = System.Drawing.Color.White
        Me.Teach_Pos.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Teach_Pos.Location = New System.Drawing.Point(66, 56)
        Me.Teach_Pos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Teach_Pos.Multiline = True
        Me.Teach_Pos.Name = "Teach_Pos"
        Me.Teach_Pos.Size = New System.Drawing.Size(87, 32)
        Me.Teach_Pos.TabIndex = 12
        Me.Teach_Pos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripSeparator9, Me.COM_Hyouji, Me.ToolStripSeparator10, Me.Clock, Me.ToolStripSeparator11, Me.Clock_Hyouji})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 583)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(792, 25)
        Me.ToolStrip2.TabIndex = 23
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(105, 22)
        Me.ToolStripLabel2.Text = "K O G A N E I"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'COM_Hyouji
        '
        Me.COM_Hyouji.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.COM_Hyouji.Name = "COM_Hyouji"
        Me.COM_Hyouji.Size = New System.Drawing.Size(55, 22)
        Me.COM_Hyouji.Text = "COM1"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'Clock
        '
        Me.Clock.AutoSize = False
        Me.Clock.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Clock.Name = "Clock"
        Me.Clock.Size = New System.Drawing.Size(400, 22)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'Clock_Hyouji
        '
        Me.Clock_Hyouji.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Clock_Hyouji.Name = "Clock_Hyouji"
        Me.Clock_Hyouji.Size = New System.Drawing.Size(135, 22)
        Me.Clock_Hyouji.Text = "0000/00/00 00:00"
        '
        'NG_Box
        '
        Me.NG_Box.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NG_Box.Location = New System.Drawing.Point(598, 524)
        Me.NG_Box.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NG_Box.Multiline = True
        Me.NG_Box.Name = "NG_Box"
        Me.NG_Box.Size = New System.Drawing.Size(185, 54)
        Me.NG_Box.TabIndex = 25
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(614, 505)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(153, 15)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Displaying the latest error"
        '
        'ReceiveData
        '
        Me.ReceiveData.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReceiveData.Location = New System.Drawing.Point(602, 329)
        Me.ReceiveData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ReceiveData.Multiline = True
        Me.ReceiveData.Name = "ReceiveData"
        Me.ReceiveData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ReceiveData.Size = New System.Drawing.Size(181, 176)
        Me.ReceiveData.TabIndex = 24
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(595, 309)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(198, 15)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Displaying sent/received contents"
        '
        'Err_Rireki
        '
        Me.Err_Rireki.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Err_Rireki.Location = New System.Drawing.Point(824, 223)
        Me.Err_Rireki.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Err_Rireki.Multiline = True
        Me.Err_Rireki.Name = "Err_Rireki"
        Me.Err_Rireki.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Err_Rireki.Size = New System.Drawing.Size(203, 263)
        Me.Err_Rireki.TabIndex = 35
        Me.Err_Rireki.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(844, 185)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(139, 15)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "Displaying error history"
        Me.Label15.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "CSV files (*.csv)|*.csv"
        Me.OpenFileDialog1.InitialDirectory = "c:\"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "CSV files (*.csv)|*.csv"
        Me.SaveFileDialog1.InitialDirectory = "c:\"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Timer4
        '
        Me.Timer4.Interval = 50
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Timer5
        '
        Me.Timer5.Enabled = True
        Me.Timer5.Interval = 3000
        '
        'ADRS
        '
        Me.ADRS.FormattingEnabled = True
        Me.ADRS.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ADRS.Location = New System.Drawing.Point(844, 159)
        Me.ADRS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ADRS.Name = "ADRS"
        Me.ADRS.Size = New System.Drawing.Size(54, 23)
        Me.ADRS.TabIndex = 8
        Me.ADRS.Text = "0"
        Me.ADRS.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(844, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 15)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Act.No"
        Me.Label2.Visible = False
        '
        'Column1
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column1.HeaderText = "PRM No."
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 80
        '
        'Column2
        '
        Me.Column2.HeaderText = "Value"
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.HeaderText = "Input range"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 320
        '
        'Column4
        '
        Me.Column4.HeaderText = "Unit"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 160
        '
        'Column5
        '
        Me.Column5.HeaderText = "Initial value"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 120
        '
        'Column6
        '
        Me.Column6.HeaderText = "Description"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 280
        '
        'Main_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(792, 608)
        Me.Controls.Add(Me.NG_Box)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Err_Rireki)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ReceiveData)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DIO)
        Me.Controls.Add(Me.POS)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ADRS)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(979, 700)
        Me.Name = "Main_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IBM2A Series SupportSoft"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
