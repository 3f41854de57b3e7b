' Decodes two fixed-layout telemetry records from the shared LOOP_IN_BUFF into display values: a
' record marked "$B" with transmission readings and one marked "$C" with climate-control readings.
' Each routine cuts its record just after the marker and skips a leading 8-character block. It
' then walks the remaining fields through the local copy bb, loading each field into LOOP_IN_BUFF
' with "00" in front so that IN_DATA_VALUE_READ can turn it into a number. Each scaled value goes
' to the MY_CHECK_TXT and MY_CHECK_COLOR slots and to SERIAL_COMM_MAIN_FUNC_2 on a numeric
' channel, and some also go to the gauge form's TXT_GAUGE and GRA_GAUGE arrays. LOOP_IN_BUFF is
' overwritten field by field, so it no longer holds the record once either routine returns.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO.File
Imports System.Math
Imports Microsoft.WindowsCE.Forms
Imports System.Convert
Partial Module Module1
    ''' <summary>
    ''' Fields come in a fixed order and width, so adding or removing one shifts every later field.
    ''' After each read, bb moves forward by cc*2 characters, so it always starts at the next unread
    ''' field.
    ''' </summary>
    Sub IN_DATA_MISSON_CAL()
        ' LOOP_IN_BUFF must contain "$B". Otherwise InStr returns 0, and Mid does not accept a
        ' start position of 0.
        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, InStr(1, LOOP_IN_BUFF, "$B"))
        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, 3)

        Dim bb As String = LOOP_IN_BUFF
        Dim aa As Long
        Dim cc As Integer


        ' With two characters per unit of cc, cc = 4 skips the first 8 characters after the marker
        ' before the first field.
        cc = 4
        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        ' LOOP_IN_BUFF is overwritten with just this field, padded with "00", and must be set
        ' before IN_DATA_VALUE_READ is called. If bb has run out, the field is just "00".
        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(106) = LABEL_COLOR
        ' The raw value has an offset of 40, so a reading of 130 shows as 90 degrees. The same
        ' offset value feeds serial channel 86 and gauge 16.
        MY_CHECK_TXT(106) = "미션 오일 온도 = " & (aa - 40) & "도"
        SERIAL_COMM_MAIN_FUNC_2(86, aa - 40)
        gauge.TXT_GAUGE(16) = Format((aa - 40), "0°c")
        gauge.GRA_GAUGE(16) = aa - 40
        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(101) = LABEL_COLOR
        ' The gear position is passed on unscaled; multiplying aa by 1 leaves the number
        ' unchanged.
        MY_CHECK_TXT(101) = "미션 기어 위치 = " & (aa)
        SERIAL_COMM_MAIN_FUNC_2(81, (aa * 1))
        gauge.TXT_GAUGE(15) = (aa * 1)
        gauge.GRA_GAUGE(15) = (aa * 1)
        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        ' Only 0 to 5 assign ff, and 3, 4 and 5 all give "Sp". Any other value leaves it empty.
        ff = ""
        If aa = 0 Then
            ff = "PN"
        End If
        If aa = 1 Then
            ff = "R."
        End If
        If aa = 2 Then
            ff = "D."
        End If
        If aa = 3 Then
            ff = "Sp"
        End If
        If aa = 4 Then
            ff = "Sp"
        End If
        If aa = 5 Then
            ff = "Sp"
        End If
        MY_CHECK_COLOR(102) = LABEL_COLOR
        MY_CHECK_TXT(102) = "미션 기어 모드 = " & ff
        SERIAL_COMM_MAIN_FUNC_2(82, ff)

        ' Gauge 14 gets the mode letters as its text but the raw code as its graphic value. The
        ' damper check further down may still replace this text.
        gauge.TXT_GAUGE(14) = ff
        gauge.GRA_GAUGE(14) = (aa * 1)

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(103) = LABEL_COLOR
        ' The value is scaled to a percent of 255: 128 gives 50.2 % and 255 gives 100.0 %. The
        ' solenoid duty fields below use the same formula.
        MY_CHECK_TXT(103) = "미션 토크 = " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(83, Format((aa * 100) / 255, "#0.0"))


        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(104) = LABEL_COLOR
        MY_CHECK_TXT(104) = "미션 댐퍼 클러치 듀티 = " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(84, Format((aa * 100) / 255, "#0.0"))
        ' This runs after the gear mode has set gauge text 14. A damper clutch duty above 150
        ' (about 58.8 %) therefore replaces the mode letters with "Lk". Moving this check above
        ' the gear-mode assignment would lose that override.
        If aa > 150 Then
            gauge.TXT_GAUGE(14) = "Lk"
        End If

        bb = Mid(bb, (cc * 2) + 1)
        ' Slip rpm is the only two-unit field in this record, so it takes 4 characters from bb.
        cc = 2


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(105) = LABEL_COLOR
        ' The value is computed as aa/4 - 512. A reading of 2048 gives 0 rpm, 0 gives -512 and
        ' 4096 gives 512.
        MY_CHECK_TXT(105) = "미션 슬립 알피엠 = " & Format((aa / 4) - 512, "#0") & " rpm"
        SERIAL_COMM_MAIN_FUNC_2(85, Format((aa / 4) - 512, "#0"))
        gauge.TXT_GAUGE(21) = Format((aa / 4) - 512, "#0") & " rpm"
        gauge.GRA_GAUGE(21) = (aa / 4) - 512


        ' The advance must use cc = 2 before cc is reset to 1. Otherwise the next field would
        ' start two characters early, inside the slip rpm value.
        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        ' Only 0 to 6 assign ff. Other values leave it empty.
        ff = ""
        If aa = 0 Then
            ff = "MODE A"
        End If
        If aa = 1 Then
            ff = "MODE B"
        End If
        If aa = 2 Then
            ff = "MODE C"
        End If
        If aa = 3 Then
            ff = "MODE D"
        End If

        If aa = 4 Then
            ff = "MODE E"
        End If
        If aa = 5 Then
            ff = "MODE F"
        End If
        If aa = 6 Then
            ff = "MODE G"
        End If
        MY_CHECK_COLOR(107) = LABEL_COLOR
        MY_CHECK_TXT(107) = "미션 HIVEC 모드 = " & ff
        SERIAL_COMM_MAIN_FUNC_2(87, ff)

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(108) = LABEL_COLOR
        MY_CHECK_TXT(108) = "미션 LR 솔레노이드 듀티 = " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(88, Format((aa * 100) / 255, "#0.0"))

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)


        MY_CHECK_COLOR(109) = LABEL_COLOR
        MY_CHECK_TXT(109) = "미션 UD 솔레노이드 듀티 = " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(89, Format((aa * 100) / 255, "#0.0"))

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)


        MY_CHECK_COLOR(110) = LABEL_COLOR
        MY_CHECK_TXT(110) = "미션 2ND 솔레노이드 듀티 = " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(90, Format((aa * 100) / 255, "#0.0"))

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(111) = LABEL_COLOR
        MY_CHECK_TXT(111) = "미션 OD 솔레노이드 듀티 =" & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(91, Format((aa * 100) / 255, "#0.0"))



        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)


        MY_CHECK_COLOR(112) = LABEL_COLOR
        MY_CHECK_TXT(112) = "미션 RED 솔레노이드 듀티=" & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(92, Format((aa * 100) / 255, "#0.0"))

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(113) = LABEL_COLOR
        MY_CHECK_TXT(113) = "미션 압력조절 솔레노이드= " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(93, Format((aa * 100) / 255, "#0.0"))



        bb = Mid(bb, (cc * 2) + 1)
    End Sub
    ''' <summary>
    ''' Walks the "$C" record the same way as the transmission routine: an 8-character skip, then
    ''' ten one-unit fields in fixed order.
    ''' </summary>
    Sub IN_DATA_AUTO_AIR_CAL()
        '공조기 정보 $C

        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, InStr(1, LOOP_IN_BUFF, "$C"))
        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, 3)

        Dim bb As String = LOOP_IN_BUFF
        Dim aa As Long
        Dim cc As Integer


        cc = 4
        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        ' The heater water sensor writes check slot 130 but uses serial channel 120. The later
        ' climate fields use matching numbers, 121 to 129.
        MY_CHECK_COLOR(130) = LABEL_COLOR
        ' Temperatures here use half-degree steps with an offset of 40, so 130 gives 25.0 and 0
        ' gives -40.0. The indoor, outdoor and evaporator fields use the same formula.
        MY_CHECK_TXT(130) = "공조기 히터수온센서 = " & Format((aa / 2) - 40, "#0.0") & " 도"
        SERIAL_COMM_MAIN_FUNC_2(120, Format((aa / 2) - 40, "#0.0"))
        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(121) = LABEL_COLOR
        MY_CHECK_TXT(121) = "공조기 실내온도센서 = " & Format((aa / 2) - 40, "#0.0") & " 도"
        SERIAL_COMM_MAIN_FUNC_2(121, Format((aa / 2) - 40, "#0.0"))
        ' Indoor temperature also drives gauge 17, and its "0°c" format rounds the text to whole
        ' degrees.
        gauge.TXT_GAUGE(17) = Format((aa / 2) - 40, "0°c")
        gauge.GRA_GAUGE(17) = (aa / 2) - 40
        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(122) = LABEL_COLOR
        MY_CHECK_TXT(122) = "공조기 외기온도센서 = " & Format((aa / 2) - 40, "#0.0") & " 도"
        SERIAL_COMM_MAIN_FUNC_2(122, Format((aa / 2) - 40, "#0.0"))
        gauge.TXT_GAUGE(19) = Format((aa / 2) - 40, "0°c")
        gauge.GRA_GAUGE(19) = (aa / 2) - 40

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)


        MY_CHECK_COLOR(123) = LABEL_COLOR
        MY_CHECK_TXT(123) = "에어콘 증발기센서 = " & Format((aa / 2) - 40, "#0.0") & " 도"
        SERIAL_COMM_MAIN_FUNC_2(123, Format((aa / 2) - 40, "#0.0"))

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(124) = LABEL_COLOR
        ' Humidity is shown without any scaling; the raw value is the percent.
        MY_CHECK_TXT(124) = "공조기 습도센서 = " & Format(aa, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(124, Format(aa, "#0.0"))
        gauge.TXT_GAUGE(18) = Format(aa, "#0.0") & "%"
        gauge.GRA_GAUGE(18) = (aa * 1)

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(125) = LABEL_COLOR
        ' The value is scaled to 0–5 V, so 51 gives 1.00 V and 255 gives 5.00 V. The gauge text
        ' uses one decimal, while the check list and serial use two.
        MY_CHECK_TXT(125) = "공조기 AQS센서 = " & Format((aa * 5) / 255, "#0.00") & " V"
        SERIAL_COMM_MAIN_FUNC_2(125, Format((aa * 5) / 255, "#0.00"))
        gauge.TXT_GAUGE(20) = Format((aa * 5) / 255, "#0.0") & "V"
        gauge.GRA_GAUGE(20) = (aa * 5) / 255

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(126) = LABEL_COLOR
        MY_CHECK_TXT(126) = "공조기 일사량 센서 전압 = " & Format((aa * 5) / 255, "#0.00") & " V"
        SERIAL_COMM_MAIN_FUNC_2(126, Format((aa * 5) / 255, "#0.00"))

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(127) = LABEL_COLOR
        ' The air mix, outlet and intake fields use the same percent-of-255 scale as the
        ' transmission duties. None of them updates a gauge.
        MY_CHECK_TXT(127) = "공조기 에어 믹스 스위치 = " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(127, Format((aa * 100) / 255, "#0.0"))


        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)
        MY_CHECK_COLOR(128) = LABEL_COLOR
        MY_CHECK_TXT(128) = "공조기 토출구 위치 센서 = " & Format((aa * 100) / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(128, Format((aa * 100) / 255, "#0.0"))

        bb = Mid(bb, (cc * 2) + 1)
        cc = 1


        LOOP_IN_BUFF = Left(bb, cc * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        aa = IN_DATA_VALUE_READ(cc)

        MY_CHECK_COLOR(129) = LABEL_COLOR

        MY_CHECK_TXT(129) = "공조기 공기 흡입 위치 = " & Format((aa * 100) / 255, "#0.0") & " %"

        SERIAL_COMM_MAIN_FUNC_2(129, Format((aa * 100) / 255, "#0.0"))

        bb = Mid(bb, (cc * 2) + 1)
    End Sub
End Module
