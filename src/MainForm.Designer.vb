<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowHideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblSelectCPU = New System.Windows.Forms.Label()
        Me.cmbCPUSelect = New System.Windows.Forms.ComboBox()
        Me.lblCores = New System.Windows.Forms.Label()
        Me.lblThreads = New System.Windows.Forms.Label()
        Me.grpProcessorInfo = New System.Windows.Forms.GroupBox()
        Me.lblTDPValue = New System.Windows.Forms.Label()
        Me.lblTDP = New System.Windows.Forms.Label()
        Me.lblCPUIDValue = New System.Windows.Forms.Label()
        Me.lblCPUID = New System.Windows.Forms.Label()
        Me.lblLithographyValue = New System.Windows.Forms.Label()
        Me.lblLithography = New System.Windows.Forms.Label()
        Me.lblRevisionValue = New System.Windows.Forms.Label()
        Me.lblRevision = New System.Windows.Forms.Label()
        Me.lblVIDValue = New System.Windows.Forms.Label()
        Me.lblVID = New System.Windows.Forms.Label()
        Me.lblFrequencyValue = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.lblPlatformValue = New System.Windows.Forms.Label()
        Me.lblPlatform = New System.Windows.Forms.Label()
        Me.lblModelValue = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.grpTemperatureReadings = New System.Windows.Forms.GroupBox()
        Me.dgvTemperatures = New System.Windows.Forms.DataGridView()
        Me.ColCoreName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPower = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTjMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCurrent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColLoad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblVersionStrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.picAppIcon = New System.Windows.Forms.PictureBox()
        Me.lblAppName = New System.Windows.Forms.Label()
        Me.lblAppDesc = New System.Windows.Forms.Label()
        Me.pnlDivider = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAvgTemp = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotalPower = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.grpProcessorInfo.SuspendLayout()
        Me.grpTemperatureReadings.SuspendLayout()
        CType(Me.dgvTemperatures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(511, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem, Me.ShowHideToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'ShowHideToolStripMenuItem
        '
        Me.ShowHideToolStripMenuItem.Name = "ShowHideToolStripMenuItem"
        Me.ShowHideToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ShowHideToolStripMenuItem.Text = "Show/Hide"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(130, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.White
        Me.pnlHeader.Controls.Add(Me.picAppIcon)
        Me.pnlHeader.Controls.Add(Me.lblAppName)
        Me.pnlHeader.Controls.Add(Me.lblAppDesc)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 24)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(511, 60)
        Me.pnlHeader.TabIndex = 20
        '
        'picAppIcon
        '
        Me.picAppIcon.Location = New System.Drawing.Point(12, 14)
        Me.picAppIcon.Name = "picAppIcon"
        Me.picAppIcon.Size = New System.Drawing.Size(32, 32)
        Me.picAppIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAppIcon.TabIndex = 0
        Me.picAppIcon.TabStop = False
        '
        'lblAppName
        '
        Me.lblAppName.AutoSize = False
        Me.lblAppName.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblAppName.Location = New System.Drawing.Point(54, 8)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(445, 20)
        Me.lblAppName.TabIndex = 1
        Me.lblAppName.Text = "ThermaSense"
        '
        'lblAppDesc
        '
        Me.lblAppDesc.AutoSize = False
        Me.lblAppDesc.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblAppDesc.ForeColor = System.Drawing.Color.DimGray
        Me.lblAppDesc.Location = New System.Drawing.Point(54, 30)
        Me.lblAppDesc.Name = "lblAppDesc"
        Me.lblAppDesc.Size = New System.Drawing.Size(445, 20)
        Me.lblAppDesc.TabIndex = 2
        Me.lblAppDesc.Text = "Real-time per-core CPU temperature, power and clock monitor"
        '
        'pnlDivider
        '
        Me.pnlDivider.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDivider.Location = New System.Drawing.Point(0, 84)
        Me.pnlDivider.Name = "pnlDivider"
        Me.pnlDivider.Size = New System.Drawing.Size(511, 1)
        Me.pnlDivider.TabIndex = 21
        '
        'lblSelectCPU
        '
        Me.lblSelectCPU.AutoSize = True
        Me.lblSelectCPU.Location = New System.Drawing.Point(10, 99)
        Me.lblSelectCPU.Name = "lblSelectCPU"
        Me.lblSelectCPU.Size = New System.Drawing.Size(67, 15)
        Me.lblSelectCPU.TabIndex = 1
        Me.lblSelectCPU.Text = "Select CPU:"
        '
        'cmbCPUSelect
        '
        Me.cmbCPUSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCPUSelect.FormattingEnabled = True
        Me.cmbCPUSelect.Location = New System.Drawing.Point(84, 96)
        Me.cmbCPUSelect.Name = "cmbCPUSelect"
        Me.cmbCPUSelect.Size = New System.Drawing.Size(106, 23)
        Me.cmbCPUSelect.TabIndex = 2
        '
        'lblCores
        '
        Me.lblCores.AutoSize = True
        Me.lblCores.Location = New System.Drawing.Point(219, 99)
        Me.lblCores.Name = "lblCores"
        Me.lblCores.Size = New System.Drawing.Size(60, 15)
        Me.lblCores.TabIndex = 3
        Me.lblCores.Text = "10 Core(s)"
        '
        'lblThreads
        '
        Me.lblThreads.AutoSize = True
        Me.lblThreads.Location = New System.Drawing.Point(306, 99)
        Me.lblThreads.Name = "lblThreads"
        Me.lblThreads.Size = New System.Drawing.Size(72, 15)
        Me.lblThreads.TabIndex = 4
        Me.lblThreads.Text = "20 Thread(s)"
        '
        'grpProcessorInfo
        '
        Me.grpProcessorInfo.Controls.Add(Me.lblTDPValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblTDP)
        Me.grpProcessorInfo.Controls.Add(Me.lblCPUIDValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblCPUID)
        Me.grpProcessorInfo.Controls.Add(Me.lblLithographyValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblLithography)
        Me.grpProcessorInfo.Controls.Add(Me.lblRevisionValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblRevision)
        Me.grpProcessorInfo.Controls.Add(Me.lblVIDValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblVID)
        Me.grpProcessorInfo.Controls.Add(Me.lblFrequencyValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblFrequency)
        Me.grpProcessorInfo.Controls.Add(Me.lblPlatformValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblPlatform)
        Me.grpProcessorInfo.Controls.Add(Me.lblModelValue)
        Me.grpProcessorInfo.Controls.Add(Me.lblModel)
        Me.grpProcessorInfo.Location = New System.Drawing.Point(13, 127)
        Me.grpProcessorInfo.Name = "grpProcessorInfo"
        Me.grpProcessorInfo.Size = New System.Drawing.Size(487, 141)
        Me.grpProcessorInfo.TabIndex = 5
        Me.grpProcessorInfo.TabStop = False
        Me.grpProcessorInfo.Text = "Processor Information"
        '
        'lblTDPValue
        '
        Me.lblTDPValue.AutoSize = True
        Me.lblTDPValue.Location = New System.Drawing.Point(394, 108)
        Me.lblTDPValue.Name = "lblTDPValue"
        Me.lblTDPValue.Size = New System.Drawing.Size(67, 15)
        Me.lblTDPValue.TabIndex = 15
        Me.lblTDPValue.Text = "125.0 Watts"
        '
        'lblTDP
        '
        Me.lblTDP.AutoSize = True
        Me.lblTDP.Location = New System.Drawing.Point(359, 108)
        Me.lblTDP.Name = "lblTDP"
        Me.lblTDP.Size = New System.Drawing.Size(32, 15)
        Me.lblTDP.TabIndex = 14
        Me.lblTDP.Text = "TDP:"
        '
        'lblCPUIDValue
        '
        Me.lblCPUIDValue.AutoSize = True
        Me.lblCPUIDValue.Location = New System.Drawing.Point(88, 108)
        Me.lblCPUIDValue.Name = "lblCPUIDValue"
        Me.lblCPUIDValue.Size = New System.Drawing.Size(50, 15)
        Me.lblCPUIDValue.TabIndex = 13
        Me.lblCPUIDValue.Text = "0xA0655"
        '
        'lblCPUID
        '
        Me.lblCPUID.AutoSize = True
        Me.lblCPUID.Location = New System.Drawing.Point(18, 108)
        Me.lblCPUID.Name = "lblCPUID"
        Me.lblCPUID.Size = New System.Drawing.Size(44, 15)
        Me.lblCPUID.TabIndex = 12
        Me.lblCPUID.Text = "CPUID:"
        '
        'lblLithographyValue
        '
        Me.lblLithographyValue.AutoSize = True
        Me.lblLithographyValue.Location = New System.Drawing.Point(429, 80)
        Me.lblLithographyValue.Name = "lblLithographyValue"
        Me.lblLithographyValue.Size = New System.Drawing.Size(37, 15)
        Me.lblLithographyValue.TabIndex = 11
        Me.lblLithographyValue.Text = "14nm"
        '
        'lblLithography
        '
        Me.lblLithography.AutoSize = True
        Me.lblLithography.Location = New System.Drawing.Point(359, 80)
        Me.lblLithography.Name = "lblLithography"
        Me.lblLithography.Size = New System.Drawing.Size(74, 15)
        Me.lblLithography.TabIndex = 10
        Me.lblLithography.Text = "Lithography:"
        '
        'lblRevisionValue
        '
        Me.lblRevisionValue.AutoSize = True
        Me.lblRevisionValue.Location = New System.Drawing.Point(88, 80)
        Me.lblRevisionValue.Name = "lblRevisionValue"
        Me.lblRevisionValue.Size = New System.Drawing.Size(22, 15)
        Me.lblRevisionValue.TabIndex = 9
        Me.lblRevisionValue.Text = "Q0"
        '
        'lblRevision
        '
        Me.lblRevision.AutoSize = True
        Me.lblRevision.Location = New System.Drawing.Point(18, 80)
        Me.lblRevision.Name = "lblRevision"
        Me.lblRevision.Size = New System.Drawing.Size(54, 15)
        Me.lblRevision.TabIndex = 8
        Me.lblRevision.Text = "Revision:"
        '
        'lblVIDValue
        '
        Me.lblVIDValue.AutoSize = True
        Me.lblVIDValue.Location = New System.Drawing.Point(394, 52)
        Me.lblVIDValue.Name = "lblVIDValue"
        Me.lblVIDValue.Size = New System.Drawing.Size(50, 15)
        Me.lblVIDValue.TabIndex = 7
        Me.lblVIDValue.Text = "1.3102 V"
        '
        'lblVID
        '
        Me.lblVID.AutoSize = True
        Me.lblVID.Location = New System.Drawing.Point(359, 52)
        Me.lblVID.Name = "lblVID"
        Me.lblVID.Size = New System.Drawing.Size(28, 15)
        Me.lblVID.TabIndex = 6
        Me.lblVID.Text = "VID:"
        '
        'lblFrequencyValue
        '
        Me.lblFrequencyValue.AutoSize = True
        Me.lblFrequencyValue.Location = New System.Drawing.Point(88, 52)
        Me.lblFrequencyValue.Name = "lblFrequencyValue"
        Me.lblFrequencyValue.Size = New System.Drawing.Size(147, 15)
        Me.lblFrequencyValue.TabIndex = 5
        Me.lblFrequencyValue.Text = "4800.00MHz (100.00 x 48.0)"
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.Location = New System.Drawing.Point(18, 52)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(65, 15)
        Me.lblFrequency.TabIndex = 4
        Me.lblFrequency.Text = "Frequency:"
        '
        'lblPlatformValue
        '
        Me.lblPlatformValue.AutoSize = True
        Me.lblPlatformValue.Location = New System.Drawing.Point(394, 23)
        Me.lblPlatformValue.Name = "lblPlatformValue"
        Me.lblPlatformValue.Size = New System.Drawing.Size(120, 15)
        Me.lblPlatformValue.TabIndex = 3
        Me.lblPlatformValue.Text = "LGA 1200 (Socket H4)"
        '
        'lblPlatform
        '
        Me.lblPlatform.AutoSize = True
        Me.lblPlatform.Location = New System.Drawing.Point(359, 23)
        Me.lblPlatform.Name = "lblPlatform"
        Me.lblPlatform.Size = New System.Drawing.Size(56, 15)
        Me.lblPlatform.TabIndex = 2
        Me.lblPlatform.Text = "Platform:"
        '
        'lblModelValue
        '
        Me.lblModelValue.AutoSize = True
        Me.lblModelValue.Location = New System.Drawing.Point(88, 23)
        Me.lblModelValue.Name = "lblModelValue"
        Me.lblModelValue.Size = New System.Drawing.Size(184, 15)
        Me.lblModelValue.TabIndex = 1
        Me.lblModelValue.Text = "Intel Core i9 10850K (Comet Lake)"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(18, 23)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(44, 15)
        Me.lblModel.TabIndex = 0
        Me.lblModel.Text = "Model:"
        '
        'grpTemperatureReadings
        '
        Me.grpTemperatureReadings.Controls.Add(Me.dgvTemperatures)
        Me.grpTemperatureReadings.Location = New System.Drawing.Point(13, 277)
        Me.grpTemperatureReadings.Name = "grpTemperatureReadings"
        Me.grpTemperatureReadings.Size = New System.Drawing.Size(487, 281)
        Me.grpTemperatureReadings.TabIndex = 6
        Me.grpTemperatureReadings.TabStop = False
        Me.grpTemperatureReadings.Text = "Processor #0: Temperature Readings"
        '
        'dgvTemperatures
        '
        Me.dgvTemperatures.AllowUserToAddRows = False
        Me.dgvTemperatures.AllowUserToDeleteRows = False
        Me.dgvTemperatures.AllowUserToResizeRows = False
        Me.dgvTemperatures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTemperatures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCoreName, Me.ColPower, Me.ColTjMax, Me.ColCurrent, Me.ColMin, Me.ColMax, Me.ColLoad})
        Me.dgvTemperatures.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTemperatures.Location = New System.Drawing.Point(3, 19)
        Me.dgvTemperatures.MultiSelect = False
        Me.dgvTemperatures.Name = "dgvTemperatures"
        Me.dgvTemperatures.ReadOnly = True
        Me.dgvTemperatures.RowHeadersVisible = False
        Me.dgvTemperatures.RowHeadersWidth = 51
        Me.dgvTemperatures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTemperatures.Size = New System.Drawing.Size(481, 259)
        Me.dgvTemperatures.TabIndex = 0
        '
        'ColCoreName
        '
        Me.ColCoreName.HeaderText = "Cores"
        Me.ColCoreName.MinimumWidth = 6
        Me.ColCoreName.Name = "ColCoreName"
        Me.ColCoreName.ReadOnly = True
        Me.ColCoreName.Width = 80
        '
        'ColPower
        '
        Me.ColPower.HeaderText = "Power"
        Me.ColPower.MinimumWidth = 6
        Me.ColPower.Name = "ColPower"
        Me.ColPower.ReadOnly = True
        Me.ColPower.Width = 60
        '
        'ColTjMax
        '
        Me.ColTjMax.HeaderText = "Tj. Max."
        Me.ColTjMax.MinimumWidth = 6
        Me.ColTjMax.Name = "ColTjMax"
        Me.ColTjMax.ReadOnly = True
        Me.ColTjMax.Width = 70
        '
        'ColCurrent
        '
        Me.ColCurrent.HeaderText = "Current"
        Me.ColCurrent.MinimumWidth = 6
        Me.ColCurrent.Name = "ColCurrent"
        Me.ColCurrent.ReadOnly = True
        Me.ColCurrent.Width = 70
        '
        'ColMin
        '
        Me.ColMin.HeaderText = "Min."
        Me.ColMin.MinimumWidth = 6
        Me.ColMin.Name = "ColMin"
        Me.ColMin.ReadOnly = True
        Me.ColMin.Width = 60
        '
        'ColMax
        '
        Me.ColMax.HeaderText = "Max."
        Me.ColMax.MinimumWidth = 6
        Me.ColMax.Name = "ColMax"
        Me.ColMax.ReadOnly = True
        Me.ColMax.Width = 60
        '
        'ColLoad
        '
        Me.ColLoad.HeaderText = "Load"
        Me.ColLoad.MinimumWidth = 6
        Me.ColLoad.Name = "ColLoad"
        Me.ColLoad.ReadOnly = True
        Me.ColLoad.Width = 60
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        Me.tmrUpdate.Interval = 1000
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblVersionStrip})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 623)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 12, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(511, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel1.Text = "Ready"
        '
        'lblVersionStrip
        '
        Me.lblVersionStrip.Name = "lblVersionStrip"
        Me.lblVersionStrip.Size = New System.Drawing.Size(32, 17)
        Me.lblVersionStrip.Text = "v2.0"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Yellow
        Me.GroupBox1.Controls.Add(Me.lblAvgTemp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblTotalPower)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 569)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(481, 47)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Summary"
        '
        'lblAvgTemp
        '
        Me.lblAvgTemp.AutoSize = True
        Me.lblAvgTemp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgTemp.Location = New System.Drawing.Point(368, 19)
        Me.lblAvgTemp.Name = "lblAvgTemp"
        Me.lblAvgTemp.Size = New System.Drawing.Size(107, 15)
        Me.lblAvgTemp.TabIndex = 3
        Me.lblAvgTemp.Text = "⚡ TOTAL POWER:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(241, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "⚡ AVERAGE TEMP:"
        '
        'lblTotalPower
        '
        Me.lblTotalPower.AutoSize = True
        Me.lblTotalPower.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPower.Location = New System.Drawing.Point(128, 19)
        Me.lblTotalPower.Name = "lblTotalPower"
        Me.lblTotalPower.Size = New System.Drawing.Size(107, 15)
        Me.lblTotalPower.TabIndex = 1
        Me.lblTotalPower.Text = "⚡ TOTAL POWER:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "⚡ TOTAL POWER:"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 645)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.grpTemperatureReadings)
        Me.Controls.Add(Me.grpProcessorInfo)
        Me.Controls.Add(Me.lblThreads)
        Me.Controls.Add(Me.lblCores)
        Me.Controls.Add(Me.cmbCPUSelect)
        Me.Controls.Add(Me.lblSelectCPU)
        Me.Controls.Add(Me.pnlDivider)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = System.Drawing.Icon.ExtractAssociatedIcon(System.Windows.Forms.Application.ExecutablePath)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ThermaSense"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.grpProcessorInfo.ResumeLayout(False)
        Me.grpProcessorInfo.PerformLayout()
        Me.grpTemperatureReadings.ResumeLayout(False)
        CType(Me.dgvTemperatures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShowHideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblSelectCPU As Label
    Friend WithEvents cmbCPUSelect As ComboBox
    Friend WithEvents lblCores As Label
    Friend WithEvents lblThreads As Label
    Friend WithEvents grpProcessorInfo As GroupBox
    Friend WithEvents lblTDPValue As Label
    Friend WithEvents lblTDP As Label
    Friend WithEvents lblCPUIDValue As Label
    Friend WithEvents lblCPUID As Label
    Friend WithEvents lblLithographyValue As Label
    Friend WithEvents lblLithography As Label
    Friend WithEvents lblRevisionValue As Label
    Friend WithEvents lblRevision As Label
    Friend WithEvents lblVIDValue As Label
    Friend WithEvents lblVID As Label
    Friend WithEvents lblFrequencyValue As Label
    Friend WithEvents lblFrequency As Label
    Friend WithEvents lblPlatformValue As Label
    Friend WithEvents lblPlatform As Label
    Friend WithEvents lblModelValue As Label
    Friend WithEvents lblModel As Label
    Friend WithEvents grpTemperatureReadings As GroupBox
    Friend WithEvents dgvTemperatures As DataGridView
    Friend WithEvents tmrUpdate As Timer
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents lblVersionStrip As ToolStripStatusLabel
    Friend WithEvents pnlHeader As Panel
    Friend WithEvents picAppIcon As PictureBox
    Friend WithEvents lblAppName As Label
    Friend WithEvents lblAppDesc As Label
    Friend WithEvents pnlDivider As Panel
    Friend WithEvents ColCoreName As DataGridViewTextBoxColumn
    Friend WithEvents ColPower As DataGridViewTextBoxColumn
    Friend WithEvents ColTjMax As DataGridViewTextBoxColumn
    Friend WithEvents ColCurrent As DataGridViewTextBoxColumn
    Friend WithEvents ColMin As DataGridViewTextBoxColumn
    Friend WithEvents ColMax As DataGridViewTextBoxColumn
    Friend WithEvents ColLoad As DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblAvgTemp As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblTotalPower As Label
End Class
