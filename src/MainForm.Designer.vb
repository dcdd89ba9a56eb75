' The DesignerGenerated attribute is already on the MainForm.vb part; applying it here too
' gives BC30663.
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ' Dispose, the components container and the control fields are declared in MainForm.vb
    ' (lblRs in MainForm.PortAndMenus.vb), so this part holds only the layout and the
    ' marshalling delegate.

    ''' <summary>
    ''' Used by AccessFormMarshal to run AccessForm on the UI thread through Invoke.
    ''' </summary>
    Friend Delegate Sub AccessFormMarshalDelegate(ByVal action As String, ByVal formText As String, ByVal textColor As Color)

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Read = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Create = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommandsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCommands_OpenOrClosePort1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Commands_OpenTerminal = New System.Windows.Forms.ToolStripMenuItem()
        Me.SynchroniseCurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SynchroniseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunPIUpdateCurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeterSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalogOutCalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadFromEEPROMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadFromEEPROMToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadFromFileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiagnosticToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinearizerCalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RS485BusConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_PortSettings1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCommands = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCommands_OpenOrClosePort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperties_PortSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatus_TQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel11 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel12 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel13 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel14 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel15 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPIData = New System.Windows.Forms.Label()
        Me.btnPILogControl = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.lblDEventsList = New System.Windows.Forms.Label()
        Me.txtEvRegister = New System.Windows.Forms.TextBox()
        Me.cmdResetDER = New System.Windows.Forms.Button()
        Me.rtbMonitor = New System.Windows.Forms.RichTextBox()
        Me.grbTRmonitor = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTr = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRs = New System.Windows.Forms.Label()
        Me.rtbStatus = New System.Windows.Forms.RichTextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.tmrLookForPortChanges = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRxTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRealTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTxQueue = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPIRead = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPIRecord = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbTRmonitor.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.CommandsToolStripMenuItem, Me.ToolsToolStripMenuItem1, Me.PropertiesToolStripMenuItem, Me.HelpToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(624, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_Read, Me.ToolStripMenuItem1, Me.mnuFile_Create, Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'mnuFile_Read
        '
        Me.mnuFile_Read.Name = "mnuFile_Read"
        Me.mnuFile_Read.Size = New System.Drawing.Size(231, 22)
        Me.mnuFile_Read.Text = "Open Alarm Log File"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem1.Text = "Open PI Log File"
        '
        'mnuFile_Create
        '
        Me.mnuFile_Create.Name = "mnuFile_Create"
        Me.mnuFile_Create.Size = New System.Drawing.Size(231, 22)
        Me.mnuFile_Create.Text = "Reset RS-485 Bus Database..."
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'CommandsToolStripMenuItem
        '
        Me.CommandsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCommands_OpenOrClosePort1, Me.mnu_Commands_OpenTerminal, Me.SynchroniseCurrentToolStripMenuItem, Me.SynchroniseAllToolStripMenuItem, Me.RunPIUpdateCurrentToolStripMenuItem})
        Me.CommandsToolStripMenuItem.Name = "CommandsToolStripMenuItem"
        Me.CommandsToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.CommandsToolStripMenuItem.Text = "&Commands"
        '
        'mnuCommands_OpenOrClosePort1
        '
        Me.mnuCommands_OpenOrClosePort1.Name = "mnuCommands_OpenOrClosePort1"
        Me.mnuCommands_OpenOrClosePort1.Size = New System.Drawing.Size(210, 22)
        Me.mnuCommands_OpenOrClosePort1.Text = "Open COM Port"
        '
        'mnu_Commands_OpenTerminal
        '
        Me.mnu_Commands_OpenTerminal.Name = "mnu_Commands_OpenTerminal"
        Me.mnu_Commands_OpenTerminal.Size = New System.Drawing.Size(210, 22)
        Me.mnu_Commands_OpenTerminal.Text = "Open Terminal"
        '
        'SynchroniseCurrentToolStripMenuItem
        '
        Me.SynchroniseCurrentToolStripMenuItem.Name = "SynchroniseCurrentToolStripMenuItem"
        Me.SynchroniseCurrentToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.SynchroniseCurrentToolStripMenuItem.Text = "Synchronise Current"
        '
        'SynchroniseAllToolStripMenuItem
        '
        Me.SynchroniseAllToolStripMenuItem.Name = "SynchroniseAllToolStripMenuItem"
        Me.SynchroniseAllToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.SynchroniseAllToolStripMenuItem.Text = "Synchronise All"
        '
        'RunPIUpdateCurrentToolStripMenuItem
        '
        Me.RunPIUpdateCurrentToolStripMenuItem.Name = "RunPIUpdateCurrentToolStripMenuItem"
        Me.RunPIUpdateCurrentToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.RunPIUpdateCurrentToolStripMenuItem.Text = "Run PI Update (Current)"
        '
        'ToolsToolStripMenuItem1
        '
        Me.ToolsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MeterSettingsToolStripMenuItem, Me.AnalogOutCalibrationToolStripMenuItem, Me.ConfigurationFileToolStripMenuItem, Me.DataLogToolStripMenuItem, Me.EventLogToolStripMenuItem, Me.DiagnosticToolStripMenuItem, Me.LinearizerCalibrationToolStripMenuItem, Me.RS485BusConfigurationToolStripMenuItem})
        Me.ToolsToolStripMenuItem1.Name = "ToolsToolStripMenuItem1"
        Me.ToolsToolStripMenuItem1.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem1.Text = "&Tools"
        '
        'MeterSettingsToolStripMenuItem
        '
        Me.MeterSettingsToolStripMenuItem.Name = "MeterSettingsToolStripMenuItem"
        Me.MeterSettingsToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.MeterSettingsToolStripMenuItem.Text = "Meter Settings..."
        '
        'AnalogOutCalibrationToolStripMenuItem
        '
        Me.AnalogOutCalibrationToolStripMenuItem.Name = "AnalogOutCalibrationToolStripMenuItem"
        Me.AnalogOutCalibrationToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.AnalogOutCalibrationToolStripMenuItem.Text = "Analog Out Calibration..."
        '
        'ConfigurationFileToolStripMenuItem
        '
        Me.ConfigurationFileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.EditConfigurationToolStripMenuItem})
        Me.ConfigurationFileToolStripMenuItem.Name = "ConfigurationFileToolStripMenuItem"
        Me.ConfigurationFileToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.ConfigurationFileToolStripMenuItem.Text = "Configuration File"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ExportToolStripMenuItem.Text = "Export..."
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ImportToolStripMenuItem.Text = "Import..."
        '
        'EditConfigurationToolStripMenuItem
        '
        Me.EditConfigurationToolStripMenuItem.Name = "EditConfigurationToolStripMenuItem"
        Me.EditConfigurationToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.EditConfigurationToolStripMenuItem.Text = "Edit Configuration..."
        '
        'DataLogToolStripMenuItem
        '
        Me.DataLogToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadFromEEPROMToolStripMenuItem, Me.LoadFromFileToolStripMenuItem})
        Me.DataLogToolStripMenuItem.Name = "DataLogToolStripMenuItem"
        Me.DataLogToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.DataLogToolStripMenuItem.Text = "Data Log"
        '
        'LoadFromEEPROMToolStripMenuItem
        '
        Me.LoadFromEEPROMToolStripMenuItem.Name = "LoadFromEEPROMToolStripMenuItem"
        Me.LoadFromEEPROMToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.LoadFromEEPROMToolStripMenuItem.Text = "Load from EEPROM..."
        '
        'LoadFromFileToolStripMenuItem
        '
        Me.LoadFromFileToolStripMenuItem.Name = "LoadFromFileToolStripMenuItem"
        Me.LoadFromFileToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.LoadFromFileToolStripMenuItem.Text = "Load from File..."
        '
        'EventLogToolStripMenuItem
        '
        Me.EventLogToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadFromEEPROMToolStripMenuItem1, Me.LoadFromFileToolStripMenuItem1})
        Me.EventLogToolStripMenuItem.Name = "EventLogToolStripMenuItem"
        Me.EventLogToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.EventLogToolStripMenuItem.Text = "Event Log"
        '
        'LoadFromEEPROMToolStripMenuItem1
        '
        Me.LoadFromEEPROMToolStripMenuItem1.Name = "LoadFromEEPROMToolStripMenuItem1"
        Me.LoadFromEEPROMToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.LoadFromEEPROMToolStripMenuItem1.Text = "Load from EEPROM..."
        '
        'LoadFromFileToolStripMenuItem1
        '
        Me.LoadFromFileToolStripMenuItem1.Name = "LoadFromFileToolStripMenuItem1"
        Me.LoadFromFileToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.LoadFromFileToolStripMenuItem1.Text = "Load from File..."
        '
        'DiagnosticToolStripMenuItem
        '
        Me.DiagnosticToolStripMenuItem.Name = "DiagnosticToolStripMenuItem"
        Me.DiagnosticToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.DiagnosticToolStripMenuItem.Text = "Diagnostic..."
        '
        'LinearizerCalibrationToolStripMenuItem
        '
        Me.LinearizerCalibrationToolStripMenuItem.Name = "LinearizerCalibrationToolStripMenuItem"
        Me.LinearizerCalibrationToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.LinearizerCalibrationToolStripMenuItem.Text = "Linearizer Calibration..."
        '
        'RS485BusConfigurationToolStripMenuItem
        '
        Me.RS485BusConfigurationToolStripMenuItem.Name = "RS485BusConfigurationToolStripMenuItem"
        Me.RS485BusConfigurationToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.RS485BusConfigurationToolStripMenuItem.Text = "RS-485 Bus Configuration..."
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProperties_PortSettings1})
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.PropertiesToolStripMenuItem.Text = "&Properties"
        '
        'mnuProperties_PortSettings1
        '
        Me.mnuProperties_PortSettings1.Name = "mnuProperties_PortSettings1"
        Me.mnuProperties_PortSettings1.Size = New System.Drawing.Size(160, 22)
        Me.mnuProperties_PortSettings1.Text = "Port Settings..."
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewHelpToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem1.Text = "&Help"
        '
        'ViewHelpToolStripMenuItem
        '
        Me.ViewHelpToolStripMenuItem.Name = "ViewHelpToolStripMenuItem"
        Me.ViewHelpToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ViewHelpToolStripMenuItem.Text = "View Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'mnuFile
        '
        ' First-generation menu set: created but not placed on any strip.
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'mnuCommands
        '
        Me.mnuCommands.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCommands_OpenOrClosePort})
        Me.mnuCommands.Name = "mnuCommands"
        Me.mnuCommands.Size = New System.Drawing.Size(81, 20)
        Me.mnuCommands.Text = "Commands"
        '
        'mnuCommands_OpenOrClosePort
        '
        Me.mnuCommands_OpenOrClosePort.Name = "mnuCommands_OpenOrClosePort"
        Me.mnuCommands_OpenOrClosePort.Size = New System.Drawing.Size(160, 22)
        Me.mnuCommands_OpenOrClosePort.Text = "Open COM Port"
        '
        'mnuTools
        '
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(48, 20)
        Me.mnuTools.Text = "Tools"
        '
        'mnuProperties
        '
        Me.mnuProperties.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProperties_PortSettings})
        Me.mnuProperties.Name = "mnuProperties"
        Me.mnuProperties.Size = New System.Drawing.Size(72, 20)
        Me.mnuProperties.Text = "Properties"
        '
        'mnuProperties_PortSettings
        '
        Me.mnuProperties_PortSettings.Name = "mnuProperties_PortSettings"
        Me.mnuProperties_PortSettings.Size = New System.Drawing.Size(160, 22)
        Me.mnuProperties_PortSettings.Text = "Port Settings..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripComboBox1, Me.toolStripSeparator, Me.OpenToolStripButton, Me.ToolStripButton11, Me.ToolStripButton1, Me.toolStripSeparator1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator2, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripSeparator3, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton10, Me.ToolStripSeparator4, Me.HelpToolStripButton})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(624, 50)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(91, 22)
        Me.ToolStripLabel1.Text = "Device Address:"
        Me.ToolStripLabel1.ToolTipText = "RS-485 address of the current device"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(50, 25)
        Me.ToolStripComboBox1.ToolTipText = "Current device address"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(48, 22)
        Me.OpenToolStripButton.Text = "OpenPI"
        Me.OpenToolStripButton.ToolTipText = "Open/Close PI Log File"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(40, 22)
        Me.ToolStripButton11.Text = "Open"
        Me.ToolStripButton11.ToolTipText = "Open/Close Alarm Log File"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(61, 22)
        Me.ToolStripButton1.Text = "Reset Bus"
        Me.ToolStripButton1.ToolTipText = "Reset RS-485 Bus Database"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(57, 22)
        Me.ToolStripButton2.Text = "Terminal"
        Me.ToolStripButton2.ToolTipText = "Open/Close Terminal"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripButton3.Text = "Sync"
        Me.ToolStripButton3.ToolTipText = "Synchronise Current"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripButton4.Text = "PI Update"
        Me.ToolStripButton4.ToolTipText = "Run/Stop PI Update (Current)"
        AddHandler Me.ToolStripButton4.Click, AddressOf Me.ToolStripButton4_Click
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(48, 22)
        Me.ToolStripButton5.Text = "RS-485"
        Me.ToolStripButton5.ToolTipText = "RS-485 Bus Configuration"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(33, 22)
        Me.ToolStripButton6.Text = "Port"
        Me.ToolStripButton6.ToolTipText = "Port Settings"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(42, 22)
        Me.ToolStripButton7.Text = "Meter"
        Me.ToolStripButton7.ToolTipText = "Meter Settings"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripButton8.Text = "Export"
        Me.ToolStripButton8.ToolTipText = "Export Configuration File"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(47, 22)
        Me.ToolStripButton9.Text = "Import"
        Me.ToolStripButton9.ToolTipText = "Import Configuration File"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripButton10.Text = "Edit"
        Me.ToolStripButton10.ToolTipText = "Edit Configuration"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(36, 22)
        Me.HelpToolStripButton.Text = "Help"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.ToolStripStatus_TQ, Me.ToolStripStatusLabel9})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 478)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(624, 22)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(477, 17)
        Me.ToolStripStatusLabel4.Spring = True
        Me.ToolStripStatusLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(33, 17)
        Me.ToolStripStatusLabel5.Text = "EC:0"
        '
        'ToolStripStatus_TQ
        '
        Me.ToolStripStatus_TQ.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatus_TQ.Name = "ToolStripStatus_TQ"
        Me.ToolStripStatus_TQ.Size = New System.Drawing.Size(34, 17)
        Me.ToolStripStatus_TQ.Text = "TQ:0"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(65, 17)
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel8, Me.ToolStripStatusLabel10, Me.ToolStripStatusLabel11, Me.ToolStripStatusLabel12, Me.ToolStripStatusLabel13, Me.ToolStripStatusLabel14, Me.ToolStripStatusLabel15, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.StatusStrip2.Location = New System.Drawing.Point(0, 456)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(624, 22)
        Me.StatusStrip2.SizingGrip = False
        Me.StatusStrip2.TabIndex = 11
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(28, 17)
        Me.ToolStripStatusLabel6.Text = "S/N:"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(91, 17)
        Me.ToolStripStatusLabel7.Text = "Current Device:"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(80, 17)
        Me.ToolStripStatusLabel8.Text = "Total Devices:"
        '
        'ToolStripStatusLabel10
        '
        Me.ToolStripStatusLabel10.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel10.Name = "ToolStripStatusLabel10"
        Me.ToolStripStatusLabel10.Size = New System.Drawing.Size(31, 17)
        Me.ToolStripStatusLabel10.Text = "Size:"
        '
        'ToolStripStatusLabel11
        '
        Me.ToolStripStatusLabel11.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel11.Name = "ToolStripStatusLabel11"
        Me.ToolStripStatusLabel11.Size = New System.Drawing.Size(29, 17)
        Me.ToolStripStatusLabel11.Text = "T/P:"
        '
        'ToolStripStatusLabel12
        '
        Me.ToolStripStatusLabel12.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel12.Name = "ToolStripStatusLabel12"
        Me.ToolStripStatusLabel12.Size = New System.Drawing.Size(24, 17)
        Me.ToolStripStatusLabel12.Text = "FS:"
        '
        'ToolStripStatusLabel13
        '
        Me.ToolStripStatusLabel13.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel13.Name = "ToolStripStatusLabel13"
        Me.ToolStripStatusLabel13.Size = New System.Drawing.Size(25, 17)
        Me.ToolStripStatusLabel13.Text = "FF:"
        '
        'ToolStripStatusLabel14
        '
        Me.ToolStripStatusLabel14.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel14.Name = "ToolStripStatusLabel14"
        Me.ToolStripStatusLabel14.Size = New System.Drawing.Size(26, 17)
        Me.ToolStripStatusLabel14.Text = "FC:"
        '
        'ToolStripStatusLabel15
        '
        Me.ToolStripStatusLabel15.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel15.Name = "ToolStripStatusLabel15"
        Me.ToolStripStatusLabel15.Size = New System.Drawing.Size(51, 17)
        Me.ToolStripStatusLabel15.Text = "4-20mA:"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(0, 17)
        '
        'lblPIData
        '
        Me.lblPIData.AutoSize = True
        Me.lblPIData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPIData.Location = New System.Drawing.Point(12, 84)
        Me.lblPIData.Name = "lblPIData"
        Me.lblPIData.Size = New System.Drawing.Size(124, 13)
        Me.lblPIData.TabIndex = 2
        Me.lblPIData.Text = "Process Information:"
        Me.lblPIData.Visible = False
        '
        'btnPILogControl
        '
        Me.btnPILogControl.BackColor = System.Drawing.Color.Beige
        Me.btnPILogControl.Enabled = False
        Me.btnPILogControl.Location = New System.Drawing.Point(160, 79)
        Me.btnPILogControl.Name = "btnPILogControl"
        Me.btnPILogControl.Size = New System.Drawing.Size(90, 23)
        Me.btnPILogControl.TabIndex = 3
        Me.btnPILogControl.Text = "Start PI Log"
        Me.btnPILogControl.UseVisualStyleBackColor = False
        Me.btnPILogControl.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 106)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(600, 50)
        Me.DataGridView1.TabIndex = 4
        Me.DataGridView1.Visible = False
        '
        'lblDEventsList
        '
        Me.lblDEventsList.AutoSize = True
        Me.lblDEventsList.Location = New System.Drawing.Point(12, 166)
        Me.lblDEventsList.Name = "lblDEventsList"
        Me.lblDEventsList.Size = New System.Drawing.Size(95, 13)
        Me.lblDEventsList.TabIndex = 5
        Me.lblDEventsList.Text = "Diagnostic Events:"
        Me.lblDEventsList.Visible = False
        '
        'txtEvRegister
        '
        Me.txtEvRegister.Location = New System.Drawing.Point(12, 184)
        Me.txtEvRegister.Multiline = True
        Me.txtEvRegister.Name = "txtEvRegister"
        Me.txtEvRegister.ReadOnly = True
        Me.txtEvRegister.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEvRegister.Size = New System.Drawing.Size(480, 45)
        Me.txtEvRegister.TabIndex = 6
        Me.txtEvRegister.Visible = False
        '
        'cmdResetDER
        '
        Me.cmdResetDER.Location = New System.Drawing.Point(500, 184)
        Me.cmdResetDER.Name = "cmdResetDER"
        Me.cmdResetDER.Size = New System.Drawing.Size(75, 23)
        Me.cmdResetDER.TabIndex = 7
        Me.cmdResetDER.Text = "Reset"
        Me.cmdResetDER.UseVisualStyleBackColor = True
        Me.cmdResetDER.Visible = False
        '
        'rtbMonitor
        '
        ' Text is deliberately not set here: TextChanged calls ProcessTextboxInput, which needs
        ' UserPort1, and that object only exists after Load.
        Me.rtbMonitor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbMonitor.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbMonitor.Location = New System.Drawing.Point(0, 74)
        Me.rtbMonitor.Name = "rtbMonitor"
        Me.rtbMonitor.Size = New System.Drawing.Size(624, 276)
        Me.rtbMonitor.TabIndex = 8
        Me.rtbMonitor.Visible = False
        '
        'grbTRmonitor
        '
        Me.grbTRmonitor.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grbTRmonitor.Controls.Add(Me.Label1)
        Me.grbTRmonitor.Controls.Add(Me.lblTr)
        Me.grbTRmonitor.Controls.Add(Me.Label2)
        Me.grbTRmonitor.Controls.Add(Me.lblRs)
        Me.grbTRmonitor.Location = New System.Drawing.Point(0, 350)
        Me.grbTRmonitor.Name = "grbTRmonitor"
        Me.grbTRmonitor.Size = New System.Drawing.Size(624, 58)
        Me.grbTRmonitor.TabIndex = 9
        Me.grbTRmonitor.TabStop = False
        Me.grbTRmonitor.Text = "Tx/Rx Monitor"
        Me.grbTRmonitor.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tx:"
        '
        'lblTr
        '
        Me.lblTr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTr.ForeColor = System.Drawing.Color.Red
        Me.lblTr.Location = New System.Drawing.Point(36, 17)
        Me.lblTr.Name = "lblTr"
        Me.lblTr.Size = New System.Drawing.Size(580, 13)
        Me.lblTr.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Rx:"
        '
        'lblRs
        '
        Me.lblRs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRs.ForeColor = System.Drawing.Color.Green
        Me.lblRs.Location = New System.Drawing.Point(36, 36)
        Me.lblRs.Name = "lblRs"
        Me.lblRs.Size = New System.Drawing.Size(580, 13)
        Me.lblRs.TabIndex = 3
        '
        'rtbStatus
        '
        Me.rtbStatus.BackColor = System.Drawing.SystemColors.Control
        Me.rtbStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rtbStatus.Location = New System.Drawing.Point(0, 408)
        Me.rtbStatus.Name = "rtbStatus"
        Me.rtbStatus.ReadOnly = True
        Me.rtbStatus.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbStatus.Size = New System.Drawing.Size(624, 36)
        Me.rtbStatus.TabIndex = 10
        Me.rtbStatus.TabStop = False
        Me.rtbStatus.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 444)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(624, 12)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 13
        Me.ProgressBar1.Visible = False
        '
        'tmrLookForPortChanges
        '
        Me.tmrLookForPortChanges.Interval = 1000
        '
        'tmrRxTimeOut
        '
        Me.tmrRxTimeOut.Interval = 2000
        '
        'tmrRealTime
        '
        Me.tmrRealTime.Interval = 1000
        '
        'tmrTxQueue
        '
        Me.tmrTxQueue.Interval = 100
        '
        'tmrPIRead
        '
        Me.tmrPIRead.Interval = 500
        '
        'tmrPIRecord
        '
        Me.tmrPIRecord.Interval = 1000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 500)
        Me.Controls.Add(Me.lblPIData)
        Me.Controls.Add(Me.btnPILogControl)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblDEventsList)
        Me.Controls.Add(Me.txtEvRegister)
        Me.Controls.Add(Me.cmdResetDER)
        Me.Controls.Add(Me.rtbMonitor)
        Me.Controls.Add(Me.grbTRmonitor)
        Me.Controls.Add(Me.rtbStatus)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "Vortex Communication Utility"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbTRmonitor.ResumeLayout(False)
        Me.grbTRmonitor.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
