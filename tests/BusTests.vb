Imports VortexCommunicationUtility.ComPorts
Imports VortexCommunicationUtility.My

''' <summary>
''' The RS-485 bus table: its configuration dialog, its reset to the defaults, and the choice of
''' the current device in the toolbar's address list.
''' </summary>
Public Class BusTests

    Private Shared ReadOnly Defaults As String() = {"1,11,Vortex Meter #1,0", "2,12,Vortex Meter #2,0",
                                                    "3,13,Vortex Meter #3,0", "4,14,Vortex Meter #4,0"}

    Private Shared Function Bus() As String()
        Return MySettings.Default.RS485Bus.Cast(Of String).ToArray()
    End Function

    ''' <summary>Opens the bus dialog with the given item, lets its one-second timer tick, runs act.</summary>
    Private Shared Sub WithBusDialog(ByVal open As ToolStripItem, ByVal act As Action(Of BusSettingsDialog))
        Dialogs.Handle(Sub() open.PerformClick(),
                       Sub(d)
                           Ui.Pump(1500)
                           act(CType(d, BusSettingsDialog))
                       End Sub)
    End Sub

    ''' <summary>Goes to a cell of the grid and types the text into it, as a user does.</summary>
    Private Shared Sub Type(ByVal g As DataGridView, ByVal row As Integer, ByVal column As String, ByVal text As String)
        g.CurrentCell = g.Rows(row).Cells(column)
        Application.DoEvents()
        g.BeginEdit(True)
        g.EditingControl.Text = text
    End Sub

    ''' <summary>
    ''' Tools › RS-485 Bus Configuration (toolbar and menu): a device changed (to a hex address) and
    ''' two added one after the other through the grid's new row (the first ticked PresentOnBus, the
    ''' second first with a duplicate address, which gets the message and is corrected) are saved
    ''' to My.Settings (a comma in a Description too), the toolbar's address list and "Total
    ''' Devices" follow, and the dialog shows them when opened again; a 66th device is refused.
    ''' </summary>
    <Fact>
    Public Sub BusDialogSavesChangedAndAddedDevice()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim saved = Bus()
                   Try
                       WithBusDialog(f.ToolStripButton5,
                                     Sub(d)
                                         Dim table = CType(d.DataGridView1.DataSource, DataTable)
                                         Assert.Equal(saved.Length, table.Rows.Count)
                                         table.Rows(1)("Description") = "Boiler, feed"
                                         table.Rows(1)("Address") = "1B"
                                         Dim added = d.DataGridView1.NewRowIndex
                                         Type(d.DataGridView1, added, "Number", "5")
                                         Type(d.DataGridView1, added, "Address", "15")
                                         Type(d.DataGridView1, added, "Description", "Vortex Meter #5")
                                         d.DataGridView1.Rows(added).Cells("PresentOnBus").Value = True
                                         added = d.DataGridView1.NewRowIndex
                                         Assert.Equal(1, Dialogs.Messages(Sub()
                                                                      Type(d.DataGridView1, added, "Number", "6")
                                                                      Type(d.DataGridView1, added, "Address", "15")
                                                                      d.DataGridView1.CurrentCell = d.DataGridView1.Rows(added).Cells("Description")
                                                                      Type(d.DataGridView1, added, "Address", "1D")
                                                                      Type(d.DataGridView1, added, "Description", "Vortex Meter #6")
                                                                  End Sub).Count)
                                         d.DataGridView1.CurrentCell = d.DataGridView1.Rows(0).Cells(0)
                                         d.btnSave.PerformClick()
                                     End Sub)
                       Assert.Contains("2,1B,Boiler, feed,0", Bus())
                       Assert.Contains("5,15,Vortex Meter #5,1", Bus())
                       Assert.Contains("6,1D,Vortex Meter #6,0", Bus())
                       ' Saved and read back by a fresh settings object, as at the next start.
                       MySettings.Default.Save()
                       Assert.Equal(Bus(), (New MySettings).RS485Bus.Cast(Of String))
                       Assert.Equal({"11", "13", "14", "15", "1B", "1D"}, f.ToolStripComboBox1.Items.Cast(Of String))
                       Assert.Equal("Total Devices: 6", f.ToolStripStatusLabel8.Text)
                       WithBusDialog(f.RS485BusConfigurationToolStripMenuItem,
                                     Sub(d)
                                         Assert.Equal("6", d.lblTotalDev.Text)
                                         Assert.Equal("Boiler, feed", d.DataGridView1.Rows(1).Cells("Description").Value)
                                         Assert.Equal(True, d.DataGridView1.Rows(4).Cells("PresentOnBus").Value)
                                         ' The list holds 65 devices: a 66th gets a message on Save and nothing is saved.
                                         Dim table = CType(d.DataGridView1.DataSource, DataTable)
                                         For number = 7 To 66
                                             table.Rows.Add(number.ToString, (number + 57).ToString("X"), "Meter " & number, "0")
                                         Next
                                         Assert.Equal(1, Dialogs.Messages(Sub() d.btnSave.PerformClick()).Count)
                                         d.btnCancel.PerformClick()
                                     End Sub)
                       Assert.Equal(6, Bus().Length)
                   Finally
                       MySettings.Default.RS485Bus.Clear()
                       MySettings.Default.RS485Bus.AddRange(saved)
                       WithBusDialog(f.ToolStripButton5, Sub(d) d.btnSave.PerformClick())
                       MySettings.Default.Save()
                   End Try
                   Assert.Equal(saved, Bus())
               End Sub)
    End Sub

    ''' <summary>
    ''' File › Reset RS-485 Bus Database (and ToolStripButton1): Cancel on the warning keeps the
    ''' table; OK writes the four default devices and the toolbar shows them.
    ''' </summary>
    <Fact>
    Public Sub ResetWritesTheFourDefaultDevices()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim saved = Bus()
                   Try
                       MySettings.Default.RS485Bus.Clear()
                       MySettings.Default.RS485Bus.Add("1,21,Test meter,1")
                       Dialogs.Answer(DialogResult.Cancel)
                       f.mnuFile_Create.PerformClick()
                       Assert.Equal({"1,21,Test meter,1"}, Bus())
                       Dialogs.Answer(DialogResult.OK)
                       f.ToolStripButton1.PerformClick()
                       Assert.Equal(Defaults, Bus())
                       Assert.Equal({"11", "12", "13", "14"}, f.ToolStripComboBox1.Items.Cast(Of String))
                       Assert.Equal("Total Devices: 4", f.ToolStripStatusLabel8.Text)
                       Assert.Equal("Current Device: 1", f.ToolStripStatusLabel7.Text)
                   Finally
                       MySettings.Default.RS485Bus.Clear()
                       MySettings.Default.RS485Bus.AddRange(saved)
                   End Try
               End Sub)
    End Sub

    ''' <summary>Chooses RS-232 or HART/RS-485 in Port Settings and presses OK.</summary>
    Private Shared Sub SetInterface(ByVal f As MainForm, ByVal hartRS485 As Boolean)
        Dialogs.Handle(Sub() f.mnuProperties_PortSettings1.PerformClick(),
                       Sub(d)
                           f.MyPortSettingsDialog.SelectInterfaceType(hartRS485)
                           f.MyPortSettingsDialog.btnOK.PerformClick()
                       End Sub)
    End Sub

    ''' <summary>
    ''' A device chosen in the toolbar's address list becomes the current device, and in
    ''' HART/RS-485 mode the commands that follow (here a PI update, started from the toolbar) go to
    ''' its address and their replies are kept for it. Stopping the update gives back Synchronise
    ''' All, which this mode offers.
    ''' </summary>
    <Fact>
    Public Sub ChosenDeviceGetsTheCommands()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   SetInterface(f, True)
                   Try
                       f.ToolStripComboBox1.SelectedIndex = 2
                       Assert.Equal("Current Device: 3", f.ToolStripStatusLabel7.Text)
                       allGiDevices(2).SerialNumber = ""
                       f.ToolStripButton4.PerformClick()
                       Assert.True(Ui.WaitFor(Function() f.lblTr.Text = "13,pi" AndAlso allGiDevices(2).SerialNumber = "SN123456", 30000))
                       f.RunPIUpdateCurrentToolStripMenuItem.PerformClick()
                       Assert.True(Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso Not f.tmrPIRead.Enabled, 30000))
                       Assert.True(f.SynchroniseAllToolStripMenuItem.Enabled)
                   Finally
                       If f.RunPIupdateActive Then f.RunPIUpdateCurrentToolStripMenuItem.PerformClick()
                       Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso Not f.tmrPIRead.Enabled, 30000)
                       f.ToolStripComboBox1.SelectedIndex = 0
                       SetInterface(f, False)
                   End Try
                   Assert.True(f.RS232)
               End Sub)
    End Sub

End Class
