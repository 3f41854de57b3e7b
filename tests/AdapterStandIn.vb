''' <summary>
''' The adapter stand-in on a pseudo-terminal of its own (socat), named COM3 in a folder of its own,
''' and the program's settings pointed at it.
''' </summary>
Class AdapterStandIn
    Implements IDisposable
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As String = IO.Path.Combine(Folder, "COM3")
    Private ReadOnly stateFile As String = IO.Path.Combine(Folder, "state.txt")
    Private ReadOnly state As New List(Of String)
    Private ReadOnly bridge As Process

    Sub New(ByVal programType As Integer, ByVal ParamArray initial() As String)
        IO.Directory.CreateDirectory(Folder)
        SetState(initial)
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ObdAdapter.exe")
        bridge = Process.Start("socat", "PTY,link=" & Port & ",raw,echo=0 EXEC:'mono " & exe & " state=" & stateFile & "'")
        Assert.True(PumpUntil(Function() IO.File.Exists(Port), 20))
        MainWindow().Show()
        MainWindow().Timer1.Enabled = False
        MainWindow().SerialPort1.Close()
        ELM323_COM = programType : SET_SERIAL_PORT_MODE = 1 : SET_SERIAL_PORT_NAME = Port : BT_MODE_CHECK = 0
        EMUL_MODE_FLAG = 0 : LOOP_SEQ_NUM = 0 : IN_DATA_CHECK_ERR = 0 : ERR_REPEAT = 0 : ERR_REPEAT1 = 0
        DTC_detect_code_03_flag = 0 : PRE_ECU_STAT = -1
    End Sub

    ''' <summary>Adds lines to the car's state; the stand-in reads them before its next reply.</summary>
    Sub SetState(ByVal ParamArray lines() As String)
        state.AddRange(lines)
        IO.File.WriteAllLines(stateFile, state.ToArray())
        IO.File.SetLastWriteTime(stateFile, New Date(2000, 1, 1).AddSeconds(state.Count))
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        MainWindow().SerialPort1.Close()
        LOOP_SEQ_NUM = 0
        FILE_CONFIG_LOAD()
        MainWindow().Timer1.Enabled = True
        bridge.Kill()
        bridge.WaitForExit()
        IO.Directory.Delete(Folder, True)
    End Sub
End Class
