Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs every test body on one long-lived UI thread: the program keeps its default form
''' instances per thread and has one serial line. Waits pump the message queue so that the
''' program's timers, Invoke calls and serial replies are handled as in the running program.
''' </summary>
Public Module Ui

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    Public Sub Run(ByVal body As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each a In work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
                uiThread.IsBackground = True
                ' An exception in one of the program's handlers fails the test instead of
                ' opening an error dialog that nobody answers.
                Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                ' Text is drawn as in the program, whose start (the VB application framework) turns
                ' compatible text rendering off; Mono's own default is on.
                Application.SetCompatibleTextRenderingDefault(False)
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Pumps messages until the condition holds; False on time-out.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 10000) As Boolean
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < timeoutMs
        Return False
    End Function

    ''' <summary>Pumps messages for the given time.</summary>
    Public Sub Pump(ByVal ms As Integer)
        WaitFor(Function() False, ms)
    End Sub

    ''' <summary>Raises a control's event as a user's click or key would (On... is protected).</summary>
    Public Sub Raise(ByVal c As Control, ByVal onEvent As String, ByVal e As EventArgs)
        c.GetType().GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Presses Enter in the box, as the typed-value handlers expect.</summary>
    Public Sub PressEnter(ByVal box As Control)
        Raise(box, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

End Module

''' <summary>
''' The program as it starts: its main form, shown once through its own Load, on the UI thread.
''' </summary>
Public Module Program

    ''' <summary>The program's side of the line to the stand-in meter (METER_PORT).</summary>
    Public ReadOnly PortName As String = If(Environment.GetEnvironmentVariable("METER_PORT"), "/dev/ttyACM0")

    ''' <summary>Starts the program with the stand-in meter's line as its saved port.</summary>
    Public Function Main() As MainForm
        Dim f = VortexCommunicationUtility.My.MyProject.Forms.MainForm
        If Not f.Visible Then
            Meter.Start()
            VortexCommunicationUtility.My.MySettings.Default.ComPort = PortName
            f.Show()
            Pump(100)
        End If
        Return f
    End Function

End Module

''' <summary>
''' The stand-in meter and its serial line, started and stopped through stubs/meter-line.sh.
''' Stop stops only the meter (the line stays, so the program's open port is still good after
''' Start, which starts the meter again on it).
''' </summary>
Public Module Meter

    Public ReadOnly Root As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    Public Sub Start()
        Script("start")
    End Sub

    Public Sub [Stop]()
        Script("stop-meter")
    End Sub

    Private Sub Script(ByVal action As String)
        Dim psi As New Diagnostics.ProcessStartInfo("bash", "stubs/meter-line.sh " & action)
        psi.WorkingDirectory = Root
        psi.UseShellExecute = False
        Using p = Diagnostics.Process.Start(psi)
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("meter-line.sh " & action & " failed")
        End Using
    End Sub

End Module

''' <summary>
''' Answers the program's modal dialogs (message boxes, file dialogs, its own forms) from a timer
''' that runs inside the dialog's message loop, as a user would.
''' </summary>
Public Module Dialogs

    ''' <summary>Runs the action on the next modal dialog that is shown (and that the match accepts).</summary>
    Public Sub OnNext(ByVal act As Action(Of Form), Optional ByVal match As Func(Of Form, Boolean) = Nothing)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               If d Is Nothing OrElse (match IsNot Nothing AndAlso Not match(d)) Then Exit Sub
                               t.Stop()
                               t.Dispose()
                               act(d)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Opens a dialog with the open action and runs the act on it inside its message loop; a
    ''' failure in the act closes the dialog and is thrown here once the dialog has returned.
    ''' </summary>
    Public Sub Handle(ByVal open As Action, ByVal act As Action(Of Form), Optional ByVal match As Func(Of Form, Boolean) = Nothing)
        Dim failure As Exception = Nothing
        OnNext(Sub(d)
                   Try
                       act(d)
                   Catch ex As Exception
                       failure = ex
                       d.Close()
                   End Try
               End Sub, match)
        open()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Closes the next modal dialog with the given answer.</summary>
    Public Sub Answer(ByVal result As DialogResult)
        OnNext(Sub(d) d.DialogResult = result)
    End Sub

    ''' <summary>Runs the action, answering each message box that it shows with OK; gives their texts.</summary>
    Public Function Messages(ByVal act As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim m = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm")
                                   If m Is Nothing Then Exit Sub
                                   texts.Add(CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m)))
                                   m.DialogResult = DialogResult.OK
                               End Sub
            t.Start()
            act()
        End Using
        Return texts
    End Function

    ''' <summary>Types the path into the next file dialog and presses its Open or Save button.</summary>
    Public Sub ChooseFile(ByVal path As String)
        OnNext(Sub(d)
                   d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
                   CType(d.AcceptButton, Button).PerformClick()
               End Sub)
    End Sub

End Module

''' <summary>
''' Tools › Meter Settings: opens the dialog from the main window, shows the task with the given
''' caption and runs the body on its panel; the dialog then closes.
''' </summary>
Public Module MeterSettings

    Public Sub WithTask(ByVal caption As String, ByVal body As Action(Of TaskPanelBase))
        Dim f = Program.Main()
        Dialogs.Handle(Sub() f.MeterSettingsToolStripMenuItem.PerformClick(),
                       Sub(d)
                           Dim dialog = CType(d, MeterSettingsDialog)
                           Dim tasks = dialog.TaskTree.Nodes.Cast(Of TreeNode).SelectMany(Function(g) g.Nodes.Cast(Of TreeNode))
                           dialog.TaskTree.SelectedNode = tasks.First(Function(n) n.Text = caption)
                           body(CType(dialog.PanelHost.Controls(0), TaskPanelBase))
                           dialog.Close()
                       End Sub)
    End Sub

End Module
