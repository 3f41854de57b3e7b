''' <summary>
''' Checks the settings loaded from free_obd_config.ini under CUR_PATH, a save-and-reload round
''' trip, and virtual mode running without an adapter. The round trip points CUR_PATH at the temp
''' folder so the shipped file stays untouched. It sets each value, saves, blanks the values and
''' loads again, so only the saved file can bring them back. The Finally reloads the shipped
''' settings for the tests that follow.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub StartLoadsTheShippedSettings()
        MainWindow().Show()
        Assert.EndsWith(IO.Path.DirectorySeparatorChar, CUR_PATH)
        Assert.True(IO.File.Exists(CUR_PATH & "free_obd_config.ini"))
        Assert.Equal({0, 1}, {SET_SERIAL_PORT_MODE, ELM323_COM})
        Assert.Equal({3, 1, 1, 1}, {DISP_ECU_MODE, DISP_TCU_MODE, DISP_AUTO_AIR_MODE, DISP_ABS_MODE})
        Assert.Equal(1, MY_CHECK_ENA(18))
        Assert.Equal(0, MY_CHECK_ENA(19))
        Assert.Equal("skin.txt", SKIN_FILE_NAME_3)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReadBack()
        Dim shipped As String = CUR_PATH
        CUR_PATH = IO.Path.GetTempPath()
        Try
            SET_SERIAL_PORT_NAME = "COM7" : BT_MODE_CHECK = 1 : SET_SERIAL_PORT_MODE = 2 : ELM323_COM = 2
            DTC_AUTO_start = 1 : SKIN_FILE_NAME_2 = "other.txt" : DALTALOR_TEXT_WON = "1650"
            DALTALOR_CHECK_1 = 1 : ABS_ARARM_CONFIG_3 = 1 : DISP_AUTO_AIR_MODE = 4 : MY_CHECK_ENA(160) = 1
            FILE_CONFIG_SAVE()
            SET_SERIAL_PORT_NAME = "" : BT_MODE_CHECK = 0 : SET_SERIAL_PORT_MODE = 0 : ELM323_COM = 0
            DTC_AUTO_start = 0 : SKIN_FILE_NAME_2 = "" : DALTALOR_TEXT_WON = ""
            DALTALOR_CHECK_1 = 0 : ABS_ARARM_CONFIG_3 = 0 : DISP_AUTO_AIR_MODE = 0 : MY_CHECK_ENA(160) = 0
            FILE_CONFIG_LOAD()
            Assert.Equal("COM7", SET_SERIAL_PORT_NAME)
            Assert.Equal({1, 2, 2, 1}, {BT_MODE_CHECK, SET_SERIAL_PORT_MODE, ELM323_COM, DTC_AUTO_start})
            Assert.Equal("other.txt", SKIN_FILE_NAME_2)
            Assert.Equal("1650", DALTALOR_TEXT_WON)
            ' MY_CHECK_ENA(160) goes through CInt so the array holds Integers, matching the
            ' expected array.
            Assert.Equal({1, 1, 4, 1}, {DALTALOR_CHECK_1, ABS_ARARM_CONFIG_3, DISP_AUTO_AIR_MODE, CInt(MY_CHECK_ENA(160))})
        Finally
            CUR_PATH = shipped
            FILE_CONFIG_LOAD()
        End Try
    End Sub

    <Fact>
    Public Sub VirtualModeShowsCounterReadingsWithNoAdapter()
        MY_CHECK_TXT(1) = "" : MY_CHECK_COLOR(1) = 0
        MainWindow().Show()
        MainWindow().MenuItem2.PerformClick()
        Try
            Assert.Equal(1, EMUL_MODE_FLAG)
            ' This call passes no poll argument, so the loop reaches step 12, with colour 2 on
            ' item 1, without this test calling test_func.
            Assert.True(PumpUntil(Function() LOOP_SEQ_NUM = 12 AndAlso MY_CHECK_COLOR(1) = 2, 60))
            Assert.StartsWith("가상으로 계산된 엔진부하량=", MY_CHECK_TXT(1))
        Finally
            ' A second click of MenuItem2 turns virtual mode off, putting EMUL_MODE_FLAG back to
            ' 0. Timer1 is stopped so it does not keep running into later tests.
            MainWindow().MenuItem2.PerformClick()
            MainWindow().Timer1.Enabled = False
        End Try
        Assert.Equal(0, EMUL_MODE_FLAG)
    End Sub
End Class
