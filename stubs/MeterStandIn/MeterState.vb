' MeterState.vb - part of a stand-in for the vortex flow meter (no real meter here): the meter's
' state (EEPROM map, parameters, process values, totals, logs) and the command handler.
' Internal units: flow L/min, mass kg, temperature deg F, pressure psia, density g/cm^3.
Imports System.Globalization

''' <summary>
''' Simulates a flow meter's command interface in memory. Handle first calls Tick, which integrates
''' the two totalizers, the pulse queue and the data logger over the seconds since the previous
''' call. It then answers by command name and passes any command it does not return from itself to
''' TableCommand, replying "OK" when no Table row matches. TableCommand finds the matching row,
''' writes its keys into P or the EEPROM array Ee only when every value passes Check against Rules,
''' and echoes the read format. A pi command draws new random flow, temperature and pressure around
''' fixed centres and re-evaluates the alarms. Each newly set Der bit is also logged through
''' AddEvent, which drops it when slL is not "E", or when its code is below 16 and its bit in the
''' slM mask is clear.
''' </summary>
Public Class MeterState
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Public Shared ReadOnly CommandNames As String() = {"mi", "mr", "mw", "read", "write", "u", "fc", "ff", "fd", "gd", "fp", "ap",
        "og", "ng", "fa", "ta", "pa", "t", "p", "ao", "o", "pw", "ft", "cs", "pi", "de", "dm", "sl", "dl", "c"}

    ' Unit texts exactly as the program lists them (it selects only on an exact, padded match).
    Private Shared ReadOnly VolUnits As String() = {"%FS     ", "litr/sec", "litr/min", "litr/hr ", "litr/day", "m^3/sec ", "m^3/min ",
        "m^3/hr  ", "m^3/day ", "f^3/sec ", "f^3/min ", "f^3/hr  ", "f^3/day ", "gal/sec ", "gal/min ", "gal/hr  ", "gal/day ",
        "Igal/sec", "Igal/min", "Igal/hr ", "Igal/day", "MilL/sec", "MilL/min", "MilL/hr ", "MilL/day", "bbl/sec ", "bbl/min ",
        "bbl/hr  ", "bbl/day ", "VolUser "}
    Private Shared ReadOnly MassUnits As String() = {"gram/sec", "gram/min", "gram/hr ", "gram/day", "kg/sec  ", "kg/min  ", "kg/hr   ",
        "kg/day  ", "lb/sec  ", "lb/min  ", "lb/hr   ", "lb/day  ", "Mton/sec", "Mton/min", "Mton/hr ", "Mton/day", "Ston/sec",
        "Ston/min", "Ston/hr ", "Ston/day", "Lton/sec", "Lton/min", "Lton/hr ", "Lton/day"}
    Private Shared ReadOnly TempUnits As String() = {"deg F  ", "deg C  ", "Kelvin ", "Rankine"}
    Private Shared ReadOnly PresUnits As String() = {"PSI    ", "BAR    ", "mBAR   ", "inHg   ", "mmHg   ", "kPa    ", "MPa    ",
        "ATM    ", "gcm2   ", "kgc2   ", "Torr   "}
    Private Shared ReadOnly PresPerPsi As Double() = {1, 0.0689476, 68.9476, 2.03602, 51.7149, 6.89476, 0.00689476, 0.068046, 70.307, 0.070307, 51.7149}
    Private Shared ReadOnly DensUnits As String() = {"g/cm^3 ", "kg/m^3 ", "g/litr ", "kg/litr", "lb/ft^3", "lb/gal ", "lb/in^3"}
    Private Shared ReadOnly DensPerGcc As Double() = {1, 1000, 1000, 1, 62.428, 8.3454, 0.0361273}
    Private Shared ReadOnly Liquids As String() = {"Water", "Ammonia", "Chlorine", "Oil", "Other Liquid"}
    Private Shared ReadOnly Gases As String() = {"Natural Gas", "Steam", "Air", "Argon", "Ammonia", "CO", "CO2", "Helium", "Hydrogen",
        "Methane", "Nitrogen", "Oxygen", "Other Gas"}
    Private Shared ReadOnly SampleRates As String() = {"Automatic", "8000", "4000", "2000", "1000", "500"}
    Private Shared ReadOnly OutCodes As String() = {"D", "FL", "FH", "FR", "T1", "T2", "TL", "TH", "TR", "PL", "PH", "PR", "DE", "M"}

    ' Parameter commands: "cmd|subs|header|keys". A "#" in cmd/header/keys is the channel (t, ao, o).
    ' subs "" = no sub-command (the arguments are the values); one sub = a selector (cmd,sub reads,
    ' cmd,sub,v... writes); several subs or "*" = the sub itself is the (first) value.
    ' "$" in a header = the first value; a key starting with "-" is set but not echoed;
    ' "@n" = EEPROM address n. Write forms set the keys and echo the read format.
    Private Shared ReadOnly Table As String() = {
        "fc||FC|fc", "fd||FD|@177", "gd||GD|gdMW,gdTc,gdPc,gdZc", "ap||AP|apD,apK0,apK1", "dm||DM|dm",
        "fp|s|FPS|stdT,stdP", "fp|n|FPN|nrmT,nrmP", "fp|c|FPC|@178,@179",
        "og|m|OGM|ogM", "og|g|OGG|ogG", "og|r|OGR|ogR", "og|c|OGC|ogCT,ogCP", "og|z|OGZ|ogZ", "og|w|OGW|ogW",
        "ng|m|NGM|ngM", "ng|d|NGD|ngD", "ng|g|NGG|ngG", "ng|f|NGF|ngN2,ngCO2", "ng|r|NGR|ngRT,ngRP",
        "fa|s|FAS|faMode,faPV,faHi,faLo,faDelay,faLatch", "fa|c|FAC|faPV,faHi,faLo", "fa|a|FAA|faDelay", "fa|l|FAL|faLatch",
        "fa|E,D|FA|faMode",
        "ta|s|TAS|taMode,taLo,taHi,taDelay,taLatch", "ta|h|TAH|taHi", "ta|l|TAL|taLo", "ta|a|TAA|taDelay", "ta|b|TAB|taLatch",
        "ta|E,D|TA|taMode",
        "pa|s|PAS|paMode,paLo,paHi,paDelay,paLatch", "pa|h|PAH|paHi", "pa|l|PAL|paLo", "pa|a|PAA|paDelay", "pa|b|PAB|paLatch",
        "pa|E,D|PA|paMode",
        "t#|s|T#S|t#Mode,t#PV,t#Start,t#Limit", "t#|E,D|T#|t#Mode", "t#|V,M|T#$|-t#PV,t#Start,t#Limit",
        "p|s|PS|poMode,poPV,poUPP,poTime", "p|c|PC$|poPV,poUPP", "p|E,D|P|poMode", "p|t|PT|poTime",
        "ao#|*|AO#|ao#PV,ao#A,ao#B", "o#|s|O#|o#", "o#|*|O#|o#",
        "pw|f|PWF|pwN,pwTL,pwEL", "pw|v|PWV|pwV", "pw|i|PWI|pwI", "pw|d|PWD|pwD", "pw|w|PWW|pwW", "pw|l|PWL|pwL",
        "ft|a|FTA|ftA,ftTL", "ft|t|FTT|ftT", "ft|n|FTN|ftN", "ft|m|FTM|ftM", "ft|d|FTD|ftD",
        "cs|o|CSO|@139,@140", "cs|s|CSS|@134", "cs|f|CSF|@135", "cs|c|CSC|@136", "cs|l|CSL|csL",
        "dl|v|DLV|dlV", "dl|c|DLC|dlC,dlN", "dl|i|DLI|dlI", "dl|t|DLT|dlStart,dlStop", "dl|m|DLM|dlM",
        "sl|m|SLM|slM", "sl|l|SLL|slL"}

    ' Value rules for writes: "A|B" = one of, "lo..hi" = number in range, "hex" = 16-bit hex (0x allowed).
    Private ReadOnly Rules As New Dictionary(Of String, String)
    Private ReadOnly Ee(218) As String
    Private ReadOnly P As New Dictionary(Of String, String)
    Private ReadOnly Diag As New Dictionary(Of String, String)
    Private ReadOnly Events As New List(Of String), DataLog As New List(Of String)
    Private ReadOnly Rnd As New Random()
    Private ReadOnly StartTime As DateTime = DateTime.Now
    Private ClockOffset As TimeSpan = TimeSpan.Zero
    Private LastTick As DateTime = DateTime.Now, NextLog As DateTime, CalTimerStart As DateTime = DateTime.Now
    Private FlowSP, Flow, TempF, PresPsi As Double
    Private TotL(2), TotKg(2), SavedL(2), SavedKg(2), PulseQueue As Double
    Private Der As Integer, ElRollOver As Integer, DlRollOver As Integer
    Private FaState As String = "N", TaState As String = "N", PaState As String = "N"

    Public Sub New()
        For n = 0 To 218 : Ee(n) = "0" : Next
        For Each kv In {"1=SN123456", "2=VTX-200-01", "8=MFG-INFO", "26=0", "28=31", "29=10", "32=1.0000", "33=0.0000", "34=1.0000",
                        "35=0.0000", "54=2", "134=2", "135=300.0", "136=200.0", "139=5", "140=2000", "141=MyFluid", "142=QA-Lab",
                        "143=Factory", "144=15/01/2013", "145=15/01/2014", "146=TAG-001", "177=0.998", "178=70.0", "179=14.696"}
            Dim f = kv.Split("="c) : Ee(CInt(f(0))) = f(1)
        Next
        For n = 88 To 109   ' linearizer: even n = fraction of FS, odd n = frequency (Hz); 1000 Hz at FS
            Ee(n) = If(n Mod 2 = 0, ((n - 88) / 20.0).ToString("0.0", Inv), ((n - 89) * 50).ToString(Inv))
        Next
        For Each kv In {"tp=Y", "ao1=1", "ao2=1", "uM=6", "uT=0", "uP=0", "uD=0", "ffType=0", "ffIdx=0", "fc=S",
                        "gdMW=18.0", "gdTc=705.1", "gdPc=3200", "gdZc=0.23", "apD=850.0", "apK0=0.0", "apK1=0.0",
                        "stdT=60.0", "stdP=14.696", "nrmT=32.0", "nrmP=14.696", "ogM=0", "ogG=0.6", "ogR=0.6", "ogCT=60", "ogCP=14.7",
                        "ogZ=1.0", "ogW=28.96", "ngM=0", "ngD=0.0448", "ngG=0.6", "ngN2=1.0", "ngCO2=0.5", "ngRT=60", "ngRP=14.73",
                        "faMode=D", "faPV=V", "faHi=1.0", "faLo=0.0", "faDelay=0", "faLatch=0",
                        "taMode=D", "taLo=0", "taHi=250", "taDelay=0", "taLatch=0",
                        "paMode=D", "paLo=0", "paHi=6894757", "paDelay=0", "paLatch=0",
                        "t1Mode=E", "t1PV=V", "t1Start=0.05", "t1Limit=100000", "t2Mode=D", "t2PV=V", "t2Start=0.05", "t2Limit=100000",
                        "poMode=D", "poPV=V", "poUPP=1.0", "poTime=100",
                        "ao1PV=1", "ao1A=0.0", "ao1B=1.0", "ao2PV=1", "ao2A=0.0", "ao2B=1.0", "o1=D", "o2=D",
                        "pwN=8", "pwTL=4", "pwEL=12", "pwV=0", "pwI=1000", "pwD=5", "pwW=10", "pwL=E",
                        "ftA=A", "ftTL=2048", "ftS=0", "ftT=100", "ftN=50", "ftM=E", "ftD=D", "csL=0.5",
                        "dlV=0", "dlC=0", "dlN=100", "dlI=10", "dlStart=0", "dlStop=0", "dlM=D", "slM=FFFF", "slL=E", "dm=FFFF"}
            Dim i = kv.IndexOf("="c) : P(kv.Substring(0, i)) = kv.Substring(i + 1)
        Next
        For Each r In {"Mode=E|D", "PV=V|M", "Latch=0|1", "Delay=0..3600", "Start=0..1", "Limit=0..1E12"}
            Dim f = r.Split("="c)
            For Each pre In {"fa", "ta", "pa", "t1", "t2", "po"} : Rules(pre & f(0)) = f(1) : Next
        Next
        For Each r In {"ao1PV=0..4", "ao2PV=0..4", "o1=" & String.Join("|", OutCodes), "o2=" & String.Join("|", OutCodes),
                       "fc=S|A|N", "poTime=10..13000", "poUPP=0..1E12", "pwN=1..32", "pwTL=0..32", "pwEL=0..99.99", "pwV=0..4",
                       "pwI=500..60000", "pwD=0..99", "pwW=0..99", "pwL=E|D", "ftA=A|M", "ftTL=0..4095", "ftT=0..4095",
                       "ftN=0..4095", "ftM=E|D", "ftD=E|D", "dlV=0..3", "dlI=1..86400", "dlM=E|D", "slL=E|D", "slM=hex", "dm=hex",
                       "@134=0..100", "@135=0.001..1E9", "@136=0.001..1E9"}
            Dim i = r.IndexOf("="c) : Rules(r.Substring(0, i)) = r.Substring(i + 1)
        Next
        FlowSP = 0.5 * FS() : Flow = FlowSP : TempF = 70 : PresPsi = 14.7
        TotL(1) = 1234.5 : TotKg(1) = 1232.0 : TotL(2) = 678.9 : TotKg(2) = 677.5
        ' A few dozen earlier log records, then this power-up.
        Dim codes = {22, 15, 2, 3, 12, 11, 23, 8, 19, 2, 15, 22}
        For k = 0 To 29
            Dim at = StartTime.AddDays(k - 31).AddMinutes(Rnd.Next(0, 1440))
            Events.Add(Stamp(at) & " EV:0:" & codes(k Mod codes.Length))
        Next
        AddEvent(22)
        Dim volF = VolFactor(CurIdx("@54", VolUnits.Length))
        For k = 40 To 1 Step -1
            DataLog.Add(Stamp(StartTime.AddSeconds(-k * Val(P("dlI")))) & " " & Fmt(FlowSP * (1 + 0.01 * (2 * Rnd.NextDouble() - 1)) * volF))
        Next
    End Sub

    ' ---- helpers ----
    Private Shared Function Fmt(x As Double) As String
        Return x.ToString(If(Math.Abs(x) >= 100, "0.0#", If(Math.Abs(x) >= 1, "0.0##", "0.0#####")), Inv)
    End Function
    Private Function Stamp(t As DateTime) As String
        Return t.ToString("MM/dd/yyyy HH:mm:ss", Inv)
    End Function
    Private Function ClockNow() As DateTime
        Return DateTime.Now + ClockOffset
    End Function
    Private Function GetV(k As String) As String
        If k.StartsWith("@") Then Return Ee(CInt(k.Substring(1)))
        Return P(k)
    End Function
    Private Sub SetV(k As String, v As String)
        If k.StartsWith("@") Then Ee(CInt(k.Substring(1))) = v Else P(k) = v
        If k = "dlM" AndAlso v = "E" Then NextLog = DateTime.Now.AddSeconds(Math.Max(1, Val(P("dlI"))))
    End Sub
    Private Function CurIdx(k As String, count As Integer) As Integer
        Return Math.Max(0, Math.Min(count - 1, CInt(Int(Val(GetV(k))))))
    End Function
    Private Function FS() As Double
        Return If(Val(Ee(135)) > 0, Val(Ee(135)), 300.0)
    End Function
    ' Checks (and normalises) a value against its rule; Nothing = rejected.
    Private Function Check(k As String, v As String) As String
        Dim r As String = Nothing
        If Not Rules.TryGetValue(k.TrimStart("-"c), r) Then Return If(v = "", Nothing, v)
        If r = "hex" Then
            Dim h = If(v.StartsWith("0x") OrElse v.StartsWith("0X"), v.Substring(2), v).ToUpperInvariant()
            Dim n As Integer
            If h.Length = 0 OrElse h.Length > 4 OrElse Not Integer.TryParse(h, NumberStyles.HexNumber, Inv, n) Then Return Nothing
            Return h.PadLeft(4, "0"c)
        End If
        If r.Contains("..") Then
            Dim lim = r.Split({".."}, StringSplitOptions.None), d As Double
            If Not Double.TryParse(v, NumberStyles.Float, Inv, d) Then Return Nothing
            Return If(d >= Double.Parse(lim(0), Inv) AndAlso d <= Double.Parse(lim(1), Inv), v, Nothing)
        End If
        Return If(Array.IndexOf(r.Split("|"c), v) >= 0, v, Nothing)
    End Function

    ' Unit factors: L/min -> selected volume flow unit; volume of one litre in the unit before "/".
    Private Function VolFactor(idx As Integer) As Double
        If idx = 0 Then Return 100.0 / FS()
        If idx = VolUnits.Length - 1 Then Return 1.0
        Return PerLitre(VolUnits(idx)) * PerMinute(VolUnits(idx))
    End Function
    Private Shared Function PerLitre(u As String) As Double
        Select Case u.Split("/"c)(0).Trim()
            Case "m^3" : Return 0.001
            Case "f^3" : Return 0.0353147
            Case "gal" : Return 0.264172
            Case "Igal" : Return 0.219969
            Case "MilL" : Return 0.000001
            Case "bbl" : Return 0.00628981
            Case "gram" : Return 1000
            Case "lb" : Return 2.20462
            Case "Mton" : Return 0.001
            Case "Ston" : Return 0.00110231
            Case "Lton" : Return 0.000984207
            Case Else : Return 1.0   ' litr, kg, %FS and VolUser totals in litres
        End Select
    End Function
    Private Shared Function PerMinute(u As String) As Double
        Select Case If(u.Contains("/"), u.Split("/"c)(1).Trim(), "min")
            Case "sec" : Return 1 / 60.0
            Case "hr" : Return 60.0
            Case "day" : Return 1440.0
            Case Else : Return 1.0
        End Select
    End Function
    Private Function DensGcc() As Double
        If P("ffType") = "0" Then Return If(Val(Ee(177)) > 0, Val(Ee(177)), 0.998)
        Dim mw = If(Val(P("ogW")) > 0, Val(P("ogW")), 28.96)   ' ideal gas at the line T/P
        Return PresPsi * 6894.757 * mw / (8.314 * (TempF - 32) / 1.8 + 8.314 * 273.15) / 1000000.0
    End Function
    Private Function VolNow() As Double
        Return Flow * VolFactor(CurIdx("@54", VolUnits.Length))
    End Function
    Private Function MassNow() As Double
        Dim u = MassUnits(CurIdx("uM", MassUnits.Length))
        Return Flow * DensGcc() * PerLitre(u) * PerMinute(u)
    End Function
    Private Function TempNow() As Double
        Select Case CurIdx("uT", 4)
            Case 1 : Return (TempF - 32) / 1.8
            Case 2 : Return (TempF - 32) / 1.8 + 273.15
            Case 3 : Return TempF + 459.67
            Case Else : Return TempF
        End Select
    End Function
    Private Function PresNow() As Double
        Return PresPsi * PresPerPsi(CurIdx("uP", PresUnits.Length))
    End Function
    Private Function TotalNow(n As Integer) As Double
        If P("t" & n & "PV") = "M" Then Return TotKg(n) * PerLitre(MassUnits(CurIdx("uM", MassUnits.Length)))
        Return TotL(n) * PerLitre(VolUnits(CurIdx("@54", VolUnits.Length)))
    End Function

    ' ---- events and process ----
    Private Sub AddEvent(code As Integer)
        Dim mask = Convert.ToInt32(P("slM"), 16)
        If P("slL") <> "E" OrElse (code < 16 AndAlso ((mask >> code) And 1) = 0) Then Exit Sub
        Events.Add(Stamp(ClockNow()) & " EV:0:" & code)
        If Events.Count > 512 Then Events.RemoveAt(0) : ElRollOver += 1 : SetDer(13)
    End Sub
    Private Sub SetDer(bit As Integer)
        If ((Der >> bit) And 1) = 1 Then Exit Sub
        Der = Der Or (1 << bit)
        AddEvent(bit)
    End Sub
    Private Function AlarmState(mode As String, x As Double, lo As Double, hi As Double, bitHi As Integer) As String
        If mode <> "E" Then Return "N"
        If hi > lo AndAlso x > hi Then SetDer(bitHi) : Return "H"
        If x < lo Then SetDer(bitHi + 1) : Return "L"
        Return "N"
    End Function

    ' Integrates totals, the pulse queue and the data logger up to now.
    Private Sub Tick()
        Dim now = DateTime.Now, dt = (now - LastTick).TotalSeconds
        LastTick = now
        If dt <= 0 Then Exit Sub
        For n = 1 To 2
            If P("t" & n & "Mode") = "E" AndAlso Flow >= Val(P("t" & n & "Start")) * FS() Then
                TotL(n) += Flow * dt / 60 : TotKg(n) += Flow * DensGcc() * dt / 60
                If TotalNow(n) >= Val(P("t" & n & "Limit")) Then SetDer(7 + n)
            End If
        Next
        If P("poMode") = "E" AndAlso Val(P("poUPP")) > 0 Then
            Dim units = If(P("poPV") = "M", MassNow() / PerMinute(MassUnits(CurIdx("uM", MassUnits.Length))),
                           Flow * PerLitre(VolUnits(CurIdx("@54", VolUnits.Length)))) * dt / 60
            PulseQueue = Math.Max(0, PulseQueue + units / Val(P("poUPP")) - dt * 500 / Math.Max(10, Val(P("poTime"))))
            If PulseQueue > 1000 Then SetDer(10)
        End If
        Dim guard = 0
        While P("dlM") = "E" AndAlso NextLog <= now AndAlso guard < 1000
            Dim v = Select1(CurIdx("dlV", 4), VolNow(), MassNow(), TempNow(), PresNow())
            DataLog.Add(Stamp(NextLog + ClockOffset) & " " & Fmt(v))
            If DataLog.Count > 15872 Then DataLog.RemoveAt(0) : DlRollOver += 1 : SetDer(14)
            NextLog = NextLog.AddSeconds(Math.Max(1, Val(P("dlI")))) : guard += 1
        End While
    End Sub
    Private Shared Function Select1(i As Integer, ParamArray v As Double()) As Double
        Return v(i)
    End Function

    ' New process values for a pi: flow around the set point, T/P around their normal values; alarms.
    Private Sub Sample()
        Flow = Math.Max(0, FlowSP * (1 + 0.01 * (2 * Rnd.NextDouble() - 1)))
        TempF = 70 + 0.5 * (2 * Rnd.NextDouble() - 1)
        PresPsi = 14.7 + 0.05 * (2 * Rnd.NextDouble() - 1)
        Dim x = If(P("faPV") = "M", MassNow(), Flow / FS())
        FaState = AlarmState(P("faMode"), x, Val(P("faLo")), Val(P("faHi")), 2)
        If P("tp") = "Y" Then
            TaState = AlarmState(P("taMode"), TempNow(), Val(P("taLo")), Val(P("taHi")), 4)
            PaState = AlarmState(P("paMode"), PresPsi * 6894.757, Val(P("paLo")), Val(P("paHi")), 6)
        End If
        If Val(Ee(136)) > 0 AndAlso Flow * Val(Ee(136)) / 60 < Val(Ee(139)) Then SetDer(12)
    End Sub

    ' ---- command handling: cmd = the command name, a = its arguments; returns the reply payload ----
    Public Function Handle(cmd As String, a As String()) As String
        Tick()
        Dim arg = Function(i As Integer) If(i < a.Length, a(i), "")
        Select Case cmd
            Case "mi"
                Return "MI:" & Ee(135) & "," & Ee(134) & "," & P("tp") & "," & P("ao1") & "," & P("ao2")
            Case "mr"
                Dim n = CInt(Int(Val(arg(0))))
                Return If(n >= 0 AndAlso n <= 218, Ee(n), "0")
            Case "mw"
                Dim n = CInt(Int(Val(arg(0))))
                If n >= 0 AndAlso n <= 218 AndAlso a.Length >= 2 Then Ee(n) = String.Join(",", a, 1, a.Length - 1)
                If n = 1000 Then AddEvent(23)
                Return "OK"
            Case "pi"
                Sample()
                Dim s = Fmt(VolNow()) & "," & Fmt(MassNow()) & "," & Fmt(TotalNow(1)) & "," & Fmt(TotalNow(2)) & "," & FaState & "," & Der.ToString("X4")
                If P("tp") = "Y" Then s &= "," & Fmt(TempNow()) & "," & Fmt(PresNow()) & "," & Fmt(DensGcc() * DensPerGcc(CurIdx("uD", DensUnits.Length)))
                Return s
            Case "u"
                Return Units(arg(0), If(a.Length > 1, a(1), Nothing))
            Case "ff"
                If a.Length >= 2 Then
                    Dim idx = CInt(Int(Val(a(1))))
                    If (a(0) = "0" OrElse a(0) = "1") AndAlso idx >= 0 AndAlso idx < If(a(0) = "0", Liquids, Gases).Length Then P("ffType") = a(0) : P("ffIdx") = idx.ToString()
                    Return "FF:" & P("ffType") & "," & P("ffIdx")
                End If
                Return "FF:" & P("ffType") & "," & P("ffIdx") & "," & If(P("ffType") = "0", Liquids, Gases)(CInt(P("ffIdx")))
            Case "ta", "pa"
                If arg(0) = "r" Then Return cmd.ToUpper() & "R:" & If(P(cmd & "Mode") <> "E", "D", If(cmd = "ta", TaState, PaState))
            Case "t"
                Dim n = CInt(Int(Val(arg(0))))
                If (n = 1 OrElse n = 2) AndAlso a.Length = 2 Then
                    Dim locked = Ee(If(n = 1, 73, 80)) = "1"
                    Select Case a(1)
                        Case "r" : Return "T" & n & "R:" & Fmt(TotalNow(n))
                        Case "z"
                            If locked Then Return "T" & n & "Z:LOCKED"
                            SavedL(n) = TotL(n) : SavedKg(n) = TotKg(n) : TotL(n) = 0 : TotKg(n) = 0 : AddEvent(15)
                            Return "T" & n & "Z"
                        Case "p"
                            If locked Then Return "T" & n & "P:LOCKED"
                            TotL(n) += SavedL(n) : TotKg(n) += SavedKg(n) : SavedL(n) = 0 : SavedKg(n) = 0
                            Return "T" & n & "P"
                    End Select
                End If
            Case "ao"
                If a.Length = 2 AndAlso a(1) = "s" AndAlso (a(0) = "1" OrElse a(0) = "2") Then
                    Dim n = a(0), pv = P("ao" & n & "PV")
                    Dim conv = Function(v As String) If(pv = "1", (Val(v) * FS() * VolFactor(CurIdx("@54", VolUnits.Length))).ToString("#0.0###", Inv), v)
                    Return "AO" & n & ":" & pv & "," & conv(P("ao" & n & "A")) & "," & conv(P("ao" & n & "B"))
                End If
            Case "p"
                If a.Length = 1 AndAlso a(0) = "q" Then Return "PQ:" & Math.Floor(PulseQueue).ToString(Inv)
            Case "ft"
                If arg(0) = "s" Then
                    If a.Length > 1 AndAlso Check("ftS", a(1)) IsNot Nothing AndAlso Val(a(1)) <= 5 AndAlso Val(a(1)) >= 0 Then P("ftS") = CInt(Val(a(1))).ToString() : Return "FTS:" & P("ftS")
                    Return "FTS:" & P("ftS") & "," & SampleRates(CInt(P("ftS")))
                End If
            Case "cs"
                If arg(0) = "t" Then
                    If arg(1) = "z" Then CalTimerStart = DateTime.Now : Return "CST:Z"
                    Return "CST:" & (DateTime.Now - CalTimerStart).TotalSeconds.ToString("0.0", Inv)
                End If
            Case "de"
                Dim s = "DE:" & Der.ToString("X4")
                If arg(0) = "r" Then Der = 0 : s = "DE:0000"
                Return s
            Case "sl"
                If arg(0) = "s" Then Return "SLS:" & Events.Count & "," & ElRollOver
                If arg(0) = "r" Then
                    Dim n = CInt(Int(Val(arg(1))))
                    Return If(n >= 0 AndAlso n < Events.Count, Events(n), "EMPTY")
                End If
            Case "dl"
                If arg(0) = "s" Then Return "DLS:" & DataLog.Count & "," & DlRollOver
                If arg(0) = "z" Then DataLog.Clear() : DlRollOver = 0 : Return "DLZ"
                If arg(0) = "r" Then
                    Dim n = CInt(Int(Val(arg(1))))
                    Return If(n >= 0 AndAlso n < DataLog.Count, DataLog(n), "01/01/2000 00:00:00 0.0")
                End If
            Case "c"
                ' A set form carries a date and a time (c,<x>,MM/dd/yyyy,HH:mm:ss or c,MM/dd/yyyy,HH:mm:ss).
                If a.Length >= 2 Then
                    Dim t As DateTime
                    If DateTime.TryParseExact(a(a.Length - 2) & " " & a(a.Length - 1), {"M/d/yyyy H:m:s", "M/d/yy H:m:s", "M/d/yyyy H:m"}, Inv, DateTimeStyles.None, t) Then ClockOffset = t - DateTime.Now
                End If
                Return "CR:" & ClockNow().ToString("MM/dd/yyyy,HH:mm:ss", Inv)
            Case "read"
                Return ReadDiag(CInt(Int(Val(arg(0)))))
            Case "write"
                If a.Length >= 2 Then WriteDiag(CInt(Int(Val(a(0)))), a(1))
                Return "OK"
        End Select
        Dim r = TableCommand(cmd, a)
        Return If(r, "OK")
    End Function

    Private Function TableCommand(cmd As String, a As String()) As String
        Dim ch = ""
        If cmd = "t" OrElse cmd = "ao" OrElse cmd = "o" Then
            If a.Length = 0 OrElse (a(0) <> "1" AndAlso a(0) <> "2") Then Return Nothing
            ch = a(0) : a = a.Skip(1).ToArray() : cmd &= "#"
        End If
        Dim sb = If(a.Length > 0, a(0), "")
        For Each row In Table
            Dim f = row.Split("|"c)
            If f(0) <> cmd Then Continue For
            Dim subs = f(1).Split(","c), vals As String()
            If f(1) = "" Then
                vals = a
            ElseIf subs.Length = 1 AndAlso f(1) <> "*" Then
                If sb <> f(1) Then Continue For
                vals = a.Skip(1).ToArray()
            Else
                If sb = "" OrElse (f(1) <> "*" AndAlso Array.IndexOf(subs, sb) < 0) Then Continue For
                vals = a
            End If
            Dim keys = f(3).Replace("#", ch).Split(","c)
            If vals.Length = keys.Length Then   ' a write: all values must pass, else nothing changes
                Dim ok = vals.Select(Function(v, i) Check(keys(i).TrimStart("-"c), v)).ToArray()
                If ok.All(Function(v) v IsNot Nothing) Then
                    For i = 0 To keys.Length - 1 : SetV(keys(i).TrimStart("-"c), ok(i)) : Next
                End If
            End If
            Dim hdr = f(2).Replace("#", ch).Replace("$", GetV(keys(0).TrimStart("-"c)))
            Return hdr & ":" & String.Join(",", keys.Where(Function(k) Not k.StartsWith("-")).Select(Function(k) GetV(k)))
        Next
        Return Nothing
    End Function

    Private Function Units(kind As String, newValue As String) As String
        Dim key = "", list As String() = Nothing
        Select Case kind
            Case "v" : key = "@54" : list = VolUnits
            Case "m" : key = "uM" : list = MassUnits
            Case "t" : key = "uT" : list = TempUnits
            Case "p" : key = "uP" : list = PresUnits
            Case "d" : key = "uD" : list = DensUnits
            Case Else : Return "OK"
        End Select
        If kind = "t" AndAlso newValue IsNot Nothing Then
            If newValue.Length = 1 AndAlso "FCKR".Contains(newValue) Then SetV(key, "FCKR".IndexOf(newValue).ToString())
            Return "UT:" & "FCKR"(CurIdx(key, 4))
        End If
        If newValue IsNot Nothing Then
            Dim i = Array.FindIndex(list, Function(u) String.Equals(u.Trim(), newValue.Trim(), StringComparison.OrdinalIgnoreCase))
            If i >= 0 Then SetV(key, i.ToString())
        End If
        Return "U" & kind.ToUpper() & ":" & list(CurIdx(key, list.Length))
    End Function

    ' Diagnostic registers: write,n,v stores; a few have effects (11 VF update, 12 vortex Hz, 14 T/P).
    Private Sub WriteDiag(n As Integer, v As String)
        Diag(n.ToString()) = v
        Dim hz As Double
        If n = 12 AndAlso Val(Ee(136)) > 0 AndAlso Double.TryParse(v, NumberStyles.Float, Inv, hz) Then FlowSP = Math.Max(0, Math.Min(4000, hz)) * 60 / Val(Ee(136)) : Flow = FlowSP
        If n = 14 Then P("tp") = If(v = "0", "Y", "N")
    End Sub
    Private Function ReadDiag(n As Integer) As String
        Dim d = Function(k As Integer, def As String) If(Diag.ContainsKey(k.ToString()), Diag(k.ToString()), def)
        Select Case n
            Case 0 : Return "DAC1=" & d(0, "2048")
            Case 1 : Return "DAC2=" & d(1, "2048")
            Case 5, 6 : Return "mA" & (n - 4) & "=" & d(n, "4.0")
            Case 9 : Return "VF=" & (Flow * Val(Ee(136)) / 60).ToString("0.0", Inv) & " Hz"
            Case 11 : Return "VF Update " & If(d(11, "Y") = "N", "Disabled", "Enabled")
            Case 12 : Return "D/A Update " & If(d(3, "0") = "1", "Disabled", "Enabled")
            Case 13 : Return "RTC=" & CLng((DateTime.Now - StartTime).TotalSeconds)
            Case 14 : Return "RTD=" & If(P("tp") = "Y", "0", "1")
            Case Else : Return "REG" & n & "=" & d(n, "0")
        End Select
    End Function
End Class
