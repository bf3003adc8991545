' Stand-in for the discharger at the other end of the serial cable (a socat pseudo-terminal). It
' speaks the AD60 and the A36 protocol as the program reads and writes them, and answers the port
' probe. It simulates the battery given on its command line: the voltage falls with the charge
' drawn at the current the program commands and with the internal resistance, one frame per
' simulated second, several seconds per real second.
'
' Device PATH [--voltage 12.6] [--capacity 2000] [--ri 40] [--fps 20] [--ignore-cutoff]
'   voltage: full-charge voltage in V; capacity: real capacity in mAh; ri: internal resistance in
'   mOhm; fps: simulated seconds per real second; ignore-cutoff: do not end at the cut-off, so only
'   the program's stop ends the discharge.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading

Module Device
    Private Port As FileStream
    Private ReadOnly Gate As New Object
    Private FullVolt As Double = 12.6, Capacity As Double = 2000, RiMilliOhm As Integer = 40, Fps As Integer = 20
    Private IgnoreCutoff As Boolean

    ' The discharge: protocol ("AD60" or "A36"), current in mA, cut-off in V, seconds and mAh drawn.
    Private Protocol As String = ""
    Private CurrentMa As Integer, CutoffVolt As Double, Seconds As Integer, DrawnMah As Double
    Private Running As Boolean

    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then
            Console.Error.WriteLine("usage: Device PATH [--voltage V] [--capacity mAh] [--ri mOhm] [--fps N] [--ignore-cutoff]")
            Return 2
        End If
        For i As Integer = 1 To args.Length - 1
            Select Case args(i)
                Case "--voltage" : i += 1 : FullVolt = Double.Parse(args(i), CultureInfo.InvariantCulture)
                Case "--capacity" : i += 1 : Capacity = Double.Parse(args(i), CultureInfo.InvariantCulture)
                Case "--ri" : i += 1 : RiMilliOhm = Integer.Parse(args(i))
                Case "--fps" : i += 1 : Fps = Integer.Parse(args(i))
                Case "--ignore-cutoff" : IgnoreCutoff = True
            End Select
        Next
        Port = New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Dim ticker As New Thread(AddressOf Simulate) With {.IsBackground = True}
        ticker.Start()

        Dim buffer(1023) As Byte, pending As String = ""
        Do
            Dim n As Integer = Port.Read(buffer, 0, buffer.Length)
            If n <= 0 Then Return 0
            pending &= Encoding.ASCII.GetString(buffer, 0, n)
            pending = Handle(pending)
        Loop
    End Function

    ''' <summary>Answers every whole command at the start of text; returns what is left.</summary>
    Function Handle(ByVal text As String) As String
        Do While text.Length > 0
            If text.StartsWith("M@") Then
                Dim e As Integer = text.IndexOf("~"c)
                If e < 0 Then Return text
                Command(text.Substring(0, e + 1))
                text = text.Substring(e + 1)
            ElseIf text.StartsWith("G@") Then
                Dim e As Integer = text.IndexOf("Y;Y;")
                If e < 0 Then Return text
                Dim f() As String = text.Substring(0, e).Split(";"c)
                SyncLock Gate
                    Protocol = "A36" : Seconds = 0 : DrawnMah = 0
                    CutoffVolt = Double.Parse(f(2).Replace(","c, "."c), CultureInfo.InvariantCulture)
                    CurrentMa = Integer.Parse(f(7))
                    Running = True
                End SyncLock
                text = text.Substring(e + 4)
            Else
                ' "Q" stops the A36, which reports the abort with "F" when it was running; "!"
                ' keeps the AD60 awake; anything else is dropped.
                If text(0) = "Q"c Then
                    SyncLock Gate
                        If Running Then Send("F")
                        Running = False
                    End SyncLock
                End If
                text = text.Substring(1)
            End If
        Loop
        Return text
    End Function

    Sub Command(ByVal frame As String)
        Dim body As String = frame.Substring(2, frame.Length - 3)
        SyncLock Gate
            Select Case body.Substring(0, 3)
                Case "999"
                    Send("?")
                Case "250"
                    Protocol = "AD60" : Seconds = 0 : DrawnMah = 0 : Running = False : CurrentMa = 0
                    Send("M@250" & F(RiMilliOhm) & F(FullVolt * 1000) & "~")
                Case "008"
                    CutoffVolt = Integer.Parse(body.Substring(18, 5)) / 1000
                Case "070"
                    CurrentMa = Integer.Parse(body.Substring(8, 5))
                    Running = True
                Case "100"
                    Running = False
                    Send("$")
            End Select
        End SyncLock
    End Sub

    ''' <summary>
    ''' The battery's voltage under load after DrawnMah, at CurrentMa. Past its capacity the battery
    ''' is empty and its voltage collapses to 0 within a fifth more, so every cut-off is reached.
    ''' </summary>
    Function Volt() As Double
        Dim dod As Double = DrawnMah / Capacity
        Return Math.Max(0, FullVolt * (1 - 0.2 * dod - 0.3 * dod ^ 6) - CurrentMa / 1000 * RiMilliOhm / 1000)
    End Function

    Sub Simulate()
        Do
            Thread.Sleep(1000 \ Fps)
            SyncLock Gate
                If Not Running Then Continue Do
                Seconds += 1
                DrawnMah += CurrentMa / 3600
                Dim v As Double = Volt()
                Dim battTemp As Integer = CInt(25 + 10 * Math.Min(1, DrawnMah / Capacity) * Math.Min(2, CurrentMa / Capacity))
                Dim deviceKelvin As Integer = CInt(298 + v * CurrentMa / 1000 / 5)
                If v <= CutoffVolt AndAlso Not IgnoreCutoff Then
                    Running = False
                    Send(If(Protocol = "AD60", "$", "E"))
                ElseIf Protocol = "AD60" Then
                    Send("M@008" & F(CurrentMa) & ";" & F(v * 1000) & ";" & F(Seconds) & ";" & F(DrawnMah) & ";" & F(battTemp) & ";" & F(deviceKelvin) & ";~")
                Else
                    Send("A001" & F(v * 1000) & ";" & F(CurrentMa) & ";" & F(Seconds) & ";" & F(RiMilliOhm) & ";" & F(battTemp) & ";")
                End If
            End SyncLock
        Loop
    End Sub

    Function F(ByVal value As Double) As String
        Return CLng(Math.Floor(value)).ToString(CultureInfo.InvariantCulture).PadLeft(5, "0"c)
    End Function

    Sub Send(ByVal text As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
        Port.Write(bytes, 0, bytes.Length)
        Port.Flush()
    End Sub
End Module
