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

End Module

''' <summary>
''' The program as it starts: its main form, shown once through its own Load, on the UI thread.
''' </summary>
Public Module Program

    Public Function Main() As MainForm
        Dim f = VortexCommunicationUtility.My.MyProject.Forms.MainForm
        If Not f.Visible Then
            f.Show()
            Pump(100)
        End If
        Return f
    End Function

End Module
