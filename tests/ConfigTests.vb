Imports System.IO

''' <summary>
''' Tools › Configuration File (export, import, edit) and Tools › Analog Out Calibration, run from
''' the main window against the stand-in meter.
''' </summary>
Public Class ConfigTests

    ''' <summary>Export lists addresses 0 to 218 and Save writes them, named after the serial number.</summary>
    <Fact>
    Public Sub ExportListsTheMeterAndSavesTheEprFile()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim dir = Path.Combine(Path.GetTempPath(), "cf-export-" & Guid.NewGuid().ToString("N"))
                   Directory.CreateDirectory(dir)
                   Dim lines As String() = Nothing, name = ""
                   Dialogs.Handle(Sub() f.ExportToolStripMenuItem.PerformClick(),
                                  Sub(d)
                                      Dim export = CType(d, CF_Export)
                                      Assert.True(Ui.WaitFor(Function() export.EE_Loaded, 60000))
                                      lines = export.TextBox1.Lines.Where(Function(l) l <> "").ToArray()
                                      ' The save dialog's suggested name, then the folder typed in front of it.
                                      Dialogs.OnNext(Sub(save)
                                                         name = save.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text
                                                         Dialogs.ChooseFile(Path.Combine(dir, name & ".epr"))
                                                     End Sub, Function(x) x IsNot export AndAlso x.GetType().Name <> "MessageBoxForm")
                                      OkMessage()
                                      export.Button1.PerformClick()
                                  End Sub)
                   Assert.True(f.Enabled)              ' the main window takes input again
                   Dim sn = Ask(f, "mr,1")
                   Assert.Equal(sn, name)
                   Assert.Equal(219, lines.Length)
                   Assert.Equal("1" & vbTab & sn, lines(1))
                   Assert.Equal(lines, File.ReadAllLines(Path.Combine(dir, sn & ".epr")))
                   Assert.False(VortexCommunicationUtility.My.MyProject.Forms.CF_Export.EE_Export_Active)
                   Directory.Delete(dir, True)
               End Sub)
    End Sub

    ''' <summary>
    ''' Import opens an .EPR file, shows it with its read-error count and uploads addresses 20 to
    ''' 218; an export afterwards shows the imported value (toolbar buttons 8 and 9). After a file
    ''' that changes address 20, a file with a read error there, one that ends before it or one
    ''' that cannot be read is not uploaded; Cancel stops an upload.
    ''' </summary>
    <Fact>
    Public Sub ImportShowsTheFileAndUploadsIt()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim before = ExportedLines(f)
                   Dim restore = Saved(f, "mr,150")
                   Dim at20 = Ask(f, "mr,20")
                   Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".epr")
                   Dim open = Sub(import As CF_Import, content As String())
                                  IO.File.WriteAllLines(file, content)
                                  Dialogs.ChooseFile(file)
                                  import.Button3.PerformClick()
                              End Sub
                   Dim lines = before.ToArray()
                   lines(0) = "0"                      ' no tab: a read error, at an address not uploaded
                   lines(150) = "150" & vbTab & "8.25"
                   Dim changed = lines.ToArray(), noTab = lines.ToArray()
                   changed(20) = "20" & vbTab & "7"
                   noTab(20) = "20"
                   ' Nothing: the good file's upload, cancelled at once.
                   For Each bad In {noTab, changed.Take(10).ToArray(), changed.Concat(changed.Take(2)).ToArray(), Nothing}
                       PastWarning(Of CF_Import)(Sub() f.ToolStripButton9.PerformClick(),
                                                 Sub(import)
                                                     open(import, changed)
                                                     If bad IsNot Nothing Then
                                                         If bad.Length > 220 Then OkMessage() ' "Cannot read file"
                                                         open(import, bad)
                                                         OkMessage()
                                                         import.Button1.PerformClick()
                                                         Ui.Pump(1000)
                                                     Else
                                                         import.Button1.PerformClick()
                                                     End If
                                                     import.Button2.PerformClick()
                                                 End Sub)
                       Ui.Pump(1000)
                       Assert.Equal(at20, Ask(f, "mr,20"))
                   Next
                   PastWarning(Of CF_Import)(Sub() f.ToolStripButton9.PerformClick(),
                                             Sub(import)
                                                 open(import, lines)
                                                 Assert.Equal("Read Errors: 1", import.lblError.Text)
                                                 Assert.Equal("150" & vbTab & "8.25", import.TextBox1.Lines(150))
                                                 OkMessage()
                                                 import.Button1.PerformClick()
                                                 Assert.True(Ui.WaitFor(Function() import.DialogResult <> DialogResult.None, 60000))
                                             End Sub)
                   Dim after = ExportedLines(f)
                   restore()
                   Assert.True(f.Enabled)
                   IO.File.Delete(file)
                   Assert.Equal("150" & vbTab & "8.25", after(150))
                   Assert.Equal(before.Where(Function(l, i) i <> 150), after.Where(Function(l, i) i <> 150))
               End Sub)
    End Sub

    ''' <summary>
    ''' Edit Configuration fills its grid from the meter; the date buttons fill the calibration and
    ''' due dates, and Save writes them so that the next opening reads them back.
    ''' </summary>
    <Fact>
    Public Sub EditConfigurationReadsSavesAndRereads()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim restore As Action = Nothing, due = ""
                   PastWarning(Of EditConfig)(Sub() f.ToolStripButton10.PerformClick(),
                                              Sub(edit)
                                                  Assert.True(Ui.WaitFor(Function() edit.txtBoxes(12).Text <> ""))
                                                  restore = Saved(f, "mr,6", "mr,7", "mr,143", "mr,144", "mr,145")
                                                  Assert.Equal(Ask(f, "mr,1"), edit.txtBoxes(0).Text)
                                                  For Each b In {Tuple.Create(edit.Button3, 6), Tuple.Create(edit.Button5, 24), Tuple.Create(edit.Button4, 12)}
                                                      b.Item1.PerformClick()
                                                      Assert.Equal(Format(Date.Now, "dd/MM/yyyy"), edit.txtBoxes(15).Text)
                                                      Assert.Equal(Format(Date.Now.AddMonths(b.Item2), "dd/MM/yyyy"), edit.txtBoxes(16).Text)
                                                  Next
                                                  due = edit.txtBoxes(16).Text
                                                  edit.txtBoxes(14).Text = "Bench 8"
                                                  OkMessage()
                                                  edit.Button2.PerformClick()
                                                  Assert.True(Ui.WaitFor(Function() edit.DialogResult <> DialogResult.None))
                                                  edit.txtBoxes(14).Text = ""
                                                  edit.txtBoxes(16).Text = ""
                                              End Sub)
                   PastWarning(Of EditConfig)(Sub() f.EditConfigurationToolStripMenuItem.PerformClick(),
                                              Sub(edit)
                                                  Assert.True(Ui.WaitFor(Function() edit.txtBoxes(14).Text = "Bench 8" AndAlso edit.txtBoxes(16).Text = due))
                                                  edit.Button1.PerformClick()
                                              End Sub)
                   restore()
                   Assert.True(f.Enabled)
               End Sub)
    End Sub

    ''' <summary>
    ''' Analog Out Calibration: each channel's calibration with the readings typed into its input
    ''' boxes writes scale and offset, also where the decimal separator is a comma; the test steps,
    ''' typed currents and offset boxes reach the meter; Cancel leaves test mode.
    ''' </summary>
    <Fact>
    Public Sub AnalogOutCalibrationWritesScaleAndOffset()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim restore As Action = Nothing
                   Dialogs.Handle(Sub() f.AnalogOutCalibrationToolStripMenuItem.PerformClick(),
                                  Sub(d)
                                      Dim cal = CType(d, AnalogOutCalDialog)
                                      restore = Saved(f, "mr,32", "mr,33", "mr,34", "mr,35", "read,0", "read,1", "read,4", "read,5", "read,6")
                                      For ch = 1 To 2
                                          cal.TabControl1.SelectedIndex = ch - 1
                                          Dim isInput = Function(x As Form) x IsNot cal AndAlso x.GetType().Name <> "MessageBoxForm"
                                          Dialogs.OnNext(Sub(span)
                                                             Reading(span, "20.1")
                                                             Dialogs.OnNext(Sub(offset)
                                                                                OkMessage()
                                                                                Reading(offset, "4.2")
                                                                            End Sub, isInput)
                                                         End Sub, isInput)
                                          OkMessage()
                                          Dim group = If(ch = 1, cal.GroupBox1, cal.GroupBox2)
                                          Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                                          Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                                          Try
                                              If ch = 1 Then cal.btnStartCal1.PerformClick() Else cal.Button2.PerformClick()
                                              Assert.True(Ui.WaitFor(Function() group.Enabled, 40000))
                                          Finally
                                              Threading.Thread.CurrentThread.CurrentCulture = culture
                                          End Try
                                          Assert.Equal("-496", If(ch = 1, cal.lblOffsetV1, cal.lblOffsetV2).Text)
                                          Assert.Equal((3600 / 15.9).ToString(), Ask(f, "mr," & (30 + 2 * ch)))
                                          Assert.Equal("-496", Ask(f, "mr," & (31 + 2 * ch)))
                                      Next
                                      cal.TabControl1.SelectedIndex = 0
                                      cal.cmdTest1.PerformClick()
                                      Assert.Equal("mA1=" & cal.txtAOut1.Text, Ask(f, "read,5"))
                                      cal.txtAOut2.Text = "12.5"
                                      PressEnter(cal.txtAOut2)
                                      Assert.Equal("mA2=12.5", Ask(f, "read,6"))
                                      cal.TextBox1.Text = "-7"
                                      cal.Button3.PerformClick()
                                      Assert.Equal("-7", Ask(f, "mr,33"))
                                      cal.TextBox2.Text = "9"
                                      PressEnter(cal.TextBox2)
                                      Assert.Equal("9", Ask(f, "mr,35"))
                                      Assert.Equal("REG4=Y", Ask(f, "read,4"))
                                      cal.Button1.PerformClick()
                                      Assert.Equal("REG4=n", Ask(f, "read,4"))
                                  End Sub)
                   restore()
                   Assert.True(f.Enabled)
               End Sub)
    End Sub

    ''' <summary>Types the reading into an input box and presses its OK button.</summary>
    Private Sub Reading(ByVal box As Form, ByVal value As String)
        box.Controls.OfType(Of TextBox)().First().Text = value
        CType(box.AcceptButton, Button).PerformClick()
    End Sub


    ''' <summary>Exports through toolbar button 8 and returns the listed lines; Cancel closes it.</summary>
    Private Function ExportedLines(ByVal f As MainForm) As String()
        Dim lines As String() = Nothing
        Dialogs.Handle(Sub() f.ToolStripButton8.PerformClick(),
                       Sub(d)
                           Dim export = CType(d, CF_Export)
                           Assert.True(Ui.WaitFor(Function() export.EE_Loaded, 60000))
                           lines = export.TextBox1.Lines.Where(Function(l) l <> "").ToArray()
                           export.Button2.PerformClick()
                       End Sub)
        Return lines
    End Function

    ''' <summary>Reads the given mr/read values through the program and returns what writes them back.</summary>
    Private Function Saved(ByVal f As MainForm, ByVal ParamArray reads As String()) As Action
        Dim writes = reads.Select(Function(r) If(r.StartsWith("mr"), "mw", "write") & r.Substring(r.IndexOf(","c)) & "," &
                                      Ask(f, r).Split("="c).Last()).ToArray()
        Return Sub()
                   For Each w In writes
                       Ask(f, w)
                   Next
               End Sub
    End Function

    ''' <summary>
    ''' Clicks the opener, answers its warning with OK and runs the act on the form of type T that
    ''' then opens, inside its loop; a failure closes the form and is thrown here.
    ''' </summary>
    Private Sub PastWarning(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T))
        OkMessage()
        Dialogs.Handle(open, Sub(d) act(CType(d, T)), Function(d) TypeOf d Is T)
    End Sub

    ''' <summary>
    ''' Sends one command through the program's queue, once the commands before it are answered,
    ''' and returns the reply it shows.
    ''' </summary>
    Private Function Ask(ByVal f As MainForm, ByVal command As String) As String
        Assert.True(Ui.WaitFor(Function() ComPorts.TxQueueTailIndex = 0 AndAlso f.UserPort1.ReadyToTransmit))
        f.lblRs.Text = ""
        ComPorts.SendComandToTxQueue(command)
        Assert.True(Ui.WaitFor(Function() f.lblRs.Text <> ""))
        Return f.lblRs.Text
    End Function

    ''' <summary>Answers the next message box (and no other dialog) with OK.</summary>
    Private Sub OkMessage()
        Dialogs.OnNext(Sub(d) d.DialogResult = DialogResult.OK, Function(d) d.GetType().Name = "MessageBoxForm")
    End Sub

End Class
