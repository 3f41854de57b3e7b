' Stand-in for the OBD-II adapter (ELM323, ELM327 or the dedicated block adapter) and the car
' behind it, devices this machine lacks. It plays the adapter on its standard input and output;
' socat bridges those to a pseudo-terminal that the program opens as its serial port. Every reply
' ends with CR CR >. The car's state comes from key=value arguments, and from the lines of the
' file named by state=FILE, read again whenever that file changes:
'   type=0|1|2  rpm speed coolant load map intake throttle timing maf o2 trim fuelpressure fuel
'   battery gear atf cabin outside dpfpressure  wheels=fl,fr,rl,rr  link=ecu,tcu,air,abs (0..3
'   each)  codes=0133,0420 (stored fault codes)  answer=normal|nodata|silent
Module ObdAdapter
    Dim settings As New Dictionary(Of String, String)
    Dim stateTime As Date
    Dim echo As Boolean = True
    Dim codes As New List(Of String)

    ' Block frames: the fields after each marker, in the order the program reads them. A field
    ' is a mode-01 PID whose value the car gives, or zero where it has no such sensor; :N is its
    ' width in bytes where the PID table does not give one.
    ReadOnly FRAMES() As String = {
        "FF 04 05 06 07 08 09 0A 0B 0C 0D 0E 0F 10 11 14 15 18 19 22:2 23:2 2F 42 43:2 62 63:2 64 " &
        "65:2 66:2 67:2 68 69 6A 6B:2 6C 6D:2 6E 6F 70 71 72 73 74 75 76 77:2 78:2 79:2 7A:2 7B:2 " &
        "7C:2 7D:2 7E 7F:2 BF A0 A1 A5 A3 A4 A2 A6 A7 A8 A9 AA AB AC AD AE AF B0 B1 B2 B3 B4 B5 B6 " &
        "B7 B8 B9 BA BB BC BD BE",
        "FF 82 83 84 85 86 87:2 88 89 8A 8B 8C 8D 8E",
        "FF 90 91 92 93 94 95 96 97 98 99",
        "FF C0 C1 C2 C3 C4 C5 C6 C7 C8 C9"}

    Sub Main(ByVal args() As String)
        Dim input As IO.Stream = Console.OpenStandardInput()
        Dim output As IO.Stream = Console.OpenStandardOutput()
        Dim line As String = ""
        Dim last As String = ""
        Dim b As Integer
        Read(args)
        Do
            b = input.ReadByte()
            If b < 0 Then Exit Do
            If b <> 13 Then
                If b <> 10 Then line = line & ChrW(b)
                Continue Do
            End If
            Dim command As String = line.Replace(" ", "").ToUpperInvariant()
            ' A bare CR repeats the last command, as the adapter does.
            If command = "" Then command = last
            last = command
            If settings.ContainsKey("state") Then
                Dim written As Date = IO.File.GetLastWriteTime(settings("state"))
                If written <> stateTime Then
                    stateTime = written
                    Read(IO.File.ReadAllLines(settings("state")))
                End If
            End If
            Dim reply As String = Answer(command)
            If reply IsNot Nothing Then
                If echo Then reply = line & vbCr & reply
                Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(reply & vbCr & vbCr & ">")
                output.Write(bytes, 0, bytes.Length)
                output.Flush()
            End If
            line = ""
        Loop
    End Sub

    Sub Read(ByVal lines() As String)
        For Each pair As String In lines
            Dim parts() As String = pair.Split("="c)
            If parts.Length <> 2 Then Continue For
            settings(parts(0).Trim()) = parts(1).Trim()
            If parts(0).Trim() = "codes" Then codes = New List(Of String)(parts(1).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))
        Next
    End Sub

    Function Setting(ByVal key As String, ByVal fallback As String) As String
        If settings.ContainsKey(key) Then Return settings(key)
        Return fallback
    End Function

    Function Num(ByVal key As String, ByVal fallback As Double) As Double
        Return Val(Setting(key, fallback.ToString(Globalization.CultureInfo.InvariantCulture)))
    End Function

    Function Answer(ByVal command As String) As String
        Dim answering As String = Setting("answer", "normal")
        If answering = "silent" Then Return Nothing
        If command.StartsWith("AT") AndAlso Not command.StartsWith("ATAL") Then
            If command = "ATZ" Then
                echo = True
                If Setting("type", "1") = "2" Then Return "ELM327 v1.5"
                Return "ELM323 v2.2"
            End If
            If command = "ATE0" Then echo = False
            If command = "ATE1" Then echo = True
            Return "OK"
        End If
        If answering = "nodata" Then Return "NO DATA"
        If command.StartsWith("ATAL0") AndAlso command.Length = 8 Then
            Dim group As Integer = CInt(Val(command.Substring(5, 1)))
            If group < 1 Or group > 4 Then Return "?"
            Dim frame As String = "$" & "ABCD".Substring(group - 1, 1)
            For Each field As String In FRAMES(group - 1).Split(" "c)
                frame = frame & Hex(field, True)
            Next
            Return frame
        End If
        If command.StartsWith("01") AndAlso command.Length = 4 Then
            Dim data As String = Hex(command.Substring(2), False)
            If data = "" Then Return "NO DATA"
            For i As Integer = data.Length - 2 To 2 Step -2
                data = data.Insert(i, " ")
            Next
            Return "41 " & command.Substring(2) & " " & data
        End If
        If command = "03" Then
            Dim reply As String = "43"
            Dim count As Integer = 0
            For Each code As String In codes
                reply = reply & " " & code.Substring(0, 2) & " " & code.Substring(2, 2)
                count = count + 1
            Next
            ' A frame holds three codes; the rest are filled with 00 00.
            Do While count = 0 Or count Mod 3 <> 0
                reply = reply & " 00 00"
                count = count + 1
            Loop
            Return reply
        End If
        If command = "04" Then
            codes.Clear()
            Return "44"
        End If
        If command = "08" Then Return "48"
        Return "?"
    End Function

    ''' <summary>
    ''' A field's value as hex digits, two a byte. A PID the car does not know gives "" on its own
    ''' and, in a frame, zeros of the width given after its colon (one byte by default).
    ''' </summary>
    Function Hex(ByVal field As String, ByVal inFrame As Boolean) As String
        Dim parts() As String = field.Split(":"c)
        Dim width As Integer = 1
        Dim value As Double = 0
        If parts.Length = 2 Then width = CInt(parts(1))
        Select Case parts(0)
            Case "04" : value = Num("load", 20) * 255 / 100
            Case "05" : value = Num("coolant", 90) + 40
            Case "06", "07", "08", "09" : value = Num("trim", 0) / 0.7812 + 128
            Case "0A" : value = Num("fuelpressure", 300) / 3
            Case "0B" : value = Num("map", 35)
            Case "0C" : value = Num("rpm", 800) * 4 : width = 2
            Case "0D", "C0" : value = Num("speed", 0)
            Case "0E" : value = (Num("timing", 10) + 64) * 2
            Case "0F" : value = Num("intake", 30) + 40
            Case "10" : value = Num("maf", 3) * 100 : width = 2
            Case "11" : value = Num("throttle", 15) * 255 / 100
            Case "14", "15", "18", "19" : value = Num("o2", 0.45) / 0.005
            Case "2F" : value = Num("fuel", 50) * 255 / 100
            Case "42" : value = Num("battery", 14) * 1000 : width = 2
            Case "82" : value = Num("atf", 60) + 40
            Case "83" : value = Num("gear", 0)
            Case "91" : value = (Num("cabin", 22) + 40) * 2
            Case "92" : value = (Num("outside", 15) + 40) * 2
            Case "B3" : value = Num("dpfpressure", 0) * 255 / 32
            Case "C1", "C2", "C3", "C4"
                Dim wheels() As String = Setting("wheels", "").Split(","c)
                value = Num("speed", 0)
                If wheels.Length = 4 Then value = Val(wheels(CInt(parts(0).Substring(1)) - 1))
            Case "FF"
                Dim link() As String = Setting("link", "3,3,3,3").Split(","c)
                value = Val(link(0)) + Val(link(1)) * 4 + Val(link(2)) * 16 + Val(link(3)) * 64
                width = 4
            Case Else
                If Not inFrame Then Return ""
        End Select
        Return CLng(Math.Round(value)).ToString("X" & (width * 2))
    End Function
End Module
