' Holds the main window's designer-declared controls, its disposal routine and the form-wide state
' that the rest of the MainForm class reads and writes. Building the form runs the field
' initializers first, then InitializeComponent, which in the Windows Forms designer pattern
' creates the controls held in the WithEvents fields; until then those fields are Nothing. The
' other fields carry state shared between handlers: the ComPorts object, text buffers and
' terminators, an RS485 bus table, log streams with their open flags, alarm status holds and saved
' settings. Dispose releases the component container before handing off to the base form.
Imports System.Threading.Thread
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose, when disposing is True; during
        ' finalization other managed objects may already be gone, so only the base call runs.
        ' components is Nothing when no container-tracked component was added, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs in both paths and last, so the form's own window handle and child controls are
        ' released after the container's components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach handlers to these controls; assigning a
    ''' new instance to one of these fields moves its handlers to the new object automatically.
    ''' </summary>
    Friend WithEvents rtbMonitor As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbStatus As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, so Tick handlers for these timers
    ''' can update controls directly without Invoke, but a long handler blocks the window while it
    ''' runs.
    ''' </summary>
    Friend WithEvents tmrLookForPortChanges As System.Windows.Forms.Timer
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grbTRmonitor As System.Windows.Forms.GroupBox
    Friend WithEvents lblTr As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCommands As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCommands_OpenOrClosePort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_PortSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrRxTimeOut As System.Windows.Forms.Timer
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommandsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item is a separate object from mnuCommands_OpenOrClosePort, and the same holds for the
    ''' other items with a trailing 1; setting the text or Enabled state of one does not change its
    ''' twin.
    ''' </summary>
    Friend WithEvents mnuCommands_OpenOrClosePort1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperties_PortSettings1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip2 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnu_Commands_OpenTerminal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrRealTime As System.Windows.Forms.Timer
    Friend WithEvents tmrTxQueue As System.Windows.Forms.Timer
    Friend WithEvents ToolStripStatus_TQ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuFile_Create As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_Read As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SynchroniseCurrentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SynchroniseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel10 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel11 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel12 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel13 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel14 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel15 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents MeterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalogOutCalibrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadFromEEPROMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadFromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadFromEEPROMToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadFromFileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunPIUpdateCurrentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents tmrPIRead As System.Windows.Forms.Timer
    Friend WithEvents txtEvRegister As System.Windows.Forms.TextBox
    Friend WithEvents lblDEventsList As System.Windows.Forms.Label
    Friend WithEvents cmdResetDER As System.Windows.Forms.Button
    Friend WithEvents lblPIData As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPILogControl As System.Windows.Forms.Button
    Friend WithEvents tmrPIRecord As System.Windows.Forms.Timer
    Friend WithEvents DiagnosticToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinearizerCalibrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RS485BusConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Global Declarations"
#Region "Constants"
    ''' <summary>
    ''' Private Const values are fixed when compiled and substituted at each use inside the class,
    ''' so editing the text here changes every place these constants are used.
    ''' </summary>
    Private Const ButtonTextOpenPort As String = "Open COM Port"
    Private Const ButtonTextClosePort As String = "Close COM Port"
    Private Const ModuleName As String = "Vortex Communication Utility"
#End Region

#Region "Variables"
    ''' <summary>
    ''' Starts as Nothing until assigned; reading a member through it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Friend MyMainForm As MainForm
    Friend MyPortSettingsDialog As PortSettingsDialog
    Public UserPort1 As ComPorts
    ''' <summary>
    ''' A String field starts as Nothing; appending with &amp; treats Nothing as empty, so "" &amp;
    ''' Nothing &amp; "AB" gives "AB", but calling IncomingBuffer.Length before any assignment
    ''' throws.
    ''' </summary>
    Friend IncomingBuffer As String
    Friend myColor As Color

    ''' <summary>
    ''' Field initializers like this one run inside the constructor before InitializeComponent, so
    ''' these values are already in place when designer-created controls first raise events.
    ''' </summary>
    Public RS232 As Boolean = True
    Public blFlagCR As Boolean

    Public strRxTerm As String
    Public strTxTerm As String

    ''' <summary>
    ''' VB checks integer overflow by default, so incrementing past 2,147,483,647 raises
    ''' OverflowException rather than wrapping.
    ''' </summary>
    Public CommErrorCounter As Int32 = 0
    ''' <summary>
    ''' Each form instance gets its own empty DataTable with no columns; rows cannot be added until
    ''' columns are defined, and TableExsist starts False alongside it.
    ''' </summary>
    Public RS485BusTable As New DataTable
    Public strCurrentAddress As String
    Public CurDevInd As Integer
    ''' <summary>
    ''' The VB bound 64 is the upper index, not the length, so the array has 65 slots, indices 0
    ''' through 64, each starting as Nothing.
    ''' </summary>
    Public myDeviceName(64) As String
    Public TableExsist As Boolean = False

    Friend EventCodeHold As Integer = 0
    Friend PIlogStream As Stream
    Friend PILogFileOpened As Boolean = False
    Friend PILogFileName As String
    Friend PILogFileHeader As Boolean = False
    ''' <summary>
    ''' StreamWriter buffers its output, so text written through it reaches the file only after
    ''' Flush, Close or Dispose.
    ''' </summary>
    Friend PIsw As StreamWriter
    Friend PILogRecActive As Boolean = False


    Friend AlarmLogStream As Stream
    Friend AlarmLogFileOpened As Boolean = False
    Friend AlarmLogFileName As String
    Friend ALsw As StreamWriter

    ''' <summary>
    ''' These start as Nothing; VB's = on strings treats Nothing as equal to "", so a first
    ''' comparison of a hold against an empty status reports no change.
    ''' </summary>
    Friend FAlarmStatusHold As String
    Friend TAlarmStatusHold As String
    Friend PAlarmStatusHold As String
    Friend Total1HitLimit As Boolean = False
    Friend Total2HitLimit As Boolean = False

    ''' <summary>
    ''' Starts as Nothing; joining it with &amp; yields just the other part, for example Nothing
    ''' &amp; "x.txt" gives "x.txt".
    ''' </summary>
    Friend ResourceFilePathPrefix As String
#End Region
#End Region


    Private colorReceive As Color = Color.Green
    Private colorTransmit As Color = Color.Red
    ''' <summary>
    ''' Integer fields here start at 0 and the Boolean ones at False until code assigns the saved
    ''' values.
    ''' </summary>
    Private maximumTextBoxLength As Integer
    Private receiveBuffer As String
    Private savedOpenPortOnStartup As Boolean
    Private savedTxRxMonitor As Boolean
    Private userInputIndex As Integer
    Private savedErrorRep As Boolean
    Private savedNumOfErrors As Integer
    Friend savedPVSampleInt As Integer
    Private savedLogSampleInt As Integer
    Private savedRxTimeOut As Integer
    Private savedPIlogMask As Integer
    Friend RunPIupdateActive As Boolean = False
    ''' <summary>
    ''' A separate DataTable from RS485BusTable; changes to one never appear in the other.
    ''' </summary>
    Friend PITable As New DataTable
    Friend SyncCurrentActive As Boolean = False

#Region "Fields"
    ''' <summary>
    ''' Starts as Nothing until assigned.
    ''' </summary>
    Private AccessFormMarshalDelegate1 As AccessFormMarshalDelegate
#End Region

    ''' <summary>
    ''' Statements placed before InitializeComponent would find every control field still Nothing,
    ''' so code touching controls belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
