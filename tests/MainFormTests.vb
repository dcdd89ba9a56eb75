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

End Class
