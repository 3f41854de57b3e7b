''' <summary>
''' Drives the program's adapter search and polling loop against a scripted adapter. PumpUntil runs
''' the message loop with test_func polling until the shared globals reach the expected state. Each
''' test builds the adapter from a leading number and key=value settings, and may change those
''' settings midway with SetState. It then checks the display strings in MY_CHECK_TXT and
''' MY_LABEL_TXT, the gauge values, the loop step LOOP_SEQ_NUM and the retry counters. Tests clear
''' the strings they wait on first, because the shared arrays keep their values from earlier tests.
''' </summary>
Public Class AdapterTests
    <Fact>
    Public Sub Elm323IsFoundByTheSearchAndItsItemsRead()
        Using adapter As New AdapterStandIn(1, "type=1", "rpm=800", "speed=60", "dpfpressure=8")
            Dim folder As String = Environment.CurrentDirectory
            ' The search runs with adapter.Folder as the working directory. The Finally puts the
            ' old directory back even when the wait fails, so later tests see the usual folder.
            Environment.CurrentDirectory = adapter.Folder
            SET_SERIAL_PORT_MODE = 0 : SET_SERIAL_PORT = 0
            ' Clearing these texts first means the non-empty waits below can only pass on fresh
            ' reads. Item 78 is enabled because the wait ends on its text.
            MY_CHECK_TXT(9) = "" : MY_CHECK_TXT(10) = "" : MY_CHECK_TXT(78) = "" : MY_CHECK_ENA(78) = 1
            Try
                Assert.True(PumpUntil(Function() MY_CHECK_TXT(78) <> "", 60, True))
            Finally
                Environment.CurrentDirectory = folder
            End Try
            Assert.Equal("COM3", MainWindow().SerialPort1.PortName)
            Assert.Contains("통신연결", MY_LABEL_TXT(1))
            Assert.Equal("엔진 회전수 RPM  = 800 rpm", MY_CHECK_TXT(9))
            Assert.Equal("자동차 속도 =  60 km/h", MY_CHECK_TXT(10))
            Assert.Equal(1, MY_CHECK_COLOR(10))
            Assert.Equal("디젤 CPF(DPF)전단압력 = 8.0 bar", MY_CHECK_TXT(78))
            ' The gauge receives the raw numbers behind items 9 and 10, so rpm 800 and speed 60
            ' appear as 800.0 and 60.0.
            Assert.Equal({800.0, 60.0}, {Gauge().GRA_GAUGE(0), Gauge().GRA_GAUGE(1)})
        End Using
    End Sub

    <Fact>
    Public Sub Elm327IsRejectedAsElm323ThenReadsItemsOneToEighteenAndTheFaultCodeStep()
        Using adapter As New AdapterStandIn(1, "type=2", "codes=0133")
            ' With ELM323_COM still at its loaded value, a type=2 adapter ends the search with
            ' label 1 ending in 검색실패. The loop then stays outside steps 3 to 12 for the next three
            ' seconds.
            Assert.True(PumpUntil(Function() MY_LABEL_TXT(1).EndsWith("검색실패"), 10, True))
            Assert.False(PumpUntil(Function() LOOP_SEQ_NUM >= 3 AndAlso LOOP_SEQ_NUM <= 12, 3, True))
            ' Changing ELM323_COM to 2 lets the same adapter connect and reach step 12.
            ELM323_COM = 2
            MY_CHECK_ENA(21) = 1 : MY_CHECK_TXT(18) = "" : MY_CHECK_TXT(21) = ""
            Try
                Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 12, 30, True))
                ' Setting the flag to 3 starts the fault-code step, and the wait needs it back at
                ' 0 before the item texts are checked.
                DTC_detect_code_03_flag = 3
                Assert.True(PumpUntil(Function() DTC_detect_code_03_flag = 0, 30, True))
            Finally
                MY_CHECK_ENA(21) = 0
            End Try
            Assert.Equal("산소센서전압(뱅크2,센서2)=0.45V", MY_CHECK_TXT(18))
            ' Item 21 was enabled yet stays empty, because with this adapter only items 1 to 18
            ' are read; item 18 is the last of them.
            Assert.Equal("", MY_CHECK_TXT(21))
        End Using
    End Sub

    <Fact>
    Public Sub BlockAdapterDecodesTheFourFramesAndTheLinkStates()
        ' Each link value feeds one status label. Value 3 gives the success text (ECU and ABS), 1
        ' gives the initializing text (TCU) and 2 gives the error text (air conditioner).
        Using adapter As New AdapterStandIn(0, "type=0", "rpm=1500", "speed=40", "gear=3", "cabin=22", "link=3,1,2,3")
            MY_CHECK_TXT(9) = "" : MY_CHECK_TXT(101) = "" : MY_CHECK_TXT(121) = "" : MY_CHECK_TXT(142) = ""
            Assert.True(PumpUntil(Function() MY_CHECK_TXT(9) <> "" AndAlso MY_CHECK_TXT(142) <> "", 60, True))
            Assert.Equal("엔진 회전수 RPM  = 1500 rpm", MY_CHECK_TXT(9))
            Assert.Equal("미션 기어 위치 = 3", MY_CHECK_TXT(101))
            Assert.Equal("공조기 실내온도센서 = 22.0 도", MY_CHECK_TXT(121))
            Assert.Equal("ABS 앞좌측 휠 속도센서 = 40 km/h", MY_CHECK_TXT(142))
            Assert.Equal("ECU 상태= 통신성공(데이타 읽는중)", MY_LABEL_TXT(2))
            Assert.Equal("TCU 상태= 초기화중(통신연결 요구중)", MY_LABEL_TXT(5))
            Assert.Equal("공조기 상태= 통신 에라(통신 불가능)", MY_LABEL_TXT(7))
            Assert.Equal("ABS 상태= 통신성공(데이타 읽는중)", MY_LABEL_TXT(9))
        End Using
    End Sub

    <Fact>
    Public Sub TyrePressureComesFromTheWheelSpeeds()
        Using adapter As New AdapterStandIn(0, "type=0", "speed=101", "wheels=100,100,100,104")
            ' The stored wheel speeds are zeroed so the labels can only come from this adapter's
            ' frames.
            daltalor.ABS_speed1 = 0 : daltalor.ABS_speed2 = 0 : daltalor.ABS_speed3 = 0 : daltalor.ABS_speed4 = 0
            MY_LABEL_TXT(22) = "" : MY_LABEL_TXT(25) = ""
            Assert.True(PumpUntil(Function() Len(MY_LABEL_TXT(25)) > 0 AndAlso MY_LABEL_TXT(25).EndsWith("%"), 60, True))
            ' The expected figures match car speed × 100 / wheel speed. Front left is 101 × 100 /
            ' 100 = 101.0%, and rear right is 101 × 100 / 104 ≈ 97.1%.
            Assert.Equal("<> 가상 타이어 공기압 앞좌 = 101.0%", MY_LABEL_TXT(22))
            Assert.Equal("<> 가상 타이어 공기압 뒤우 = 97.1%", MY_LABEL_TXT(25))
        End Using
    End Sub

    <Fact>
    Public Sub ASilentAdapterIsRetriedThenSearchedForAgain()
        Using adapter As New AdapterStandIn(1, "type=1")
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 12, 30, True))
            adapter.SetState("answer=silent")
            ' A silent adapter is asked again while LOOP_SEQ_NUM stays at 12. Once ERR_REPEAT
            ' reaches 5 the loop drops to step 0 and the port is closed, and a later normal answer
            ' brings the loop back to 12.
            Assert.True(PumpUntil(Function() ERR_REPEAT = 5, 30, True))
            Assert.Equal(12, LOOP_SEQ_NUM)
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM <> 12, 30, True))
            Assert.Equal(0, LOOP_SEQ_NUM)
            Assert.False(MainWindow().SerialPort1.IsOpen)
            adapter.SetState("answer=normal")
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 12, 30, True))
        End Using
    End Sub

    <Fact>
    Public Sub AReplyThatFailsItsCheckIsAskedAgain()
        Using adapter As New AdapterStandIn(1, "type=1", "speed=30")
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 12, 30, True))
            adapter.SetState("answer=nodata", "speed=31")
            ' Each nodata reply counts in ERR_REPEAT1. A good reply resets the counter to 0
            ' without leaving step 12, but nodata kept up long enough leaves the step and closes
            ' the port.
            Assert.True(PumpUntil(Function() ERR_REPEAT1 = 3, 30, True))
            adapter.SetState("answer=normal")
            Assert.True(PumpUntil(Function() MY_CHECK_TXT(10) = "자동차 속도 =  31 km/h", 30, True))
            Assert.Equal(0, ERR_REPEAT1)
            Assert.Equal(12, LOOP_SEQ_NUM)
            adapter.SetState("answer=nodata")
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM <> 12, 30, True))
            Assert.False(MainWindow().SerialPort1.IsOpen)
        End Using
    End Sub
End Class
