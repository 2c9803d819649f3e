<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainUI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainUI))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ReflectionLabel1 = New DevComponents.DotNetBar.Controls.ReflectionLabel()
        Me.INFO_CONTAINER = New System.Windows.Forms.TableLayoutPanel()
        Me.INFO_VERSION = New System.Windows.Forms.Label()
        Me.INFO_MODEL = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.INFO_NAME = New System.Windows.Forms.Label()
        Me.INFO_ADDRESS = New System.Windows.Forms.Label()
        Me.SPTAB = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.LoaderPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PageEnd = New DevComponents.Editors.IntegerInput()
        Me.Connect_BTN = New DevComponents.DotNetBar.ButtonX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PageStart = New DevComponents.Editors.IntegerInput()
        Me.ProgressPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
        Me.WLOG = New System.Windows.Forms.TextBox()
        Me.SuperTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.SchNoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChannelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StateDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DOWSDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScheduleTableBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Schedules = New PT1801_Info.Schedules()
        Me.ScheduleCreator = New System.Windows.Forms.TableLayoutPanel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ScheduleIndex = New DevComponents.Editors.IntegerInput()
        Me.seldays = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.sched_type = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Start_date = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ChannelNumber = New System.Windows.Forms.ComboBox()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ChannelState = New System.Windows.Forms.ComboBox()
        Me.schd_description = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TimeSelector_C = New PT1801_Info.TimerSelector()
        Me.Notification = New System.Windows.Forms.Panel()
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.UploadPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.LBL_UPLOAD = New System.Windows.Forms.Label()
        Me.ProgressBarX2 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.ER_LOGS = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SuperTabItem3 = New DevComponents.DotNetBar.SuperTabItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreFactoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.INFO_CONTAINER.SuspendLayout()
        CType(Me.SPTAB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPTAB.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.LoaderPanel.SuspendLayout()
        CType(Me.PageEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PageStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProgressPanel.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScheduleTableBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ScheduleCreator.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.ScheduleIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.UploadPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer)))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.SPTAB, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.MenuStrip1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1107, 766)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 376.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ReflectionLabel1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.INFO_CONTAINER, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 26)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1101, 98)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.logo20
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(139, 92)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ReflectionLabel1
        '
        Me.ReflectionLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReflectionLabel1.Location = New System.Drawing.Point(148, 3)
        Me.ReflectionLabel1.Name = "ReflectionLabel1"
        Me.ReflectionLabel1.Size = New System.Drawing.Size(574, 92)
        Me.ReflectionLabel1.TabIndex = 1
        Me.ReflectionLabel1.Text = "&nbsp;&nbsp;<b><font size=""+6""><i>PT1801</i>&nbsp;<font color=""#B02B2C"">Program " & _
            "Timer Configurator</font></font></b>"
        '
        'INFO_CONTAINER
        '
        Me.INFO_CONTAINER.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.INFO_CONTAINER.ColumnCount = 2
        Me.INFO_CONTAINER.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.40541!))
        Me.INFO_CONTAINER.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 74.59459!))
        Me.INFO_CONTAINER.Controls.Add(Me.INFO_VERSION, 1, 1)
        Me.INFO_CONTAINER.Controls.Add(Me.INFO_MODEL, 1, 0)
        Me.INFO_CONTAINER.Controls.Add(Me.Label9, 0, 0)
        Me.INFO_CONTAINER.Controls.Add(Me.Label12, 0, 1)
        Me.INFO_CONTAINER.Controls.Add(Me.Label13, 0, 2)
        Me.INFO_CONTAINER.Controls.Add(Me.Label14, 0, 3)
        Me.INFO_CONTAINER.Controls.Add(Me.INFO_NAME, 1, 2)
        Me.INFO_CONTAINER.Controls.Add(Me.INFO_ADDRESS, 1, 3)
        Me.INFO_CONTAINER.Dock = System.Windows.Forms.DockStyle.Fill
        Me.INFO_CONTAINER.Location = New System.Drawing.Point(728, 3)
        Me.INFO_CONTAINER.Name = "INFO_CONTAINER"
        Me.INFO_CONTAINER.RowCount = 4
        Me.INFO_CONTAINER.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 29.1411!))
        Me.INFO_CONTAINER.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.63158!))
        Me.INFO_CONTAINER.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 38.94737!))
        Me.INFO_CONTAINER.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.INFO_CONTAINER.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.INFO_CONTAINER.Size = New System.Drawing.Size(370, 92)
        Me.INFO_CONTAINER.TabIndex = 2
        Me.INFO_CONTAINER.Visible = False
        '
        'INFO_VERSION
        '
        Me.INFO_VERSION.AutoSize = True
        Me.INFO_VERSION.Dock = System.Windows.Forms.DockStyle.Fill
        Me.INFO_VERSION.Location = New System.Drawing.Point(98, 21)
        Me.INFO_VERSION.Name = "INFO_VERSION"
        Me.INFO_VERSION.Size = New System.Drawing.Size(268, 21)
        Me.INFO_VERSION.TabIndex = 2
        Me.INFO_VERSION.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'INFO_MODEL
        '
        Me.INFO_MODEL.AutoSize = True
        Me.INFO_MODEL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.INFO_MODEL.Location = New System.Drawing.Point(98, 1)
        Me.INFO_MODEL.Name = "INFO_MODEL"
        Me.INFO_MODEL.Size = New System.Drawing.Size(268, 19)
        Me.INFO_MODEL.TabIndex = 1
        Me.INFO_MODEL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(4, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 19)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Model"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(4, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 21)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Firmware Version"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(4, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 25)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Device Name"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(4, 69)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 22)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Address"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'INFO_NAME
        '
        Me.INFO_NAME.AutoSize = True
        Me.INFO_NAME.Dock = System.Windows.Forms.DockStyle.Fill
        Me.INFO_NAME.Location = New System.Drawing.Point(98, 43)
        Me.INFO_NAME.Name = "INFO_NAME"
        Me.INFO_NAME.Size = New System.Drawing.Size(268, 25)
        Me.INFO_NAME.TabIndex = 3
        Me.INFO_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'INFO_ADDRESS
        '
        Me.INFO_ADDRESS.AutoSize = True
        Me.INFO_ADDRESS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.INFO_ADDRESS.Location = New System.Drawing.Point(98, 69)
        Me.INFO_ADDRESS.Name = "INFO_ADDRESS"
        Me.INFO_ADDRESS.Size = New System.Drawing.Size(268, 22)
        Me.INFO_ADDRESS.TabIndex = 3
        Me.INFO_ADDRESS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SPTAB
        '
        Me.SPTAB.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.SPTAB.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.SPTAB.ControlBox.MenuBox.Name = ""
        Me.SPTAB.ControlBox.Name = ""
        Me.SPTAB.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SPTAB.ControlBox.MenuBox, Me.SPTAB.ControlBox.CloseBox})
        Me.SPTAB.Controls.Add(Me.SuperTabControlPanel1)
        Me.SPTAB.Controls.Add(Me.SuperTabControlPanel2)
        Me.SPTAB.Controls.Add(Me.SuperTabControlPanel3)
        Me.SPTAB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SPTAB.ForeColor = System.Drawing.Color.Black
        Me.SPTAB.Location = New System.Drawing.Point(3, 130)
        Me.SPTAB.Name = "SPTAB"
        Me.SPTAB.ReorderTabsEnabled = True
        Me.SPTAB.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SPTAB.SelectedTabIndex = 0
        Me.SPTAB.Size = New System.Drawing.Size(1101, 633)
        Me.SPTAB.TabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPTAB.TabIndex = 1
        Me.SPTAB.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem1, Me.SuperTabItem2, Me.SuperTabItem3})
        Me.SPTAB.TabsVisible = False
        Me.SPTAB.Text = "SuperTabControl1"
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.TableLayoutPanel3)
        Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(1101, 633)
        Me.SuperTabControlPanel1.TabIndex = 1
        Me.SuperTabControlPanel1.TabItem = Me.SuperTabItem1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 626.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.WLOG, 1, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1101, 633)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.LoaderPanel, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ProgressPanel, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.WarningBox1, 0, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(240, 262)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(620, 109)
        Me.TableLayoutPanel5.TabIndex = 5
        '
        'LoaderPanel
        '
        Me.LoaderPanel.BackColor = System.Drawing.Color.Transparent
        Me.LoaderPanel.ColumnCount = 6
        Me.LoaderPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.LoaderPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.LoaderPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.LoaderPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.LoaderPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LoaderPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 129.0!))
        Me.LoaderPanel.Controls.Add(Me.Label7, 0, 0)
        Me.LoaderPanel.Controls.Add(Me.PageEnd, 3, 0)
        Me.LoaderPanel.Controls.Add(Me.Connect_BTN, 5, 0)
        Me.LoaderPanel.Controls.Add(Me.Label8, 2, 0)
        Me.LoaderPanel.Controls.Add(Me.PageStart, 1, 0)
        Me.LoaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LoaderPanel.Location = New System.Drawing.Point(3, 3)
        Me.LoaderPanel.Name = "LoaderPanel"
        Me.LoaderPanel.RowCount = 1
        Me.LoaderPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LoaderPanel.Size = New System.Drawing.Size(614, 30)
        Me.LoaderPanel.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 30)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Start Page"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PageEnd
        '
        Me.PageEnd.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.PageEnd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PageEnd.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.PageEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageEnd.Location = New System.Drawing.Point(233, 3)
        Me.PageEnd.MaxValue = 25
        Me.PageEnd.MinValue = 1
        Me.PageEnd.Name = "PageEnd"
        Me.PageEnd.ShowUpDown = True
        Me.PageEnd.Size = New System.Drawing.Size(49, 23)
        Me.PageEnd.TabIndex = 2
        Me.PageEnd.Value = 5
        '
        'Connect_BTN
        '
        Me.Connect_BTN.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Connect_BTN.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Connect_BTN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Connect_BTN.Location = New System.Drawing.Point(488, 3)
        Me.Connect_BTN.Name = "Connect_BTN"
        Me.Connect_BTN.Size = New System.Drawing.Size(123, 24)
        Me.Connect_BTN.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Connect_BTN.TabIndex = 7
        Me.Connect_BTN.Text = "Connect"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(150, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 30)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "End Page"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PageStart
        '
        Me.PageStart.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.PageStart.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PageStart.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.PageStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageStart.Location = New System.Drawing.Point(96, 3)
        Me.PageStart.MaxValue = 25
        Me.PageStart.MinValue = 1
        Me.PageStart.Name = "PageStart"
        Me.PageStart.ShowUpDown = True
        Me.PageStart.Size = New System.Drawing.Size(48, 23)
        Me.PageStart.TabIndex = 2
        Me.PageStart.Value = 1
        '
        'ProgressPanel
        '
        Me.ProgressPanel.ColumnCount = 2
        Me.ProgressPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.ProgressPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ProgressPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ProgressPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ProgressPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ProgressPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ProgressPanel.Controls.Add(Me.Label6, 0, 0)
        Me.ProgressPanel.Controls.Add(Me.ProgressBarX1, 1, 0)
        Me.ProgressPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressPanel.Location = New System.Drawing.Point(3, 39)
        Me.ProgressPanel.Name = "ProgressPanel"
        Me.ProgressPanel.RowCount = 1
        Me.ProgressPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ProgressPanel.Size = New System.Drawing.Size(614, 32)
        Me.ProgressPanel.TabIndex = 7
        Me.ProgressPanel.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 32)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Loading"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBarX1.Location = New System.Drawing.Point(72, 3)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(539, 26)
        Me.ProgressBarX1.TabIndex = 1
        Me.ProgressBarX1.Text = "ProgressBarX1"
        '
        'WarningBox1
        '
        Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.WarningBox1.CloseButtonVisible = False
        Me.WarningBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WarningBox1.ForeColor = System.Drawing.Color.Black
        Me.WarningBox1.Image = CType(resources.GetObject("WarningBox1.Image"), System.Drawing.Image)
        Me.WarningBox1.Location = New System.Drawing.Point(3, 77)
        Me.WarningBox1.Name = "WarningBox1"
        Me.WarningBox1.OptionsButtonVisible = False
        Me.WarningBox1.Size = New System.Drawing.Size(614, 29)
        Me.WarningBox1.TabIndex = 3
        Me.WarningBox1.Text = "<b>Warning Box</b> No Active Serial Port Found !"
        '
        'WLOG
        '
        Me.WLOG.Dock = System.Windows.Forms.DockStyle.Top
        Me.WLOG.Location = New System.Drawing.Point(240, 377)
        Me.WLOG.Multiline = True
        Me.WLOG.Name = "WLOG"
        Me.WLOG.Size = New System.Drawing.Size(620, 127)
        Me.WLOG.TabIndex = 6
        Me.WLOG.Visible = False
        '
        'SuperTabItem1
        '
        Me.SuperTabItem1.AttachedControl = Me.SuperTabControlPanel1
        Me.SuperTabItem1.GlobalItem = False
        Me.SuperTabItem1.Name = "SuperTabItem1"
        Me.SuperTabItem1.Text = "Connection"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.TableLayoutPanel6)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(1101, 608)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem2
        Me.SuperTabControlPanel2.Visible = False
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 236.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel11, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ScheduleCreator, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1101, 608)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.39225!))
        Me.TableLayoutPanel11.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(239, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(859, 602)
        Me.TableLayoutPanel11.TabIndex = 2
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SchNoDataGridViewTextBoxColumn, Me.ChannelDataGridViewTextBoxColumn, Me.StateDataGridViewTextBoxColumn, Me.TimeDataGridViewTextBoxColumn, Me.DateDataGridViewTextBoxColumn, Me.DOWSDataGridViewTextBoxColumn, Me.DescriptionDataGridViewTextBoxColumn})
        Me.DataGridView1.DataSource = Me.ScheduleTableBindingSource1
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.RowHeadersWidth = 4
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(853, 596)
        Me.DataGridView1.TabIndex = 0
        '
        'SchNoDataGridViewTextBoxColumn
        '
        Me.SchNoDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SchNoDataGridViewTextBoxColumn.DataPropertyName = "SchNo"
        Me.SchNoDataGridViewTextBoxColumn.HeaderText = "Sch No"
        Me.SchNoDataGridViewTextBoxColumn.Name = "SchNoDataGridViewTextBoxColumn"
        Me.SchNoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ChannelDataGridViewTextBoxColumn
        '
        Me.ChannelDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ChannelDataGridViewTextBoxColumn.DataPropertyName = "Channel"
        Me.ChannelDataGridViewTextBoxColumn.FillWeight = 80.0!
        Me.ChannelDataGridViewTextBoxColumn.HeaderText = "Channel"
        Me.ChannelDataGridViewTextBoxColumn.Name = "ChannelDataGridViewTextBoxColumn"
        Me.ChannelDataGridViewTextBoxColumn.ReadOnly = True
        '
        'StateDataGridViewTextBoxColumn
        '
        Me.StateDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.StateDataGridViewTextBoxColumn.DataPropertyName = "State"
        Me.StateDataGridViewTextBoxColumn.HeaderText = "State"
        Me.StateDataGridViewTextBoxColumn.Name = "StateDataGridViewTextBoxColumn"
        Me.StateDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TimeDataGridViewTextBoxColumn
        '
        Me.TimeDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TimeDataGridViewTextBoxColumn.DataPropertyName = "Time"
        Me.TimeDataGridViewTextBoxColumn.FillWeight = 150.0!
        Me.TimeDataGridViewTextBoxColumn.HeaderText = "Time"
        Me.TimeDataGridViewTextBoxColumn.Name = "TimeDataGridViewTextBoxColumn"
        Me.TimeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DateDataGridViewTextBoxColumn
        '
        Me.DateDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DateDataGridViewTextBoxColumn.DataPropertyName = "Date"
        Me.DateDataGridViewTextBoxColumn.FillWeight = 150.0!
        Me.DateDataGridViewTextBoxColumn.HeaderText = "Date"
        Me.DateDataGridViewTextBoxColumn.Name = "DateDataGridViewTextBoxColumn"
        Me.DateDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DOWSDataGridViewTextBoxColumn
        '
        Me.DOWSDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DOWSDataGridViewTextBoxColumn.DataPropertyName = "DOWS"
        Me.DOWSDataGridViewTextBoxColumn.FillWeight = 300.0!
        Me.DOWSDataGridViewTextBoxColumn.HeaderText = "Recurring Days"
        Me.DOWSDataGridViewTextBoxColumn.Name = "DOWSDataGridViewTextBoxColumn"
        Me.DOWSDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescriptionDataGridViewTextBoxColumn
        '
        Me.DescriptionDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DescriptionDataGridViewTextBoxColumn.DataPropertyName = "Description"
        Me.DescriptionDataGridViewTextBoxColumn.FillWeight = 250.0!
        Me.DescriptionDataGridViewTextBoxColumn.HeaderText = "Description"
        Me.DescriptionDataGridViewTextBoxColumn.Name = "DescriptionDataGridViewTextBoxColumn"
        Me.DescriptionDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ScheduleTableBindingSource1
        '
        Me.ScheduleTableBindingSource1.DataMember = "ScheduleTable"
        Me.ScheduleTableBindingSource1.DataSource = Me.Schedules
        '
        'Schedules
        '
        Me.Schedules.DataSetName = "Schedules"
        Me.Schedules.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ScheduleCreator
        '
        Me.ScheduleCreator.ColumnCount = 1
        Me.ScheduleCreator.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ScheduleCreator.Controls.Add(Me.Button3, 0, 13)
        Me.ScheduleCreator.Controls.Add(Me.CheckBox1, 0, 12)
        Me.ScheduleCreator.Controls.Add(Me.TableLayoutPanel8, 0, 2)
        Me.ScheduleCreator.Controls.Add(Me.seldays, 0, 6)
        Me.ScheduleCreator.Controls.Add(Me.TableLayoutPanel10, 0, 1)
        Me.ScheduleCreator.Controls.Add(Me.TableLayoutPanel9, 0, 5)
        Me.ScheduleCreator.Controls.Add(Me.Label3, 0, 0)
        Me.ScheduleCreator.Controls.Add(Me.TableLayoutPanel7, 0, 3)
        Me.ScheduleCreator.Controls.Add(Me.ButtonX1, 0, 9)
        Me.ScheduleCreator.Controls.Add(Me.TableLayoutPanel13, 0, 4)
        Me.ScheduleCreator.Controls.Add(Me.schd_description, 0, 7)
        Me.ScheduleCreator.Controls.Add(Me.TimeSelector_C, 0, 6)
        Me.ScheduleCreator.Controls.Add(Me.Notification, 0, 11)
        Me.ScheduleCreator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScheduleCreator.Location = New System.Drawing.Point(3, 3)
        Me.ScheduleCreator.Name = "ScheduleCreator"
        Me.ScheduleCreator.RowCount = 14
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.ScheduleCreator.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.ScheduleCreator.Size = New System.Drawing.Size(230, 602)
        Me.ScheduleCreator.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Location = New System.Drawing.Point(3, 565)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(224, 34)
        Me.Button3.TabIndex = 10
        Me.Button3.Text = "Refresh  Schedule"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1.Location = New System.Drawing.Point(3, 542)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(224, 17)
        Me.CheckBox1.TabIndex = 9
        Me.CheckBox1.Text = "Keep Description"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.ScheduleIndex, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 67)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(224, 26)
        Me.TableLayoutPanel8.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 26)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Schedule Index"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ScheduleIndex
        '
        Me.ScheduleIndex.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.ScheduleIndex.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ScheduleIndex.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.ScheduleIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScheduleIndex.Location = New System.Drawing.Point(91, 3)
        Me.ScheduleIndex.MaxValue = 255
        Me.ScheduleIndex.MinValue = 1
        Me.ScheduleIndex.Name = "ScheduleIndex"
        Me.ScheduleIndex.ShowUpDown = True
        Me.ScheduleIndex.Size = New System.Drawing.Size(130, 20)
        Me.ScheduleIndex.TabIndex = 101
        Me.ScheduleIndex.Value = 1
        '
        'seldays
        '
        Me.seldays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.seldays.FormattingEnabled = True
        Me.seldays.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.seldays.Location = New System.Drawing.Point(3, 266)
        Me.seldays.Name = "seldays"
        Me.seldays.Size = New System.Drawing.Size(224, 116)
        Me.seldays.TabIndex = 6
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.sched_type, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 36)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(224, 25)
        Me.TableLayoutPanel10.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 25)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Schedule Type"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sched_type
        '
        Me.sched_type.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sched_type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sched_type.FormattingEnabled = True
        Me.sched_type.Items.AddRange(New Object() {"On Date", "Recurring"})
        Me.sched_type.Location = New System.Drawing.Point(91, 3)
        Me.sched_type.Name = "sched_type"
        Me.sched_type.Size = New System.Drawing.Size(130, 21)
        Me.sched_type.TabIndex = 100
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.35125!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 61.64875!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Start_date, 1, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 165)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(224, 1)
        Me.TableLayoutPanel9.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 1)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Start_date
        '
        Me.Start_date.Location = New System.Drawing.Point(88, 3)
        Me.Start_date.Name = "Start_date"
        Me.Start_date.Size = New System.Drawing.Size(133, 20)
        Me.Start_date.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 33)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Create Schedule"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.ChannelNumber, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 99)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(224, 27)
        Me.TableLayoutPanel7.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 27)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Channel"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChannelNumber
        '
        Me.ChannelNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChannelNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChannelNumber.FormattingEnabled = True
        Me.ChannelNumber.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "MWEST"})
        Me.ChannelNumber.Location = New System.Drawing.Point(91, 3)
        Me.ChannelNumber.Name = "ChannelNumber"
        Me.ChannelNumber.Size = New System.Drawing.Size(130, 21)
        Me.ChannelNumber.TabIndex = 102
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX1.Location = New System.Drawing.Point(3, 417)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(224, 31)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 8
        Me.ButtonX1.Text = "Create Schedule"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.ChannelState, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 132)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(224, 27)
        Me.TableLayoutPanel13.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 27)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Channel State"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChannelState
        '
        Me.ChannelState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChannelState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChannelState.FormattingEnabled = True
        Me.ChannelState.Items.AddRange(New Object() {"SKIP", "ON", "OFF", "PULSE"})
        Me.ChannelState.Location = New System.Drawing.Point(91, 3)
        Me.ChannelState.Name = "ChannelState"
        Me.ChannelState.Size = New System.Drawing.Size(130, 21)
        Me.ChannelState.TabIndex = 103
        '
        'schd_description
        '
        '
        '
        '
        Me.schd_description.Border.Class = "TextBoxBorder"
        Me.schd_description.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.schd_description.Dock = System.Windows.Forms.DockStyle.Fill
        Me.schd_description.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.schd_description.Location = New System.Drawing.Point(3, 388)
        Me.schd_description.Name = "schd_description"
        Me.schd_description.PreventEnterBeep = True
        Me.schd_description.Size = New System.Drawing.Size(224, 23)
        Me.schd_description.TabIndex = 7
        Me.schd_description.WatermarkText = "Schedule Description"
        '
        'TimeSelector_C
        '
        Me.TimeSelector_C.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TimeSelector_C.Location = New System.Drawing.Point(3, 165)
        Me.TimeSelector_C.Name = "TimeSelector_C"
        Me.TimeSelector_C.SelectedDateTime = System.TimeSpan.Parse("18:15:17")
        Me.TimeSelector_C.Size = New System.Drawing.Size(224, 95)
        Me.TimeSelector_C.TabIndex = 5
        '
        'Notification
        '
        Me.Notification.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Notification.Location = New System.Drawing.Point(3, 474)
        Me.Notification.Name = "Notification"
        Me.Notification.Size = New System.Drawing.Size(224, 62)
        Me.Notification.TabIndex = 11
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.Name = "SuperTabItem2"
        Me.SuperTabItem2.Text = "PT1801 APP"
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.TableLayoutPanel14)
        Me.SuperTabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.Size = New System.Drawing.Size(1101, 608)
        Me.SuperTabControlPanel3.TabIndex = 0
        Me.SuperTabControlPanel3.TabItem = Me.SuperTabItem3
        Me.SuperTabControlPanel3.Visible = False
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel14.ColumnCount = 3
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 507.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel15, 1, 1)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 3
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(1101, 608)
        Me.TableLayoutPanel14.TabIndex = 5
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.UploadPanel, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.ER_LOGS, 0, 1)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(300, 251)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 2
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(501, 105)
        Me.TableLayoutPanel15.TabIndex = 5
        '
        'UploadPanel
        '
        Me.UploadPanel.ColumnCount = 2
        Me.UploadPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.UploadPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.UploadPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.UploadPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.UploadPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.UploadPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.UploadPanel.Controls.Add(Me.LBL_UPLOAD, 0, 0)
        Me.UploadPanel.Controls.Add(Me.ProgressBarX2, 1, 0)
        Me.UploadPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UploadPanel.Location = New System.Drawing.Point(3, 3)
        Me.UploadPanel.Name = "UploadPanel"
        Me.UploadPanel.RowCount = 1
        Me.UploadPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.UploadPanel.Size = New System.Drawing.Size(495, 26)
        Me.UploadPanel.TabIndex = 7
        '
        'LBL_UPLOAD
        '
        Me.LBL_UPLOAD.AutoSize = True
        Me.LBL_UPLOAD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBL_UPLOAD.Location = New System.Drawing.Point(3, 0)
        Me.LBL_UPLOAD.Name = "LBL_UPLOAD"
        Me.LBL_UPLOAD.Size = New System.Drawing.Size(111, 26)
        Me.LBL_UPLOAD.TabIndex = 0
        Me.LBL_UPLOAD.Text = "Uploading Settings"
        Me.LBL_UPLOAD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBarX2
        '
        Me.ProgressBarX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBarX2.Location = New System.Drawing.Point(120, 3)
        Me.ProgressBarX2.Name = "ProgressBarX2"
        Me.ProgressBarX2.Size = New System.Drawing.Size(372, 20)
        Me.ProgressBarX2.TabIndex = 1
        Me.ProgressBarX2.Text = "ProgressBarX2"
        '
        'ER_LOGS
        '
        '
        '
        '
        Me.ER_LOGS.Border.Class = "TextBoxBorder"
        Me.ER_LOGS.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ER_LOGS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ER_LOGS.Location = New System.Drawing.Point(3, 35)
        Me.ER_LOGS.Multiline = True
        Me.ER_LOGS.Name = "ER_LOGS"
        Me.ER_LOGS.PreventEnterBeep = True
        Me.ER_LOGS.Size = New System.Drawing.Size(495, 67)
        Me.ER_LOGS.TabIndex = 8
        Me.ER_LOGS.WatermarkText = "Error Logs"
        '
        'SuperTabItem3
        '
        Me.SuperTabItem3.AttachedControl = Me.SuperTabControlPanel3
        Me.SuperTabItem3.GlobalItem = False
        Me.SuperTabItem3.Name = "SuperTabItem3"
        Me.SuperTabItem3.Text = "Upload Progress"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1107, 23)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportSettingsToolStripMenuItem, Me.ImportSettingsToolStripMenuItem, Me.ScheduleReportToolStripMenuItem, Me.RestoreFactoryToolStripMenuItem, Me.DisconnectToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 19)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExportSettingsToolStripMenuItem
        '
        Me.ExportSettingsToolStripMenuItem.Name = "ExportSettingsToolStripMenuItem"
        Me.ExportSettingsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ExportSettingsToolStripMenuItem.Text = "Save Settings"
        '
        'ImportSettingsToolStripMenuItem
        '
        Me.ImportSettingsToolStripMenuItem.Name = "ImportSettingsToolStripMenuItem"
        Me.ImportSettingsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ImportSettingsToolStripMenuItem.Text = "Restore Settings"
        '
        'ScheduleReportToolStripMenuItem
        '
        Me.ScheduleReportToolStripMenuItem.Name = "ScheduleReportToolStripMenuItem"
        Me.ScheduleReportToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ScheduleReportToolStripMenuItem.Text = "Schedule Report"
        '
        'RestoreFactoryToolStripMenuItem
        '
        Me.RestoreFactoryToolStripMenuItem.Name = "RestoreFactoryToolStripMenuItem"
        Me.RestoreFactoryToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RestoreFactoryToolStripMenuItem.Text = "Restore Factory"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DisconnectToolStripMenuItem.Text = "Disconnect"
        '
        'BackgroundWorker1
        '
        '
        'MainUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1107, 766)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PT1801 - Program Timer Configurator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.INFO_CONTAINER.ResumeLayout(False)
        Me.INFO_CONTAINER.PerformLayout()
        CType(Me.SPTAB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPTAB.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.LoaderPanel.ResumeLayout(False)
        Me.LoaderPanel.PerformLayout()
        CType(Me.PageEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PageStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProgressPanel.ResumeLayout(False)
        Me.ProgressPanel.PerformLayout()
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScheduleTableBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ScheduleCreator.ResumeLayout(False)
        Me.ScheduleCreator.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.ScheduleIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.UploadPanel.ResumeLayout(False)
        Me.UploadPanel.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents ReflectionLabel1 As DevComponents.DotNetBar.Controls.ReflectionLabel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LoaderPanel As System.Windows.Forms.TableLayoutPanel
    Private WithEvents SPTAB As DevComponents.DotNetBar.SuperTabControl
    Private WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents SuperTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
    Private WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents SuperTabItem2 As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents PageStart As DevComponents.Editors.IntegerInput
    Private WithEvents PageEnd As DevComponents.Editors.IntegerInput
    Private WithEvents ScheduleIndex As DevComponents.Editors.IntegerInput
    Private WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Private WithEvents schd_description As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents SuperTabControlPanel3 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents SuperTabItem3 As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents ER_LOGS As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents Connect_BTN As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Schedules As PT1801_Info.Schedules
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ScheduleTableBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ProgressPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ScheduleCreator As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents seldays As System.Windows.Forms.CheckedListBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sched_type As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Start_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ChannelState As System.Windows.Forms.ComboBox
    Friend WithEvents INFO_CONTAINER As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents INFO_VERSION As System.Windows.Forms.Label
    Friend WithEvents INFO_MODEL As System.Windows.Forms.Label
    Friend WithEvents INFO_NAME As System.Windows.Forms.Label
    Friend WithEvents INFO_ADDRESS As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TimeSelector_C As PT1801_Info.TimerSelector
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScheduleReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UploadPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ProgressBarX2 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SchNoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChannelDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DOWSDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChannelNumber As System.Windows.Forms.ComboBox
    Friend WithEvents Notification As System.Windows.Forms.Panel
    Friend WithEvents WLOG As System.Windows.Forms.TextBox
    Friend WithEvents RestoreFactoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LBL_UPLOAD As System.Windows.Forms.Label
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
