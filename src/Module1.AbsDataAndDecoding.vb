' Decodes hex-text replies from a vehicle link into numbers and turns them into on-screen status
' text. IN_DATA_ABS_CAL walks the ABS reply two hex characters per byte, placing each byte in the
' shared LOOP_IN_BUFF. IN_DATA_VALUE_READ hands that buffer to in_str_num_chang, which consumes it
' and builds the value from hexcode digits. IN_DATA_VALUE_READ also sets the shared LABEL_COLOR,
' which must be read before the next field is parsed. COMM_ECU_STAT_DISP separately unpacks a
' packed status value into four module labels and drives the communication-error and DTC dialogs.
Option Strict Off
Option Explicit On
Partial Module Module1


    ' ****************ABS *****************
    ''' <summary>
    ''' Reply layout after the "$D" marker: four bytes skipped, then ten one-byte fields: main
    ''' speed, front left, front right, rear left, rear right, battery, steering angle, lateral
    ''' acceleration, yaw rate, oil pressure, shown in slots 141 to 150.
    ''' </summary>
    Sub IN_DATA_ABS_CAL()
        Dim ABS_BUFF As String
        Dim ABS_VAL As Long
        Dim ABS_LEN As Integer

        ' The reply must contain "$D": when it is missing, InStr returns 0, and Mid with a start
        ' of 0 raises an ArgumentException.
        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, InStr(1, LOOP_IN_BUFF, "$D"))
        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, 3)
        ABS_BUFF = LOOP_IN_BUFF
        ABS_LEN = 4

        ' Each byte is two hex characters, so advancing by ABS_LEN * 2 skips the four leading
        ' bytes (eight characters) before the first field.
        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        ' The parser takes the value from the last two hex characters, so the "00" padding does
        ' not change it.
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        ' LABEL_COLOR was just set by IN_DATA_VALUE_READ for this byte: 2 when the byte was the
        ' 0xFE marker (shown as 0), otherwise 1. Each slot's colour therefore follows its own
        ' field.
        MY_CHECK_COLOR(141) = LABEL_COLOR
        MY_CHECK_TXT(141) = "ABS 메인 차속 센서 = " & Format(ABS_VAL, "#0") & " km/h"
        SERIAL_COMM_MAIN_FUNC_2(&HA0, Format(ABS_VAL, "#0"))
        ' This is an exponential average weighting the new sample by 0.05. For example, a previous
        ' 40 and a new 60 give 40 * 0.95 + 60 * 0.05 = 41.
        daltalor.ABS_speed = daltalor.ABS_speed * 0.95 + ABS_VAL * 0.05

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(142) = LABEL_COLOR
        MY_CHECK_TXT(142) = "ABS 앞좌측 휠 속도센서 = " & Format(ABS_VAL, "#0") & " km/h"
        SERIAL_COMM_MAIN_FUNC_2(&HA1, Format(ABS_VAL, "#0"))
        daltalor.ABS_speed1 = daltalor.ABS_speed1 * 0.95 + ABS_VAL * 0.05

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(143) = LABEL_COLOR
        MY_CHECK_TXT(143) = "ABS 앞우측 휠 속도센서 = " & Format(ABS_VAL, "#0") & " km/h"
        SERIAL_COMM_MAIN_FUNC_2(&HA2, Format(ABS_VAL, "#0"))
        daltalor.ABS_speed2 = daltalor.ABS_speed2 * 0.95 + ABS_VAL * 0.05

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(144) = LABEL_COLOR
        MY_CHECK_TXT(144) = "ABS 뒤좌측 휠 속도센서 = " & Format(ABS_VAL, "#0") & " km/h"
        SERIAL_COMM_MAIN_FUNC_2(&HA3, Format(ABS_VAL, "#0"))
        daltalor.ABS_speed3 = daltalor.ABS_speed3 * 0.95 + ABS_VAL * 0.05

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(145) = LABEL_COLOR
        MY_CHECK_TXT(145) = "ABS 뒤우측 휠 속도센서 = " & Format(ABS_VAL, "#0") & " km/h"
        SERIAL_COMM_MAIN_FUNC_2(&HA4, Format(ABS_VAL, "#0"))
        daltalor.ABS_speed4 = daltalor.ABS_speed4 * 0.95 + ABS_VAL * 0.05
        ' Runs only after all four wheel averages have been updated in this call.
        daltalor.ABS_TIEAR_CAL()

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(146) = LABEL_COLOR
        ' The raw byte is scaled so that 255 maps to 16 V. For example, 200 * 16 / 255 = 12.549,
        ' shown as "12.5".
        MY_CHECK_TXT(146) = "ABS 밧데리 전압 = " & Format(ABS_VAL * 16 / 255, "#0.0") & " V"
        SERIAL_COMM_MAIN_FUNC_2(&HA5, Format(ABS_VAL * 16 / 255, "#0.0"))

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(147) = LABEL_COLOR
        MY_CHECK_TXT(147) = "ABS 핸들 조향각 센서 = " & Format(ABS_VAL, "#0") & " 도"
        SERIAL_COMM_MAIN_FUNC_2(&HA6, Format(ABS_VAL, "#0"))

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(148) = LABEL_COLOR
        MY_CHECK_TXT(148) = "ABS 가속도센서 횡가속도 = " & Format(ABS_VAL, "#0") & " G"
        SERIAL_COMM_MAIN_FUNC_2(&HA7, Format(ABS_VAL, "#0"))

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(149) = LABEL_COLOR
        MY_CHECK_TXT(149) = "ABS 가속도센서 회전속도= " & Format(ABS_VAL, "#0") & " 도/s"
        SERIAL_COMM_MAIN_FUNC_2(&HA8, Format(ABS_VAL, "#0"))

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
        ABS_LEN = 1
        LOOP_IN_BUFF = Left(ABS_BUFF, ABS_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ABS_VAL = IN_DATA_VALUE_READ(ABS_LEN)
        MY_CHECK_COLOR(150) = LABEL_COLOR
        MY_CHECK_TXT(150) = "ABS 오일 압력센서= " & Format(ABS_VAL, "#0") & " bar"
        SERIAL_COMM_MAIN_FUNC_2(&HA9, Format(ABS_VAL, "#0"))

        ABS_BUFF = Mid(ABS_BUFF, ABS_LEN * 2 + 1)
    End Sub

    Sub SERIAL_COMM_MAIN_FUNC_2(ByVal aa As Long, ByVal bb As String)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Live mode parses LOOP_IN_BUFF and then empties it. A one-byte 0xFE or two-byte 0xFFFE is
    ''' treated as an invalid reading: PRE_KK is set to -1, LABEL_COLOR to 2, and the value returned
    ''' is 0.
    ''' </summary>
    Public Function IN_DATA_VALUE_READ(ByRef lenn As Short) As Long

        Dim DD As Long

        ' Emulation ignores the buffer and returns a counter instead. A length of 4 only advances
        ' the counter and returns 0, because DD is never assigned on that path.
        If EMUL_MODE_FLAG = 1 Then
            IN_DATA_CHECK_ERR = 0
            ERR_REPEAT1 = 0
            LABEL_COLOR = 2
            If lenn = 4 Then EMUL_MODE_COUNT = EMUL_MODE_COUNT + 1
            If lenn = 1 Then DD = EMUL_MODE_COUNT Mod 256
            If lenn = 2 Then DD = EMUL_MODE_COUNT Mod 65536

            GoTo set_result
        End If

        ' in_str_num_chang takes the buffer ByRef and strips it character by character, so it is
        ' already empty when this returns.
        DD = in_str_num_chang(LOOP_IN_BUFF, lenn)

        LOOP_IN_BUFF = ""

        If lenn = 1 And DD = &HFE& Then DD = -1
        If lenn = 2 And DD = &HFFFE& Then DD = -1

        ' PRE_KK keeps the -1 marker even though the value returned below is turned into 0.
        PRE_KK = DD

        If DD = -1 Then
            LABEL_COLOR = 2
        Else
            LABEL_COLOR = 1
        End If


        If lenn = 1 And DD = -1 Then DD = 0
        If lenn = 2 And DD = -1 Then DD = 0
