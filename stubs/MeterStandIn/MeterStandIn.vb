' MeterStandIn.vb - a stand-in for the vortex flow meter (no real meter here): line I/O, framing,
' reply timing and the main loop. Usage: mono MeterStandIn.exe <port-path> [baud] [-v]
' Opens the far end of a pty pair (run with LD_PRELOAD=ptyfix.so so SerialPort.Open works on a pty),
' reads CR-terminated command lines (LF ignored) and answers each with one CR-terminated line,
' no echo, ~30 ms after the command's CR. RS-485 lines carry "<addr>," in front; RS-232 lines do not.
Imports System.IO.Ports
Imports System.Text
Imports System.Threading

Module Program
    Private ReadOnly OwnAddresses As String() = {"11", "12", "13", "14"}
    Private Const ReplyDelayMs As Long = 30
    Private Verbose As Boolean

    Function Main(args As String()) As Integer
        Verbose = args.Contains("-v")
        Dim pos = args.Where(Function(x) x <> "-v").ToArray()
        If pos.Length < 1 Then
            Console.Error.WriteLine("usage: mono MeterStandIn.exe <port-path> [baud] [-v]")
            Return 2
        End If
        Dim baud = If(pos.Length > 1, CInt(pos(1)), 9600)
        Dim state As New MeterState()
        Warm()
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Dim lastReply As Long = -ReplyDelayMs
        Do
            Try
                Using port As New SerialPort(pos(0), baud, Parity.None, 8, StopBits.One)
                    port.Handshake = Handshake.None
                    port.Encoding = Encoding.ASCII
                    port.ReadTimeout = SerialPort.InfiniteTimeout
                    port.Open()
                    ' Commands sent while the meter was stopped are not answered when it starts.
                    port.DiscardInBuffer()
                    If Verbose Then Console.WriteLine("open " & pos(0) & " " & baud)
                    Dim buf(255) As Byte, line As New StringBuilder()
                    Do
                        Dim n = port.BaseStream.Read(buf, 0, buf.Length)
                        If n <= 0 Then Thread.Sleep(10) : Continue Do
                        Dim got = clock.ElapsedMilliseconds
                        For i = 0 To n - 1
                            Select Case buf(i)
                                Case 10
                                Case 13
                                    Dim reply = Frame(line.ToString(), state)
                                    line.Clear()
                                    If reply Is Nothing Then Continue For
                                    ' Not before ~30 ms after this command, nor within 30 ms of the previous reply.
                                    Dim due = Math.Max(got, lastReply) + ReplyDelayMs
                                    Dim wait = due - clock.ElapsedMilliseconds
                                    If wait > 0 Then Thread.Sleep(CInt(wait))
                                    Dim bytes = Encoding.ASCII.GetBytes(reply & vbCr)
                                    port.BaseStream.Write(bytes, 0, bytes.Length)
                                    lastReply = clock.ElapsedMilliseconds
                                    If Verbose Then Console.WriteLine("  reply " & reply & "  (+" & (lastReply - got) & " ms)")
                                Case Else
                                    If buf(i) >= 32 AndAlso buf(i) < 127 Then line.Append(ChrW(buf(i)))
                            End Select
                        Next
                    Loop
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("MeterStandIn: " & ex.Message & " (retrying)")
                Thread.Sleep(1000)
            End Try
        Loop
    End Function

    ' Runs every command form once on a scratch state, so that the JIT does not delay the first replies.
    Private Sub Warm()
        Dim scratch As New MeterState(), v = Verbose
        Verbose = False
        For Each c In ("mi mr,1 mw,20,0 pi u,v u,v,litr/min u,t,F fc ff ff,0,0 fd gd fp,s ap og,c ng,r fa,s fa,E ta,s ta,r pa,r " &
                       "t,1,s t,1,r t,1,z t,1,p p,s p,q ao,1,s ao,1,1,0,1 o,1,s pw,f ft,s ft,s,0 cs,t cs,t,z de de,r dm sl,s sl,r,0 " &
                       "dl,s dl,r,0 dl,m,E c,r read,0 write,0,0 xyz").Split(" "c)
            Frame(c, scratch)
        Next
        Verbose = v
    End Sub

    ' Splits off an RS-485 address, runs the command and frames the reply; Nothing = stay silent.
    Private Function Frame(text As String, state As MeterState) As String
        If text.Trim() = "" Then Return Nothing
        Dim f = text.Split(","c)
        Dim first = f(0).Trim()
        Dim addr As String = Nothing
        If Not MeterState.CommandNames.Contains(first) Then
            If first = "" OrElse OwnAddresses.Contains(first) Then
                addr = first
                f = f.Skip(1).ToArray()
            ElseIf first.All(Function(ch) Uri.IsHexDigit(ch)) Then
                If Verbose Then Console.WriteLine("cmd  " & text & "  (address " & first & ": not mine, silent)")
                Return Nothing
            End If
        End If
        If Verbose Then Console.WriteLine("cmd  " & text & If(addr Is Nothing, "  [RS-232]", "  [RS-485 " & addr & "]"))
        Dim payload As String
        If f.Length = 0 OrElse f(0).Trim() = "" Then
            payload = "OK"
        Else
            Try
                payload = state.Handle(f(0).Trim(), f.Skip(1).ToArray())
            Catch ex As Exception
                payload = "ERR"
                If Verbose Then Console.WriteLine("  error " & ex.Message)
            End Try
        End If
        If String.IsNullOrEmpty(payload) Then payload = "OK"
        Return If(addr Is Nothing, payload, "!" & addr & "," & payload)
    End Function
End Module
