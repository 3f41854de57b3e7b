''' <summary>
''' Renders the gauge window to a bitmap and checks its pixels, and drives the fault-code dialog
''' through WhileDialog against a scripted adapter. Picture snapshots PictureBox1, and TextPixels
''' counts the reddish pixels where the gauge text is expected. The gauge test compares one needle
''' pixel and that count before and after the live values are cleared. The fault-code tests first
''' wait for step 12 (or step 11) and then switch on Timer1. They need the timer because opens
''' blocks inside the dialog until it closes, so PumpUntil cannot poll in the meantime.
''' </summary>
Public Class GaugeAndFaultCodeTests
    Private Shared Function Picture() As Drawing.Bitmap
        Dim bitmap As New Drawing.Bitmap(Gauge().PictureBox1.Width, Gauge().PictureBox1.Height)
        Gauge().PictureBox1.DrawToBitmap(bitmap, New Drawing.Rectangle(0, 0, bitmap.Width, bitmap.Height))
        Return bitmap
    End Function

    Private Shared Function TextPixels(ByVal bitmap As Drawing.Bitmap) As Integer
        Dim count As Integer = 0
        ' The box from x 222 to 260 and y 120 to 135 is where the test expects TXT_GAUGE(1) to be
        ' drawn. A pixel counts only when its red channel is above 128, so an empty text gives 0.
        For x As Integer = 222 To 260
            For y As Integer = 120 To 135
                If bitmap.GetPixel(x, y).R > 128 Then count = count + 1
            Next
        Next
        Return count
    End Function

    <Fact>
    Public Sub GaugeShowsTheSkinWithTheLiveValuesAndAClickReturns()
        MainWindow().Show()
        Gauge().GRA_GAUGE(0) = 4000 : Gauge().TXT_GAUGE(1) = "88"
        MainWindow().MenuItem4.PerformClick()
        Assert.True(Gauge().Visible)
        Assert.False(MainWindow().Visible)
        Assert.Equal(New Drawing.Size(320, 240), Gauge().PictureBox1.Size)
        ' Half of the rpm range points the red needle straight up from its centre at (80, 80).
        Dim bitmap As Drawing.Bitmap = Picture()
        Assert.Equal(Drawing.Color.FromArgb(255, 0, 0).ToArgb(), bitmap.GetPixel(80, 40).ToArgb())
        Assert.True(TextPixels(bitmap) > 0)
        Gauge().GRA_GAUGE(0) = 0 : Gauge().TXT_GAUGE(1) = ""
        bitmap = Picture()
        ' With rpm at 0 the needle no longer points straight up, so (80, 40) shows the background
        ' grey 32,32,32.
        Assert.Equal(Drawing.Color.FromArgb(32, 32, 32).ToArgb(), bitmap.GetPixel(80, 40).ToArgb())
        Assert.Equal(0, TextPixels(bitmap))
        ' PictureBox has no PerformClick, so the protected Control.OnClick is invoked by
        ' reflection to raise the Click handler that returns to the main window.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Gauge().PictureBox1, {EventArgs.Empty})
        Assert.False(Gauge().Visible)
        Assert.True(MainWindow().Visible)
        Assert.Equal(0, MAIN_DISP_FLAG)
    End Sub

    <Fact>
    Public Sub FaultCodesAreReadClearedAndTheEcuReset()
        Using adapter As New AdapterStandIn(1, "type=1", "codes=0133,1234")
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 12, 30, True))
            MainWindow().Timer1.Enabled = True
            ' Code 1234 has no entry in the code table, so it gets the generic unknown-code text,
            ' and the listing ends with P0000.
            Assert.True(WhileDialog(Sub() MainWindow().MenuItem8.PerformClick(), Function() FaultCodes().TextBox1.Text.Contains("P0000"), 30))
            Assert.Equal({"고장진단결과 =",
                          "P0133   O2 Sensor Circuit Slow Response (Bank 1 Sensor 1)",
                          "P1234   알수 없는 고장 코드 입니다",
                          "P0000   자체고장진단결과 고장이 없습니다", ""}, FaultCodes().TextBox1.Text.Split({vbCrLf}, StringSplitOptions.None))
            ' The done check presses Button2 once the codes are listed and finishes when the clear
            ' message appears. The read that follows then lists P0000 without P0133.
            Assert.True(WhileDialog(Sub() MainWindow().MenuItem8.PerformClick(),
                                    Function()
                                        If FaultCodes().TextBox1.Text.Contains("P0133") Then FaultCodes().Button2.PerformClick()
                                        Return FaultCodes().TextBox1.Text.StartsWith("고장소거 명렬이 완료 되었습니다")
                                    End Function, 30))
            Assert.True(WhileDialog(Sub() MainWindow().MenuItem8.PerformClick(), Function() FaultCodes().TextBox1.Text.Contains("P0000"), 30))
            Assert.DoesNotContain("P0133", FaultCodes().TextBox1.Text)
            Assert.True(WhileDialog(Sub() MainWindow().MenuItem9.PerformClick(), Function() FaultCodes().TextBox1.Text.StartsWith("ECU 리셋 명령이 완료 되었습니다"), 30))
        End Using
    End Sub

    <Fact>
    Public Sub AFaultCodeRequestWithNoDataSaysNoResponse()
        Using adapter As New AdapterStandIn(2, "type=2", "answer=nodata")
            ' Items 1 to 18 are switched off so that no polled item gets the nodata answer. In
            ' AReplyThatFailsItsCheckIsAskedAgain, nodata answers to polled items send the loop
            ' back to searching.
            For i As Integer = 1 To 18
                MY_CHECK_ENA(i) = 0
            Next
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 12, 30, True))
            MainWindow().Timer1.Enabled = True
            Assert.True(WhileDialog(Sub() MainWindow().MenuItem8.PerformClick(), Function() FaultCodes().TextBox1.Text.EndsWith("응답이 없습니다"), 30))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectingOpensTheFaultCodesWhilePollingGoesOn()
        Using adapter As New AdapterStandIn(1, "type=1", "codes=0133", "speed=50")
            ' With DTC_AUTO_start set to 1, the dialog opens by itself on connecting, so
            ' WhileDialog gets no opens and only waits. Speed item 10 must also update while the
            ' dialog is up, and DTC_AUTO_start_flag records that the dialog opened automatically.
            DTC_AUTO_start = 1 : DTC_AUTO_start_flag = 0 : MY_CHECK_TXT(10) = ""
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 11, 30, True))
            MainWindow().Timer1.Enabled = True
            Assert.True(WhileDialog(Nothing, Function() FaultCodes().TextBox1.Text.Contains("P0133") AndAlso MY_CHECK_TXT(10) = "자동차 속도 =  50 km/h", 60))
            Assert.Equal(1, DTC_AUTO_start_flag)
        End Using
    End Sub
End Class