set_result:
        IN_DATA_VALUE_READ = DD
        ' In live mode this function never clears IN_DATA_CHECK_ERR itself, so a 1 set by the
        ' parser leaves ERR_REPEAT1 unchanged.
        If IN_DATA_CHECK_ERR = 0 Then ERR_REPEAT1 = 0
    End Function


    Function in_str_num_chang(ByRef in_str As String, ByRef byte_len As Short) As Integer
        Dim dd, ch1, ch2 As String
        Dim i, bb2, bb3, bb4 As Integer
        Dim cnt As Short
        Dim ret_buff, xx As String

        xx = in_str
        ret_buff = ""
        ' Keeps only characters from "0" to "F" and drops line breaks, ">" and spaces. Because
        ' in_str is ByRef, the caller's string ends up empty.
        For i = 0 To Len(in_str) - 1
            If Left(in_str, 1) <> vbLf And Left(in_str, 1) <> vbCr And Left(in_str, 1) <> ">" And Left(in_str, 1) <> " " Then
                If Left(in_str, 1) >= "0" And Left(in_str, 1) <= "F" Then
                    ret_buff = ret_buff & Left(in_str, 1)
                End If
            End If

            in_str = Mid(in_str, 2)
        Next

        ' Bytes are read from the end of the filtered text, so the last pair is the lowest byte.
        ' At least two filtered characters are needed, otherwise Mid gets a start below 1 and
        ' raises an error.
        dd = Mid(ret_buff, Len(ret_buff) - 1)
        ret_buff = Left(ret_buff, Len(ret_buff) - 2)
        ch1 = Left(dd, 1)
        dd = Mid(dd, 2)
        ch2 = Left(dd, 1)
        cnt = hexcode(ch1) * &H10 + hexcode(ch2)

        If byte_len = 1 Then
            ' Unless XP_PLAFORM is 1, exactly four hex characters must remain after the requested
            ' bytes are removed; any other count sets IN_DATA_CHECK_ERR.
            If XP_PLAFORM <> 1 Then If Len(ret_buff) <> 4 Then IN_DATA_CHECK_ERR = 1

            in_str_num_chang = cnt
            GoTo parse_end
        End If

        dd = Mid(ret_buff, Len(ret_buff) - 1)
        ret_buff = Left(ret_buff, Len(ret_buff) - 2)
        ch1 = Left(dd, 1)
        dd = Mid(dd, 2)
        ch2 = Left(dd, 1)
        bb2 = hexcode(ch1) * &H10 + hexcode(ch2)
        ' The earlier pair becomes the high byte. For example, "1234" gives 0x12 * 256 + 0x34 =
        ' 4660.
        bb2 = bb2 * &H100 + cnt
        If byte_len = 2 Then
            If XP_PLAFORM <> 1 Then If Len(ret_buff) <> 4 Then IN_DATA_CHECK_ERR = 1

            in_str_num_chang = bb2
            GoTo parse_end
        End If

        ' Any byte_len other than 1 or 2 reads four bytes.
        dd = Mid(ret_buff, Len(ret_buff) - 1)
        ret_buff = Left(ret_buff, Len(ret_buff) - 2)
        ch1 = Left(dd, 1)
        dd = Mid(dd, 2)
        ch2 = Left(dd, 1)
        bb3 = hexcode(ch1) * &H10 + hexcode(ch2)
        bb3 = bb3 * &H10000 + bb2

        dd = Mid(ret_buff, Len(ret_buff) - 1)
        ret_buff = Left(ret_buff, Len(ret_buff) - 2)
        ch1 = Left(dd, 1)
        dd = Mid(dd, 2)
        ch2 = Left(dd, 1)
        bb4 = hexcode(ch1) * &H10 + hexcode(ch2)
        bb4 = bb4 * &H1000000 + bb3
        in_str_num_chang = bb4
        If XP_PLAFORM <> 1 Then If Len(ret_buff) <> 4 Then IN_DATA_CHECK_ERR = 1
