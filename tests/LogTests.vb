Imports System.IO
Imports VortexCommunicationUtility.ComPorts

''' <summary>
''' Tools › Data Log and Tools › Event Log: downloads from the stand-in meter, saving, charting and
''' printing, and loading files of the saved shape.
''' </summary>
Public Class LogTests

    ''' <summary>
    ''' The port name goes into the folder name, with "/" replaced by "-", so that a device path
    ''' still makes one folder name. CreateDirectory returns the folder if it already exists.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "vcu-logtests" & Program.PortName.Replace("/", "-"))).FullName

    ''' <summary>Answers the next message box (and only a message box) with OK.</summary>
    Private Shared Sub OkNextMessage()
        ' A Forms timer ticks on the UI thread even while a modal loop runs, so it can poll every
        ' 100 ms for the box that the caller's next action opens.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Only a visible form whose type is named MessageBoxForm counts, so
                               ' other dialogs open at the same time are left alone.
                               Dim m = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm")
                               If m Is Nothing Then Exit Sub
                               ' The timer is disposed before the answer, so it stops after one
                               ' box and never answers a later one.
                               t.Dispose()
                               m.DialogResult = DialogResult.OK
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Clicks a Print Chart button, closes the page set-up (or "No printers are installed") and,
    ''' once it shows a page or after three seconds, the print preview; tells whether the preview
    ''' showed the chart's page (white on its grey).
    ''' </summary>
    Private Shared Function PreviewShowsPage(ByVal print As Button) As Boolean
        ' The tick lambda captures shown and ticks, and the function returns shown after the
        ' click.
        Dim shown = False
        Dim ticks = 0
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The last visible modal form other than the button's own form is
                               ' the page set-up, the no-printer message or the preview.
                               Dim d = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x IsNot print.FindForm())
                               If d Is Nothing Then Exit Sub
                               ' Only ticks on which such a dialog is open are counted, so the
                               ' three seconds run from the first dialog.
                               ticks += 1
                               If TypeOf d Is PrintPreviewDialog Then
                                   Dim p = CType(d, PrintPreviewDialog).PrintPreviewControl
                                   ' The preview control is drawn to a bitmap and its middle
                                   ' column is scanned from top to bottom for a pure white pixel,
                                   ' which the grey background alone lacks.
                                   Using b As New Drawing.Bitmap(p.Width, p.Height)
                                       p.DrawToBitmap(b, New Drawing.Rectangle(Drawing.Point.Empty, p.Size))
                                       shown = Enumerable.Range(0, b.Height).Any(Function(y) b.GetPixel(b.Width \ 2, y).ToArgb() = Drawing.Color.White.ToArgb())
                                   End Using
                                   ' With no white yet and fewer than 30 counted ticks (30 × 100
                                   ' ms = 3 s), the preview stays open for another try. Every
                                   ' other dialog is closed on its first tick.
                                   If Not shown AndAlso ticks < 30 Then Exit Sub
                               End If
                               d.Close()
                           End Sub
        t.Start()
        ' PerformClick returns only after the dialogs it opened have closed, so the timer can be
        ' disposed at once.
        print.PerformClick()
        t.Dispose()
        Return shown
    End Function

    ''' <summary>
    ''' Whether the main window takes input again once a dialog has closed (Mono disables it for
    ''' the modal loop and enables it only when the loop ends as a dialog's does).
    ''' </summary>
    Private Shared Function MainEnabled(ByVal f As Form) As Boolean
        ' The native window state is read through the internal XplatUI type, found by reflection
        ' and called with the form's handle, rather than through the form's Enabled property.
        Dim xplat = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
        Return CBool(xplat.GetMethod("IsEnabled", Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, {f.Handle}))
    End Function

    <Fact>
    Public Sub DataLogFromEepromLoadsSavesChartsAndPrints()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim file = Path.Combine(Dir, "dl.vdl")
                   ' The old file is deleted so that the lines read later come only from this
                   ' save.
                   IO.File.Delete(file)
                   Dialogs.Handle(Sub() f.LoadFromEEPROMToolStripMenuItem.PerformClick(),
                                  Sub(d)
                                      Dim dl = CType(d, DL_FromEE)
                                      ' The dialog has heard from the meter once NumericUpDown2 is
                                      ' below 15871 and the device record has a serial number.
                                      Assert.True(Ui.WaitFor(Function() dl.NumericUpDown2.Value < 15871 AndAlso allGiDevices(f.CurDevInd).SerialNumber <> ""))
                                      dl.NumericUpDown1.Value = dl.NumericUpDown2.Value - 4
                                      dl.Button3.PerformClick()
                                      ' The download has ended when Button4 is enabled and the
                                      ' units label is filled, which may take up to 20000 ms.
                                      Assert.True(Ui.WaitFor(Function() dl.Button4.Enabled AndAlso dl.lblEU.Text <> "", 20000))

                                      ' The timer is armed before the save so that it can OK the
                                      ' message shown after writing. ChooseFile answers the file
                                      ' dialog.
                                      OkNextMessage()
                                      Dialogs.ChooseFile(file)
                                      dl.Button1.PerformClick()
                                      Dim lines = IO.File.ReadAllLines(file)
                                      ' The header joins the serial number, the quantity name and
                                      ' the units label with commas.
                                      Assert.Equal("Device Info:" & allGiDevices(f.CurDevInd).SerialNumber & ",Volumetric Flow Rate," & dl.lblEU.Text, lines(0))
                                      Assert.Equal(dl.TextBox1.Lines.Where(Function(l) l <> ""), lines.Skip(1))
                                      ' Each record is date, time and value, separated by tabs.
                                      Assert.Equal(5, lines.Skip(1).Count(Function(l) l.Split(ControlChars.Tab).Length = 3))

                                      dl.Button4.PerformClick()
                                      ' The chart's Y values match the third field of each saved
                                      ' line, read with Val, in the same order.
                                      Assert.Equal(lines.Skip(1).Select(Function(l) Val(l.Split(ControlChars.Tab)(2))), dl.Chart1.Series(0).Points.Select(Function(p) p.YValues(0)))
                                      Assert.True(PreviewShowsPage(dl.Button5))
                                      dl.Button2.PerformClick()
                                  End Sub)
                   Assert.True(MainEnabled(f))
                   ' The form's default instance must hold no chart titles once the dialog has
                   ' closed.
                   Assert.Empty(VortexCommunicationUtility.My.MyProject.Forms.DL_FromEE.Chart1.Titles)
               End Sub)
    End Sub

    <Fact>
    Public Sub DataLogFromFileListsChartsAndPrints()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim file = Path.Combine(Dir, "in.vdl")
                   ' The file has a header, two good records, a record with its day first, and a
                   ' record with no value.
                   IO.File.WriteAllLines(file, {"Device Info:SN1,Volumetric Flow Rate,litr/min", "01/15/2013" & vbTab & "14:30:00" & vbTab & "12.5", "01/15/2013" & vbTab & "14:30:10" & vbTab & "13.5", "15/01/2013" & vbTab & "14:30:20" & vbTab & "14.5", "12/14/2026" & vbTab & "22:56:30"})
                   Dialogs.Handle(Sub() f.LoadFromFileToolStripMenuItem.PerformClick(),
                                  Sub(d)
                                      Dim dl = CType(d, DL_FromFile)
                                      Dialogs.ChooseFile(file)
                                      dl.Button3.PerformClick()
                                      ' The header is not counted.
                                      Assert.Equal("4", dl.Label3.Text)
                                      Assert.Contains("14:30:10" & vbTab & "13.5", dl.TextBox1.Text)

                                      ' A date not in month/day order and a line without a value plot at the placeholder time.
                                      dl.Button4.PerformClick()
                                      ' The record without a value plots as 0.0.
                                      Assert.Equal({12.5, 13.5, 14.5, 0.0}, dl.Chart1.Series(0).Points.Select(Function(p) p.YValues(0)))
                                      ' The last two points, the day-first record and the one
                                      ' without a value, carry axis labels containing 2010.
                                      Assert.All(dl.Chart1.Series(0).Points.Skip(2), Sub(p) Assert.Contains("2010", p.AxisLabel))
                                      Assert.True(PreviewShowsPage(dl.Button1))
                                      ' The second preview checks that the same chart prints its
                                      ' page again.
                                      Assert.True(PreviewShowsPage(dl.Button1))
                                      dl.Button2.PerformClick()
                                  End Sub)
                   Assert.True(MainEnabled(f))
                   Assert.Empty(VortexCommunicationUtility.My.MyProject.Forms.DL_FromFile.Chart1.Titles)
               End Sub)
    End Sub

    <Fact>
    Public Sub EventLogFromEepromLoadsAndSaves()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim file = Path.Combine(Dir, "el.vel")
                   IO.File.Delete(file)
                   Dialogs.Handle(Sub() f.LoadFromEEPROMToolStripMenuItem1.PerformClick(),
                                  Sub(d)
                                      Dim el = CType(d, EL_FromEE)
                                      ' Here the end box is compared with its own Maximum rather
                                      ' than with a fixed number.
                                      Assert.True(Ui.WaitFor(Function() el.NumericUpDown2.Value < el.NumericUpDown2.Maximum AndAlso allGiDevices(f.CurDevInd).SerialNumber <> ""))
                                      el.NumericUpDown1.Value = el.NumericUpDown2.Value - 4
                                      el.Button3.PerformClick()
                                      ' Button1, the save button, being enabled marks the end of
                                      ' the download.
                                      Assert.True(Ui.WaitFor(Function() el.Button1.Enabled, 20000))

                                      OkNextMessage()
                                      Dialogs.ChooseFile(file)
                                      el.Button1.PerformClick()
                                      Dim lines = IO.File.ReadAllLines(file)
                                      ' The event-log header ends with an empty field after "Event
                                      ' Log,".
                                      Assert.Equal("Device Info:" & allGiDevices(f.CurDevInd).SerialNumber & ",Event Log,", lines(0))
                                      Assert.Equal(el.TextBox1.Lines.Where(Function(l) l <> ""), lines.Skip(1))
                                      ' Each record has five tab-separated fields, the last of
                                      ' which is not empty.
                                      Assert.Equal(5, lines.Skip(1).Count(Function(l) l.Split(ControlChars.Tab).Length = 5 AndAlso l.Split(ControlChars.Tab)(4) <> ""))
                                      el.Button2.PerformClick()
                                  End Sub)
                   Assert.True(MainEnabled(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub EventLogFromFileListsAndCountsBadLines()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim file = Path.Combine(Dir, "in.vel")
                   ' Record i ends its time in 4 followed by i, so record 0 has 12:30:40 and
                   ' record 1 has 12:30:41.
                   Dim record = Function(i As Integer) String.Join(vbTab, i, "01/15/2013", "12:30:4" & i, "22", "Power Up")
                   ' The bad line sits between the two good records.
                   IO.File.WriteAllLines(file, {"Device Info:SN1,Event Log,", record(0), "bad line", record(1)})
                   Dialogs.Handle(Sub() f.LoadFromFileToolStripMenuItem1.PerformClick(),
                                  Sub(d)
                                      Dim el = CType(d, EL_FromFile)
                                      Dialogs.ChooseFile(file)
                                      el.Button3.PerformClick()
                                      Assert.Equal("2", el.Label3.Text)
                                      ' The bad line is left out of the count of 2 and reported as
                                      ' one read error.
                                      Assert.Equal("Read Errors: 1", el.lblError.Text)
                                      Assert.Contains(record(1), el.TextBox1.Text)
                                      el.Button2.PerformClick()
                                  End Sub)
                   ' As in the other tests, the main window must take input again once the dialog
                   ' has closed.
                   Assert.True(MainEnabled(f))
               End Sub)
    End Sub

End Class
