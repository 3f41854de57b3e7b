' Stand-in for the handheld's wireless LAN power switch, a device this machine lacks. It keeps the
' power state and reports the switch-off on standard output; it switches nothing.
Module WlanPower
    Public PowerOn As Boolean = True

    Public Sub PowerOff()
        PowerOn = False
        Console.WriteLine("무선랜 전원 꺼짐 (wireless LAN stand-in: power off)")
    End Sub
End Module
