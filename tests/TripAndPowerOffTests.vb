''' <summary>
''' Drives the trip computer by calling DALTALOR_TIK every 50 ms. It also drives the ECU-error
''' power-off path by alternating ECU states 2 and 1 through COMM_ECU_STAT_DISP. Arm enables that
''' path, zeroes the error count and turns the wireless LAN on. Each test turns CE_1_MIN_ENA_FLAG
''' off in its Finally so the notice does not carry over into other tests.
''' </summary>
Public Class TripAndPowerOffTests
    Private Shared Sub TickFor(ByVal seconds As Double)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < limit
            daltalor.DALTALOR_TIK()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    <Fact>
    Public Sub TripComputerCountsDrivingTimeAndDistance()
        daltalor.car_speed = 36
        TickFor(2.5)
        Dim seconds As Integer = CInt(Gauge().GRA_GAUGE(25))
        Assert.InRange(seconds, 2, 3)
        Assert.Equal("<> 운전(드라이브) 시간 = 00:00:0" & seconds, MY_LABEL_TXT(12))
        ' At 36 km/h the car covers 0.01 km each second. So 2 s shows 0.020km and 3 s shows
        ' 0.030km, which is the form this line builds from the seconds value.
        Assert.Equal("<> 오늘 운전 주행거리 = 0.0" & seconds & "0km", MY_LABEL_TXT(15))
        Assert.Equal("<> 오늘 운전 최고속도 = 36 km/h", MY_LABEL_TXT(13))
    End Sub

    Private Shared Sub EcuErrors(ByVal count As Integer)
        For i As Integer = 1 To count
            ' These tests count one pass (state 2, then back to 1) as one error. The notice
            ' appears on the 10th error and power-off comes on the 17th.
            COMM_ECU_STAT_DISP(2)
            COMM_ECU_STAT_DISP(1)
        Next
    End Sub

    Private Shared Function Notice() As Form11
        Return free_obd_app.My.MyProject.Forms.Form11
    End Function

    Private Shared Sub Arm()
        MainWindow().Show()
        CE_1_MIN_ENA_FLAG = 1 : ECU_COMM_ERR_COUNT = 0 : PRE_ECU_STAT = -1
        DTC_AUTO_start_flag = 1 : PDA_POWER_OFF_CALCEL_FLAG = 0 : WlanPower.PowerOn = True
    End Sub

    <Fact>
    Public Sub RepeatedEcuErrorsShowTheNoticeThenPowerOff()
        Arm()
        daltalor.car_speed = 36
        TickFor(1.2)
        Try
            EcuErrors(9)
            Assert.False(Notice().Visible)
            EcuErrors(1)
            Assert.True(Notice().Visible)
            Assert.False(MainWindow().Visible)
            EcuErrors(6)
            Assert.True(WlanPower.PowerOn)
            EcuErrors(1)
            Assert.False(Notice().Visible)
            Assert.True(MainWindow().Visible)
            Assert.False(WlanPower.PowerOn)
            Assert.Equal(0, DTC_AUTO_start_flag)
            daltalor.car_speed = 0
            TickFor(1.1)
            Assert.Equal("<> 오늘 운전 최고속도 = 0 km/h", MY_LABEL_TXT(13))
        Finally
            CE_1_MIN_ENA_FLAG = 0
        End Try
    End Sub

    <Fact>
    Public Sub CancelOnTheNoticeKeepsTheWirelessLanOn()
        Arm()
        Try
            EcuErrors(10)
            Assert.True(Notice().Visible)
            ' After Cancel, the 17th error still hides the notice and shows the main window. It
            ' leaves the LAN on and DTC_AUTO_start_flag at 1, and clears the cancel flag again.
            Notice().Button1.PerformClick()
            EcuErrors(7)
            Assert.False(Notice().Visible)
            Assert.True(MainWindow().Visible)
            Assert.True(WlanPower.PowerOn)
            Assert.Equal(1, DTC_AUTO_start_flag)
            Assert.Equal(0, PDA_POWER_OFF_CALCEL_FLAG)
        Finally
            CE_1_MIN_ENA_FLAG = 0
        End Try
    End Sub
End Class
