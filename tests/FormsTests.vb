Imports VortexCommunicationUtility.ComPorts

Public Class FormsTests

    ''' <summary>
    ''' Every window and every task panel of the program can be created and shown: their
    ''' resources load and their designers run under Mono (through their default instances and
    ''' the panels' GetInstance, as the program reaches them).
    ''' </summary>
    <Fact>
    Public Sub EveryFormAndPanelOpens()
        Ui.Run(Sub()
                   ' Synchronising opens the port, so that the reads the windows queue go out.
                   Program.Main().SynchroniseCurrentToolStripMenuItem.PerformClick()
                   Dim drained = Function() Ui.WaitFor(Function() TxQueueTailIndex = 0, 30000)
                   Dim types = GetType(MainForm).Assembly.GetTypes()
                   For Each t In types.Where(Function(x) x.IsSubclassOf(GetType(Form)) AndAlso x IsNot GetType(MainForm))
                       Dim f = CType(CallByName(VortexCommunicationUtility.My.MyProject.Forms, t.Name, CallType.Get), Form)
                       f.Show()
                       Assert.True(drained(), t.Name)
                       f.Close()
                   Next
                   Dim host As New Form
                   host.Show()
                   For Each t In types.Where(Function(x) x.IsSubclassOf(GetType(TaskPanelBase)) AndAlso x.GetMethod("GetInstance") IsNot Nothing)
                       Dim panel = CType(t.GetMethod("GetInstance").Invoke(Nothing, Nothing), TaskPanelBase)
                       host.Controls.Add(panel)
                       Ui.Pump(50)
                       host.Controls.Clear()
                       Assert.True(drained(), t.Name)
                   Next
                   host.Close()
               End Sub)
    End Sub

End Class
