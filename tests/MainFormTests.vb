Imports VortexCommunicationUtility.ComPorts

Public Class MainFormTests

    <Fact>
    Public Sub StartLoadsPreferencesAndListsThePorts()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Assert.True(f.Visible)
                   Assert.Equal(myPortNames.Length, f.MyPortSettingsDialog.cmbPort.Items.Count)
                   Assert.Equal(VortexCommunicationUtility.My.MySettings.Default.BitRate, f.MyPortSettingsDialog.cmbBitRate.SelectedItem)
                   Assert.Contains(Program.PortName & "   9600", f.ToolStripStatusLabel4.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Properties › Port Settings: OK applies a choice, which the status bar shows; Cancel, or
    ''' closing the dialog, puts it back to the applied values.
    ''' </summary>
    <Fact>
    Public Sub PortSettingsOkAppliesAndCancelRestores()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim choose = Sub(rate As Integer, button As String)
                                    Dialogs.Handle(Sub() f.mnuProperties_PortSettings1.PerformClick(),
                                                   Sub(d)
                                                       f.MyPortSettingsDialog.cmbBitRate.SelectedItem = rate
                                                       CType(d.Controls.Find(button, True)(0), Button).PerformClick()
                                                   End Sub)
                                End Sub
                   choose(19200, "btnOK")
                   Assert.Contains("   19200   ", f.ToolStripStatusLabel4.Text)
                   choose(4800, "btnCancel")
                   Assert.Contains("   19200   ", f.ToolStripStatusLabel4.Text)
                   Assert.Equal(19200, f.MyPortSettingsDialog.cmbBitRate.SelectedItem)
                   choose(9600, "btnOK")
                   Assert.Contains("   9600   ", f.ToolStripStatusLabel4.Text)
                   ' Closed with the title bar's X, the dialog is put back as by Cancel: an emptied Rx
                   ' time-out is not saved as 0, which would stop the next start.
                   Dim timeOut = f.MyPortSettingsDialog.txtRxTimeOut.Text
                   Dialogs.Handle(Sub() f.mnuProperties_PortSettings1.PerformClick(),
                                  Sub(d)
                                      f.MyPortSettingsDialog.txtRxTimeOut.Text = ""
                                      d.Close()
                                  End Sub)
                   Assert.Equal(timeOut, f.MyPortSettingsDialog.txtRxTimeOut.Text)
               End Sub)
    End Sub

End Class