parse_end:
    End Function

    ''' <summary>
    ''' Only uppercase digits are matched. Any other string, including lowercase "a" to "f", leaves
    ''' the default 0.
    ''' </summary>
    Function hexcode(ByRef hh As String) As Integer

        If hh = "0" Then hexcode = 0
        If hh = "1" Then hexcode = 1
        If hh = "2" Then hexcode = 2
        If hh = "3" Then hexcode = 3
        If hh = "4" Then hexcode = 4
        If hh = "5" Then hexcode = 5
        If hh = "6" Then hexcode = 6
        If hh = "7" Then hexcode = 7
        If hh = "8" Then hexcode = 8
        If hh = "9" Then hexcode = 9
        If hh = "A" Then hexcode = 10
        If hh = "B" Then hexcode = 11
        If hh = "C" Then hexcode = 12
        If hh = "D" Then hexcode = 13
        If hh = "E" Then hexcode = 14
        If hh = "F" Then hexcode = 15

    End Function
    ''' <summary>
    ''' Values outside 0 to 15 return "0".
    ''' </summary>
    Function strcode(ByRef hh As Integer) As String
        Dim rt_str As String
        rt_str = "0"

        If hh = 0 Then rt_str = "0"
        If hh = 1 Then rt_str = "1"
        If hh = 2 Then rt_str = "2"
        If hh = 3 Then rt_str = "3"
        If hh = 4 Then rt_str = "4"
        If hh = 5 Then rt_str = "5"
        If hh = 6 Then rt_str = "6"
        If hh = 7 Then rt_str = "7"
        If hh = 8 Then rt_str = "8"
        If hh = 9 Then rt_str = "9"
        If hh = 10 Then rt_str = "A"
        If hh = 11 Then rt_str = "B"
        If hh = 12 Then rt_str = "C"
        If hh = 13 Then rt_str = "D"
        If hh = 14 Then rt_str = "E"
        If hh = 15 Then rt_str = "F"

        strcode = rt_str
    End Function

    ''' <summary>
    ''' Splits a byte into high and low nibbles. For example, 171 gives 10 and 11, which is "AB".
    ''' Values above 255 give a high nibble over 15, which strcode turns into "0".
    ''' </summary>
    Function bin_to_hex(ByRef inn As Integer) As String
        Dim hchar1, hchar2 As String
        Dim uuu As Integer

        uuu = inn
        uuu = (uuu - uuu Mod 16) / 16
        hchar1 = strcode(uuu)
        uuu = inn
        uuu = uuu Mod 16
        hchar2 = strcode(uuu)
        bin_to_hex = hchar1 + hchar2
    End Function

    ''' <summary>
    ''' im packs four 2-bit states: bits 0-1 for the ECU, 2-3 for the TCU, 4-5 for the climate unit
    ''' and 6-7 for ABS. Returns 1 when any state is 1 or 2.
    ''' </summary>
    Function COMM_ECU_STAT_DISP(ByVal im As Long) As Integer
        Dim uu As Integer
        Dim str As String
        Dim st_no_disp As Integer = 0
        ' An unchanged value returns 0 at once. The error counter therefore counts changes into
        ' state 2, not repeated polls.
        If PRE_ECU_STAT = im Then Exit Function

        PRE_ECU_STAT = im
        uu = im
        uu = uu Mod 4
        str = ""
        ' For state 0 the ECU label is left unchanged, since only str is set here.
        If uu = 0 Then str = "사용 않음"
        If uu = 1 Then
            str = "초기화중(통신연결 요구중)"
            MY_LABEL_TXT(2) = "ECU 상태= " + str
            st_no_disp = 1
        End If
        If uu = 2 Then
            str = "통신 에라(통신 불가능)"
            MY_LABEL_TXT(2) = "ECU 상태= " + str
            st_no_disp = 1
            If CE_1_MIN_ENA_FLAG = 1 Then
                ECU_COMM_ERR_COUNT = ECU_COMM_ERR_COUNT + 1
                ' At the tenth counted error, Form11 replaces Form1 and the cancel flag is
                ' cleared.
                If ECU_COMM_ERR_COUNT = 10 Then
                    PDA_POWER_OFF_CALCEL_FLAG = 0
                    Form11.Show()
                    Form1.Hide()
                End If

                ' The counter resets on the seventeenth counted error, after the notice at the
                ' tenth. Unless the cancel flag is 1, WiFi is powered off, the trip reset and the
                ' automatic DTC dialog re-armed; the cancel flag is cleared either way, so it
                ' spares only one reset.
                If ECU_COMM_ERR_COUNT > 16 Then
                    ECU_COMM_ERR_COUNT = 0
                    Form1.Show()
                    Form11.Hide()
                    If PDA_POWER_OFF_CALCEL_FLAG <> 1 Then
                        Form1.wifi_power_off()
                        daltalor.YUN_BI_RESET()
                        DTC_AUTO_start_flag = 0
                    End If
                    PDA_POWER_OFF_CALCEL_FLAG = 0
                End If
            End If
        End If
        If uu = 3 Then
            str = "통신성공(데이타 읽는중)"
            MY_LABEL_TXT(2) = "ECU 상태= " + str
            ECU_COMM_ERR_COUNT = 0
            ' ERROR 03 CODE 보여줄때..*******************
            If DTC_AUTO_start = 1 And DTC_AUTO_start_flag = 0 Then
                DTC_AUTO_start_flag = 1
                DTC_detect_code_03_flag = 3
                Form12.ShowDialog()
            End If
        End If

        uu = im
        ' Shifts right by two bits. For example, 231 (binary 11100111) gives ECU 3, TCU 1, climate
        ' 2 and ABS 3.
        uu = (uu - uu Mod 4) / 4
        uu = uu Mod 4

        If uu = 0 Then str = "사용 않음"
        If uu = 1 Then
            str = "초기화중(통신연결 요구중)"
            st_no_disp = 1
        End If
        If uu = 2 Then
            str = "통신 에라(통신 불가능)"
            st_no_disp = 1
        End If
        If uu = 3 Then str = "통신성공(데이타 읽는중)"
        MY_LABEL_TXT(5) = "TCU 상태= " + str

        uu = im
        uu = (uu - uu Mod 16) / 16
        uu = uu Mod 4
        If uu = 0 Then str = "사용 않음"
        If uu = 1 Then
            str = "초기화중(통신연결 요구중)"
            st_no_disp = 1
        End If
        If uu = 2 Then
            str = "통신 에라(통신 불가능)"
            st_no_disp = 1
        End If
        If uu = 3 Then str = "통신성공(데이타 읽는중)"
        MY_LABEL_TXT(7) = "공조기 상태= " + str

        uu = im
        uu = (uu - uu Mod 64) / 64
        uu = uu Mod 4
        If uu = 0 Then str = "사용 않음"
        If uu = 1 Then
            str = "초기화중(통신연결 요구중)"
            st_no_disp = 1
        End If
        If uu = 2 Then
            str = "통신 에라(통신 불가능)"
            st_no_disp = 1
        End If
        If uu = 3 Then str = "통신성공(데이타 읽는중)"
        MY_LABEL_TXT(9) = "ABS 상태= " + str

        ' The panel is refreshed only when at least one unit is initializing or in error.
        If st_no_disp = 1 Then Form1.FANEL_REFSH()
        COMM_ECU_STAT_DISP = st_no_disp
    End Function
End Module
