Partial Module Module1


    ''' <summary>
    ''' Splits one reply into fixed-position fields and fills the display lines, stored values and
    ''' gauges. On return LOOP_IN_BUFF no longer holds the reply; it holds only the last field's
    ''' slice.
    ''' </summary>
    Public Sub IN_DATA_ENGIN_CAL()


        ' Requires LOOP_IN_BUFF to contain "$A". If it does not, InStr returns 0, and Mid raises
        ' an error because its start must be 1 or more. Anything before the marker is dropped.
        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, InStr(1, LOOP_IN_BUFF, "$A"))

        ' Removes the two marker characters themselves, so the text now starts at the first hex
        ' digit of the four-byte status field. If the marker sat at the very end, this leaves an
        ' empty string and every field below reads an empty slice.
        LOOP_IN_BUFF = Mid(LOOP_IN_BUFF, 3)

        ' Declared without a type, so it holds Object. It is used only to build the padded rpm and
        ' speed texts for gauges 0 and 1.
        Dim TEMP_str
        ' IN_BUFF is the unread rest of the reply, as hex text. Every field is read by position,
        ' in the order of the blocks below. Adding, removing or reordering a block, or changing a
        ' byte_LEN, shifts every later field.
        Dim IN_BUFF As String = LOOP_IN_BUFF
        ' Holds the decoded value of the current field. Long has room for any value of up to four
        ' unsigned bytes, which the first field needs. Below, "/" always yields a Double, while
        ' "*" with a whole-number constant stays Long. So RR * 10 stores whole kPa, and RR / 10
        ' keeps tenths.
        Dim RR As Long
        ' Set at the start of every block. Both the slice width and the advance at the end of the
        ' block are byte_LEN * 2, so a block consumes exactly the characters it read.
        Dim byte_LEN As Integer

        '<-------------------------------------------->
        byte_LEN = 4
        ' Each field takes byte_LEN * 2 hex characters. Left and Mid do not fail when the text
        ' runs short. A truncated reply gives short or empty slices instead of an error here.
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        ' Every slice gets the same "00" prefix before the read, whatever its width. The prefix is
        ' not counted in byte_LEN and never enters IN_BUFF.
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ' A four-byte field takes eight hex characters. IN_DATA_VALUE_READ is given only the byte
        ' count; the slice reaches it through the shared LOOP_IN_BUFF set just above. In every
        ' block those two assignments must stay ahead of the call.
        RR = IN_DATA_VALUE_READ(byte_LEN)
        ' The first four bytes are a status field passed to COMM_ECU_STAT_DISP. They have no
        ' display slot and no gauge.
        RR = COMM_ECU_STAT_DISP(RR)
        ' Mid with a start past the end returns an empty string rather than failing. Once a short
        ' reply runs out, IN_BUFF stays empty and each later block passes just "00" to the read.
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        '<-------------------------------------------->
        byte_LEN = 1
        ' A one-byte field takes two hex characters. After the status field and this one, ten
        ' characters of the reply have been consumed.
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        ' Each slot written here gets LABEL_COLOR along with its text. MY_CHECK_COLOR and
        ' MY_CHECK_TXT share the display index, so a new block must set both with the same number.
        MY_CHECK_COLOR(1) = LABEL_COLOR
        ' One byte as a percentage of 255: 0 gives 0.0%, 128 gives 50.2%, 255 gives 100.0%. The
        ' display is rounded to one decimal; the stored value is not.
        MY_CHECK_TXT(1) = "가상으로 계산된 엔진부하량= " & Format(RR * 100 / 255, "#0.0") & "%"
        ' The first argument is a store index, separate from the display slot. In this first run
        ' of blocks it is the slot minus one, so slot 1 goes to store 0. The value passes
        ' unrounded: raw 128 stores about 50.196 while the text shows 50.2.
        SERIAL_COMM_MAIN_FUNC_2(0, RR * 100 / 255)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)

        MY_CHECK_COLOR(2) = LABEL_COLOR
        ' Offset of 40 degrees: raw 0 is -40, raw 130 is 90, raw 255 is 215.
        MY_CHECK_TXT(2) = "Coolant Temp(냉각수온도)= " & RR - 40 & "도"
        ' Stores the temperature as a number in whole degrees, so raw 130 stores 90.
        SERIAL_COMM_MAIN_FUNC_2(1, RR - 40)


        ' Temperatures go to the gauge as whole degrees: 90 shows as "90°c".
        gauge.TXT_GAUGE(6) = Format(RR - 40, "0°c")
        ' The graph gets the same offset value as the text. Gauge index 6 has no link to display
        ' slot 2 or store 1.
        gauge.GRA_GAUGE(6) = RR - 40

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)

        MY_CHECK_COLOR(3) = LABEL_COLOR
        ' 128 is the zero point. Raw 0 gives -100.0%, 128 gives 0.0%, 255 gives about 99.2%.
        MY_CHECK_TXT(3) = "짧은 연료공기혼합비율1=" & Format(0.7812 * (RR - 128), "0.0") & "%"
        ' Example: raw 140 gives 0.7812 * 12 = 9.3744, shown as "9.4%" and stored unrounded. Raw
        ' 100 gives -21.8736, shown as "-21.9%".
        SERIAL_COMM_MAIN_FUNC_2(2, 0.7812 * (RR - 128))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(4) = LABEL_COLOR
        ' Same scale and zero point as slot 3. Slots 3 to 6 read four consecutive one-byte fields
        ' and go to stores 2 to 5.
        MY_CHECK_TXT(4) = "긴 연료공기혼합비율 1=" & Format(0.7812 * (RR - 128), "0.0") & "%"
        SERIAL_COMM_MAIN_FUNC_2(3, 0.7812 * (RR - 128))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(5) = LABEL_COLOR
        MY_CHECK_TXT(5) = "짧은 연료공기혼합비율2=" & Format(0.7812 * (RR - 128), "0.0") & "%"
        SERIAL_COMM_MAIN_FUNC_2(4, 0.7812 * (RR - 128))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(6) = LABEL_COLOR
        MY_CHECK_TXT(6) = "긴 연료공기혼합비율 2=" & Format(0.7812 * (RR - 128), "0.0") & "%"
        SERIAL_COMM_MAIN_FUNC_2(5, 0.7812 * (RR - 128))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(7) = LABEL_COLOR
        ' Three kPa per count, so the range is 0 to 765 kPa.
        MY_CHECK_TXT(7) = "가솔린 연료 압력 = " & RR * 3 & " kPa (gauge)"
        ' Both operands are whole numbers, so the stored value stays an integer: raw 34 stores
        ' 102.
        SERIAL_COMM_MAIN_FUNC_2(6, RR * 3)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(8) = LABEL_COLOR
        ' The raw count is already in kPa; RR * 1 passes it unchanged to store 7.
        MY_CHECK_TXT(8) = "MAP 매니폴드 압력(흡기압)=" & RR & " kPa"
        SERIAL_COMM_MAIN_FUNC_2(7, RR * 1)

        ' The text converts kPa to bar (101 shows as "1.01bar"). The graph keeps kPa.
        gauge.TXT_GAUGE(3) = Format(RR / 100, "#0.00") & "bar"
        ' The graph gets kPa, not the bar value shown in the text: raw 101 plots as 101.
        gauge.GRA_GAUGE(3) = RR * 1
        ' Four settings choose the source for gauge 9 and daltalor.car_inject: DALTALOR_CHECK_2 here,
        ' then DALTALOR_CHECK_0, DALTALOR_CHECK_1 and DALTALOR_CHECK_3 further down. If more than one is 1,
        ' the last block to run overwrites the earlier ones.
        If (sett.DALTALOR_CHECK_2 = 1) Then daltalor.car_inject = RR / 100
        If (sett.DALTALOR_CHECK_2 = 1) Then
            ' Two decimals here: raw 101 shows "1.01bar", and car_inject above is also set to
            ' 1.01.
            gauge.TXT_GAUGE(9) = Format(RR / 100, "#0.00") & "bar"
            ' This graph runs against the pressure: 0 kPa gives 15, 100 kPa gives 5, 150 kPa gives
            ' 0, and anything higher goes negative.
            gauge.GRA_GAUGE(9) = 15 - (RR / 10)
        End If

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)



        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        ' A two-byte field takes four hex characters from IN_BUFF.
        RR = IN_DATA_VALUE_READ(byte_LEN)
        ' Two-byte field in quarter-rpm steps. "/" is floating division in VB, so fractions are
        ' kept. Example: 4001 gives 1000.25 rpm.
        daltalor.car_rpm = RR / 4
        MY_CHECK_COLOR(9) = LABEL_COLOR
        MY_CHECK_TXT(9) = "엔진 회전수 RPM  = " & RR / 4 & " rpm"
        ' Stored with its quarter-rpm fraction, e.g. 750.25 for raw 3001.
        SERIAL_COMM_MAIN_FUNC_2(8, RR / 4)

        ' Rounds to a whole rpm, then left-pads values under 1000 to four characters so the gauge
        ' text keeps its width. Example: 750.25 becomes " 750".
        TEMP_str = Format(RR / 4, "0")
        If Len(TEMP_str) = 1 Then TEMP_str = "   " & TEMP_str
        If Len(TEMP_str) = 2 Then TEMP_str = "  " & TEMP_str
        If Len(TEMP_str) = 3 Then TEMP_str = " " & TEMP_str


        ' An rpm of 10000 or more has five characters and goes through unpadded, so the text can
        ' be wider than four characters.
        gauge.TXT_GAUGE(0) = TEMP_str
        ' The graph gets the unrounded rpm, e.g. 750.25, while the text shows " 750".
        gauge.GRA_GAUGE(0) = RR / 4

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        ' car_speed is the raw count at one km/h per count, with no offset or scaling.
        daltalor.car_speed = RR

        MY_CHECK_COLOR(10) = LABEL_COLOR
        ' The display concatenates RR directly, so no rounding or padding applies to this text.
        MY_CHECK_TXT(10) = "자동차 속도 =  " & RR & " km/h"
        SERIAL_COMM_MAIN_FUNC_2(9, RR * 1)

        ' Speeds under 100 are padded to four characters. Three-digit speeds are left at three.
        TEMP_str = Format(RR, "0")
        If Len(TEMP_str) = 1 Then TEMP_str = "   " & TEMP_str
        If Len(TEMP_str) = 2 Then TEMP_str = "  " & TEMP_str

        gauge.TXT_GAUGE(1) = TEMP_str
        gauge.GRA_GAUGE(1) = RR * 1

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(11) = LABEL_COLOR
        ' Half a degree per count with a 64-degree offset: 0 is -64, 128 is 0, 255 is 63.5.
        MY_CHECK_TXT(11) = "가솔린 불꽂 점화각도 = " & RR / 2 - 64 & " °"
        ' Stored as a Double in half-degree steps: raw 21 stores -53.5.
        SERIAL_COMM_MAIN_FUNC_2(10, RR / 2 - 64)
        ' The gauge 7 text rounds to whole degrees, while the graph keeps the half degree. Raw 140
        ' shows "6°".
        gauge.TXT_GAUGE(7) = Format(RR / 2 - 64, "0°")
        gauge.GRA_GAUGE(7) = RR / 2 - 64
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(12) = LABEL_COLOR
        ' Same 40-degree offset as coolant: raw 65 shows 25. This text ends in "°c", while slot 2
        ' uses "도".
        MY_CHECK_TXT(12) = "흡입공기온도(흡기온도) = " & RR - 40 & "°c"
        SERIAL_COMM_MAIN_FUNC_2(11, RR - 40)

        gauge.TXT_GAUGE(5) = Format(RR - 40, "0°c")
        ' Gauge 5 uses the same format and offset as the coolant gauge 6.
        gauge.GRA_GAUGE(5) = RR - 40

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(13) = LABEL_COLOR
        ' Two-byte field in hundredths: 3000 gives 30 g/s.
        MY_CHECK_TXT(13) = "MAF (흡입공기량센서) = " & RR / 100 & " g/s"
        SERIAL_COMM_MAIN_FUNC_2(12, RR / 100)

        ' The display text above concatenates the Double, so raw 3050 shows "30.5" there. This
        ' format always gives two decimals: "30.50 g/s".
        gauge.TXT_GAUGE(4) = Format(RR / 100, "0.00 g/s")
        gauge.GRA_GAUGE(4) = RR / 100


        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(14) = LABEL_COLOR
        ' The display rounds: raw 200 gives 78.43..., shown as "78.4 %".
        MY_CHECK_TXT(14) = "쓰로틀 위치(엑셀 위치) = " & Format(RR * 100 / 255, "#0.0") & " %"
        ' This block stores the formatted text, already rounded to one decimal, not the raw
        ' number. The other blocks that pass Format do the same.
        SERIAL_COMM_MAIN_FUNC_2(13, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(15) = LABEL_COLOR
        ' 0.005 V per count: 180 gives 0.9 V. The top is 1.275 V.
        MY_CHECK_TXT(15) = "산소센서전압(뱅크1,센서1)=" & RR * 0.005 & "V"
        ' Stored unrounded as a Double: raw 181 stores about 0.905.
        SERIAL_COMM_MAIN_FUNC_2(14, RR * 0.005)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(16) = LABEL_COLOR
        ' Slots 15 to 18 read four one-byte sensor voltages on the same scale and go to stores 14
        ' to 17.
        MY_CHECK_TXT(16) = "산소센서전압(뱅크1,센서2)=" & RR * 0.005 & "V"
        SERIAL_COMM_MAIN_FUNC_2(15, RR * 0.005)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(17) = LABEL_COLOR
        MY_CHECK_TXT(17) = "산소센서전압(뱅크2,센서1)=" & RR * 0.005 & "V"
        SERIAL_COMM_MAIN_FUNC_2(16, RR * 0.005)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(18) = LABEL_COLOR
        MY_CHECK_TXT(18) = "산소센서전압(뱅크2,센서2)=" & RR * 0.005 & "V"
        SERIAL_COMM_MAIN_FUNC_2(17, RR * 0.005)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '===================================================================================
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        ' Display slots 19 and 20, and store indices 18 and 19, are not written by this routine.
        MY_CHECK_COLOR(21) = LABEL_COLOR
        ' 0.079 kPa per count on a two-byte field: 1000 gives 79 kPa.
        MY_CHECK_TXT(21) = "가솔린 연료레일압력= " & RR * 0.079 & " kPa"
        ' Store 20 for slot 21 keeps the slot-minus-one pairing across the gap left by slots 19
        ' and 20.
        SERIAL_COMM_MAIN_FUNC_2(20, RR * 0.079)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(22) = LABEL_COLOR
        ' Ten kPa per count. A two-byte field reaches 655350 kPa.
        MY_CHECK_TXT(22) = "디젤 연료레일압력= " & RR * 10 & " kPa"
        ' An integer times an integer, so the stored value stays a whole number.
        SERIAL_COMM_MAIN_FUNC_2(21, RR * 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(23) = LABEL_COLOR
        ' Same percentage scale as slot 1, with the multiplication written first: raw 64 shows
        ' "25.1%".
        MY_CHECK_TXT(23) = "연료 레벨(연료남은양) = " & Format(100 * RR / 255, "0.0") & "%"
        SERIAL_COMM_MAIN_FUNC_2(22, 100 * RR / 255)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(24) = LABEL_COLOR
        ' Millivolts: 14200 gives 14.20 V. The gauge format keeps two integer digits, so 9500
        ' shows as "09.50V".
        MY_CHECK_TXT(24) = "ECU 공급 전압(밧데리전압)=" & Format(RR / 1000, "0.00") & "V"
        ' Stored in volts with full precision: 14237 stores 14.237.
        SERIAL_COMM_MAIN_FUNC_2(23, RR / 1000)

        gauge.TXT_GAUGE(2) = Format(RR / 1000, "00.00V")
        gauge.GRA_GAUGE(2) = RR / 1000

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(25) = LABEL_COLOR
        ' Unlike the one-byte loads, this is a two-byte field, so the same 100/255 scale can go
        ' well above 100%. Raw 510 gives 200%.
        MY_CHECK_TXT(25) = "절대값 엔진부하량 = " & RR * 100 / 255 & " %"
        ' The text concatenates the unrounded Double, so raw 100 shows a long decimal, about
        ' 39.2157, rather than one decimal place.
        SERIAL_COMM_MAIN_FUNC_2(24, RR * 100 / 255)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(29) = LABEL_COLOR
        MY_CHECK_TXT(29) = "엔진오일 온도= " & RR - 40 & "도"
        ' From here on, the display slot and the store index no longer differ by one. Here slot 29
        ' pairs with store 40. Each pair must be kept exactly as written.
        SERIAL_COMM_MAIN_FUNC_2(40, RR - 40)

        ' Gauge 8 uses the same offset and "0°c" format as gauges 5 and 6.
        gauge.TXT_GAUGE(8) = Format(RR - 40, "0°c")
        gauge.GRA_GAUGE(8) = RR - 40

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(30) = LABEL_COLOR
        MY_CHECK_TXT(30) = "가솔린 인젝션분사시간=" & RR / 10 & "msec"
        ' Stored in milliseconds: raw 35 stores 3.5.
        SERIAL_COMM_MAIN_FUNC_2(41, RR / 10)
        ' daltalor.car_inject takes RR here without the division by 10 used for the display.
        If (sett.DALTALOR_CHECK_0 = 1) Then daltalor.car_inject = RR
        If (sett.DALTALOR_CHECK_0 = 1) Then
            ' Injection time in tenths of a millisecond: 35 shows as "3.5msec".
            gauge.TXT_GAUGE(9) = Format(RR / 10, "#0.0msec")
            ' The graph plots milliseconds directly, so raw 35 plots as 3.5.
            gauge.GRA_GAUGE(9) = RR / 10
        End If
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(31) = LABEL_COLOR
        MY_CHECK_TXT(31) = "가솔린 ISC 공회전 밸브= " & Format(RR * 100 / 255, "#0.0") & " %"
        ' The display rounds to one decimal; store 42 keeps the full Double.
        SERIAL_COMM_MAIN_FUNC_2(42, RR * 100 / 255)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(32) = LABEL_COLOR
        MY_CHECK_TXT(32) = "디젤 연료 인젝션 분사량 = " & RR / 100 & " mcc"
        ' Stored in hundredths: raw 1234 stores 12.34.
        SERIAL_COMM_MAIN_FUNC_2(43, RR / 100)
        ' Under DALTALOR_CHECK_1, car_inject takes mcc. DALTALOR_CHECK_0 above gives it the raw
        ' tenths count, and DALTALOR_CHECK_2 gives bar. Its unit depends on which setting is
        ' applied last.
        If (sett.DALTALOR_CHECK_1 = 1) Then daltalor.car_inject = RR / 100
        If (sett.DALTALOR_CHECK_1 = 1) Then
            ' Two decimals: raw 3000 shows "30.00mcc".
            gauge.TXT_GAUGE(9) = Format(RR / 100, "#0.00mcc")
            ' The graph is scaled down by 300: raw 3000 (30.00 mcc) plots as 10.
            gauge.GRA_GAUGE(9) = (RR / 300)
        End If
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(33) = LABEL_COLOR
        MY_CHECK_TXT(33) = "디젤 인젝션 구동 전압 = " & RR / 10 & " V"
        ' Tenths of a volt: raw 140 stores 14.
        SERIAL_COMM_MAIN_FUNC_2(44, RR / 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(34) = LABEL_COLOR
        ' Fiftieths of a bar: raw 50 gives 1.0 bar.
        MY_CHECK_TXT(34) = "터보 부스트압력 = " & Format(RR / 50, "#0.0") & " bar"
        SERIAL_COMM_MAIN_FUNC_2(45, RR / 50)

        ' The text rounds to one decimal; the graph keeps full precision.
        gauge.TXT_GAUGE(22) = Format(RR / 50, "#0.0") & " bar"
        gauge.GRA_GAUGE(22) = RR / 50

        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        ' From here the blocks have no separator lines but keep the same read, scale and advance
        ' pattern, so position alone still decides which field each one reads.
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(47) = LABEL_COLOR
        ' There is no Format here, so the text carries the full Double: raw 128 shows about
        ' 50.196%. Store 58 pairs with slot 47, following slot plus eleven.
        MY_CHECK_TXT(47) = "LPG 믹스 메인 듀티 = " & (RR * 100 / 255) & "%"
        SERIAL_COMM_MAIN_FUNC_2(58, RR * 100 / 255)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)


        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(48) = LABEL_COLOR
        ' Same unrounded percentage as the main duty, sent to store 59.
        MY_CHECK_TXT(48) = "LPG 믹스 슬로우 듀티 = " & (RR * 100 / 255) & "%"
        SERIAL_COMM_MAIN_FUNC_2(59, RR * 100 / 255)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(49) = LABEL_COLOR
        ' Fiftieths of a bar on one byte, so the range is 0 to 5.1 bar and raw 50 gives 1. Both
        ' the text and the store get the unrounded value.
        MY_CHECK_TXT(49) = "외부공기압력(대기압) = " & (RR / 50) & "bar"
        SERIAL_COMM_MAIN_FUNC_2(60, RR / 50)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        ' A two-byte field centred on 32767, where the one-byte ratios centre on 128.
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(50) = LABEL_COLOR
        ' 32767 is the zero point. Raw 0 gives -100.00%, 32767 gives 0.00%, 65535 gives 100.00%.
        MY_CHECK_TXT(50) = "가솔린 공연비학습=" & Format(((RR * 100 / 32767)) - 100, "#0.00") & "%"
        ' The formatted string is what gets stored. Store 61 receives text with two decimals, e.g.
        ' "0.00" for raw 32767.
        SERIAL_COMM_MAIN_FUNC_2(61, Format(((RR * 100 / 32767)) - 100, "#0.00"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)


        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(51) = LABEL_COLOR
        ' Whole percent: raw 128 gives "50%", and store 62 gets the same "50" string.
        MY_CHECK_TXT(51) = "가솔린 증발가스 듀티=" & Format(RR * 100 / 255, "#0") & "%"
        SERIAL_COMM_MAIN_FUNC_2(62, Format(RR * 100 / 255, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(52) = LABEL_COLOR
        ' A two-byte field in tenths of a millisecond: raw 25 gives "2.5msec", and that rounded
        ' text is stored.
        MY_CHECK_TXT(52) = "가솔린 점화 제어시간 =" & Format(RR / 10, "#0.0") & "msec"
        SERIAL_COMM_MAIN_FUNC_2(63, Format(RR / 10, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(53) = LABEL_COLOR
        ' Offset of 60 degrees over a 96-degree span: 0 gives 60, 255 gives 156.
        MY_CHECK_TXT(53) = "가솔린 캠샤프트 위치 =" & Format((RR * 96 / 255) + 60, "#0.0") & " 도"
        ' Example: raw 128 gives 48.19 + 60 = 108.19, shown and stored as "108.2".
        SERIAL_COMM_MAIN_FUNC_2(64, Format((RR * 96 / 255) + 60, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)


        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(54) = LABEL_COLOR
        MY_CHECK_TXT(54) = "가솔린 CVVT 밸브듀티 =" & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(65, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(35) = LABEL_COLOR
        ' Same half-degree scale and 64-degree offset as slot 11. The six channel readings are
        ' consecutive one-byte fields.
        MY_CHECK_TXT(35) = "가솔린 점화각도 CH1 = " & RR / 2 - 64 & " °"
        ' CH1 to CH6 pass store indexes 46 to 51, beside display slots 35 to 40.
        SERIAL_COMM_MAIN_FUNC_2(46, RR / 2 - 64)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(36) = LABEL_COLOR
        MY_CHECK_TXT(36) = "가솔린 점화각도 CH2 = " & RR / 2 - 64 & " °"
        SERIAL_COMM_MAIN_FUNC_2(47, RR / 2 - 64)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(37) = LABEL_COLOR
        MY_CHECK_TXT(37) = "가솔린 점화각도 CH3 = " & RR / 2 - 64 & " °"
        SERIAL_COMM_MAIN_FUNC_2(48, RR / 2 - 64)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(38) = LABEL_COLOR
        MY_CHECK_TXT(38) = "가솔린 점화각도 CH4 = " & RR / 2 - 64 & " °"
        SERIAL_COMM_MAIN_FUNC_2(49, RR / 2 - 64)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(39) = LABEL_COLOR
        MY_CHECK_TXT(39) = "가솔린 점화각도 CH5 = " & RR / 2 - 64 & " °"
        SERIAL_COMM_MAIN_FUNC_2(50, RR / 2 - 64)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(40) = LABEL_COLOR
        MY_CHECK_TXT(40) = "가솔린 점화각도 CH6 = " & RR / 2 - 64 & " °"
        SERIAL_COMM_MAIN_FUNC_2(51, RR / 2 - 64)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)


        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(55) = LABEL_COLOR
        ' Five degrees per count with a 50-degree offset: 0 gives -50, 255 gives 1225.
        MY_CHECK_TXT(55) = "가솔린 배기가스온도 =" & Format(RR * 5 - 50, "#0") & " 도"
        ' Stored as the rounded whole-number string: raw 100 stores "450".
        SERIAL_COMM_MAIN_FUNC_2(66, Format(RR * 5 - 50, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)


        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(64) = LABEL_COLOR
        ' Raw two-byte count shown in microseconds, with no scaling.
        MY_CHECK_TXT(64) = "디젤 연료분사시간= " & Format(RR, "#0") & " usec"
        ' Stored as whole-number text. A two-byte field reaches 65535 here.
        SERIAL_COMM_MAIN_FUNC_2(75, Format(RR, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(41) = LABEL_COLOR
        ' Six consecutive two-byte fields in tenths of a millisecond, on the same scale as slot
        ' 30.
        MY_CHECK_TXT(41) = "가솔린 인젝션분사시간CH1=" & RR / 10 & "msec"
        ' CH1 to CH6 pass store indexes 52 to 57, beside display slots 41 to 46.
        SERIAL_COMM_MAIN_FUNC_2(52, RR / 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(42) = LABEL_COLOR
        MY_CHECK_TXT(42) = "가솔린 인젝션분사시간CH2=" & RR / 10 & "msec"
        SERIAL_COMM_MAIN_FUNC_2(53, RR / 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(43) = LABEL_COLOR
        MY_CHECK_TXT(43) = "가솔린 인젝션분사시간CH3=" & RR / 10 & "msec"
        SERIAL_COMM_MAIN_FUNC_2(54, RR / 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(44) = LABEL_COLOR
        MY_CHECK_TXT(44) = "가솔린 인젝션분사시간CH4=" & RR / 10 & "msec"
        SERIAL_COMM_MAIN_FUNC_2(55, RR / 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)


        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(45) = LABEL_COLOR
        MY_CHECK_TXT(45) = "가솔린 인젝션분사시간CH5=" & RR / 10 & "msec"
        SERIAL_COMM_MAIN_FUNC_2(56, RR / 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(46) = LABEL_COLOR
        MY_CHECK_TXT(46) = "가솔린 인젝션분사시간CH6=" & RR / 10 & "msec"
        SERIAL_COMM_MAIN_FUNC_2(57, RR / 10)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        '<-------------------------------------------->
        byte_LEN = 1
        ' After the injection channels, the reply continues with slots 26 to 28. These keep the
        ' slot-minus-one pairing, to stores 25 to 27. A block's position, not its slot number,
        ' decides which field it reads.
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(26) = LABEL_COLOR
        ' Same 40-degree offset as the coolant reading.
        MY_CHECK_TXT(26) = "LPi 레일 연료온도 = " & RR - 40 & " 도"
        ' Stored as a number, not formatted text.
        SERIAL_COMM_MAIN_FUNC_2(25, RR - 40)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 2
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(27) = LABEL_COLOR
        ' Two-thousandths of a bar: 20000 gives 10 bar.
        MY_CHECK_TXT(27) = "LPi 연료 레일압력 = " & RR / 2000 & " bar"
        ' Stored unrounded: 20001 stores 10.0005.
        SERIAL_COMM_MAIN_FUNC_2(26, RR / 2000)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)
        '<-------------------------------------------->
        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(28) = LABEL_COLOR
        ' The display rounds to one decimal; store 27 keeps the full Double.
        MY_CHECK_TXT(28) = "LPi 연료 펌프 구동율= " & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(27, RR * 100 / 255)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(59) = LABEL_COLOR
        ' Full scale 255 is 100.0 mm^3. The gauge 9 graph uses a 0 to 30 range instead: raw 255
        ' plots as 30.
        MY_CHECK_TXT(59) = "디젤 연료 분사량 = " & Format(RR * 100 / 255, "#0.0") & " mm^3"
        SERIAL_COMM_MAIN_FUNC_2(70, Format(RR * 100 / 255, "#0.0"))
        ' Here car_inject gets mm^3 on the 0 to 100 scale, not the 0 to 30 value given to the
        ' graph.
        If (sett.DALTALOR_CHECK_3 = 1) Then daltalor.car_inject = (RR * 100 / 255)
        If (sett.DALTALOR_CHECK_3 = 1) Then
            gauge.TXT_GAUGE(9) = Format(RR * 100 / 255, "#0.0") & " mm^3"
            ' Example: raw 128 plots at about 15.06 and shows as "50.2 mm^3".
            gauge.GRA_GAUGE(9) = (RR * 30 / 255)
        End If
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(60) = LABEL_COLOR
        ' Slots 60 and 61 read two regulator duties on the same percentage scale and store the
        ' rounded text.
        MY_CHECK_TXT(60) = "디젤 연료압력조절기(레일)= " & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(71, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(61) = LABEL_COLOR
        MY_CHECK_TXT(61) = "디젤 연료압력조절기(펌프)= " & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(72, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(63) = LABEL_COLOR
        ' Full scale 255 is 3276 mg/h.
        MY_CHECK_TXT(63) = "디젤 실린더당 흡입공기량=" & Format(RR * 3276 / 255, "#0") & "mg/h"
        ' Whole numbers: raw 128 gives 1644.42, shown and stored as "1644".
        SERIAL_COMM_MAIN_FUNC_2(74, Format(RR * 3276 / 255, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(56) = LABEL_COLOR
        MY_CHECK_TXT(56) = "EGR 엑추에이타듀티=" & Format(RR * 100 / 255, "#0.0") & " %"
        ' Slot 56 is read here, out of numeric order. Its store 67 still follows slot plus eleven.
        SERIAL_COMM_MAIN_FUNC_2(67, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(62) = LABEL_COLOR
        ' Unlike slot 84 further down, this stores the number RR - 40, not formatted text.
        MY_CHECK_TXT(62) = "디젤 연료 온도센서 = " & RR - 40 & "도"
        SERIAL_COMM_MAIN_FUNC_2(73, RR - 40)
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(65) = LABEL_COLOR
        ' Slots 65 to 67 share the same one-decimal duty scale and store the rounded strings.
        MY_CHECK_TXT(65) = "디젤 VGT 엑추레이타듀티=" & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(76, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(66) = LABEL_COLOR
        MY_CHECK_TXT(66) = "디젤 가변 스월 엑추.듀티 =" & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(77, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(67) = LABEL_COLOR
        MY_CHECK_TXT(67) = "디젤 스로틀 플랩 엑추.듀티=" & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(78, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(68) = LABEL_COLOR
        ' Full scale 255 is 4.80 V.
        MY_CHECK_TXT(68) = "디젤 산소 센서 전압 = " & Format(RR * 4.8 / 255, "#0.00") & " V"
        ' Example: raw 128 gives about 2.409, shown and stored as "2.41".
        SERIAL_COMM_MAIN_FUNC_2(79, Format(RR * 4.8 / 255, "#0.00"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(69) = LABEL_COLOR
        ' 128 is the zero point. Raw 0 gives -32.0, raw 255 gives 31.75, shown as 31.8.
        MY_CHECK_TXT(69) = "디젤 공기 과잉율 = " & Format(RR / 4 - 32, "#0.0") & " %"
        ' Store indices jump here: slots 69 to 87 go to stores 140 to 158, at slot plus 71. Slots
        ' 29 to 68 use slot plus 11, and slots 1 to 28 use slot minus one. Stores 18, 19, 28 to 39
        ' and 80 to 139 are not written by this routine.
        SERIAL_COMM_MAIN_FUNC_2(140, Format(RR / 4 - 32, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(70) = LABEL_COLOR
        ' Offset of 100 degrees over a 1200-degree span: 0 gives 100, 255 gives 1300.
        MY_CHECK_TXT(70) = "디젤 산소센서 온도 = " & Format(RR * 1200 / 255 + 100, "#0") & " 도"
        ' Example: raw 128 gives 602.35 + 100 = 702.35, shown and stored as "702".
        SERIAL_COMM_MAIN_FUNC_2(141, Format(RR * 1200 / 255 + 100, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(71) = LABEL_COLOR
        MY_CHECK_TXT(71) = "디젤 산소센서 히터 듀티= " & Format(RR * 100 / 255, "#0.0") & " %"
        ' Slots 71 to 73 share the one-decimal percentage scale on stores 142 to 144.
        SERIAL_COMM_MAIN_FUNC_2(142, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(72) = LABEL_COLOR
        ' Same percentage scale as the load in slot 1, but here the rounded text is stored instead
        ' of the Double.
        MY_CHECK_TXT(72) = "디젤 엔진 부하 = " & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(143, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(73) = LABEL_COLOR
        MY_CHECK_TXT(73) = "엔진 토크 = " & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(144, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(74) = LABEL_COLOR
        ' Full scale 255 is 1999 m^3/h.
        MY_CHECK_TXT(74) = "디젤 CPF(DPF)배기유량= " & Format(RR * 1999 / 255, "#0") & "m^3/h"
        ' Example: raw 128 gives about 1003.4, shown and stored as "1003".
        SERIAL_COMM_MAIN_FUNC_2(145, Format(RR * 1999 / 255, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(75) = LABEL_COLOR
        ' Full scale 255 is 3.2 bar.
        MY_CHECK_TXT(75) = "디젤 CPF(DPF)차압발생량 =" & Format(RR * 3.2 / 255, "#0.0") & "bar"
        ' Example: raw 128 gives about 1.606, shown and stored as "1.6".
        SERIAL_COMM_MAIN_FUNC_2(146, Format(RR * 3.2 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(76) = LABEL_COLOR
        ' Same 100-degree offset and 1200-degree span as slot 70. The next block, slot 77, uses it
        ' too.
        MY_CHECK_TXT(76) = "디젤 VGT 전단온도 = " & Format(RR * 1200 / 255 + 100, "#0") & " 도"
        SERIAL_COMM_MAIN_FUNC_2(147, Format(RR * 1200 / 255 + 100, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(77) = LABEL_COLOR
        MY_CHECK_TXT(77) = "디젤 CPF(DPF)전단온도 = " & Format(RR * 1200 / 255 + 100, "#0") & " 도"
        SERIAL_COMM_MAIN_FUNC_2(148, Format(RR * 1200 / 255 + 100, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(78) = LABEL_COLOR
        ' Full scale 255 is 32.0 bar.
        MY_CHECK_TXT(78) = "디젤 CPF(DPF)전단압력 = " & Format(RR * 32 / 255, "#0.0") & " bar"
        ' The one-decimal text is what store 149 receives: raw 128 gives "16.1".
        SERIAL_COMM_MAIN_FUNC_2(149, Format(RR * 32 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(58) = LABEL_COLOR
        ' Quarter-degree steps with no offset: raw 100 gives "25.0" and raw 102 gives "25.5".
        MY_CHECK_TXT(58) = "디젤 연료 분사 각도 = " & Format(RR / 4, "#0.0") & "  °"
        SERIAL_COMM_MAIN_FUNC_2(69, Format(RR / 4, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(57) = LABEL_COLOR
        ' Slot 57 comes after slot 58 in the reply; store 68 still follows slot plus eleven.
        MY_CHECK_TXT(57) = "EGR 위치센서 =" & Format(RR * 100 / 255, "#0.0") & " %"
        SERIAL_COMM_MAIN_FUNC_2(68, Format(RR * 100 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(79) = LABEL_COLOR
        ' Two percent per count: 255 gives 510.0%.
        MY_CHECK_TXT(79) = "디젤 DPF매연 축척비율 = " & Format(RR * 510 / 255, "#0.0") & "%"
        SERIAL_COMM_MAIN_FUNC_2(150, Format(RR * 510 / 255, "#0.0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(80) = LABEL_COLOR
        ' About 25.6 km per count: 255 gives 6528 km.
        MY_CHECK_TXT(80) = "디젤 DPF재생중 운행거리= " & Format(RR * 6528 / 255, "#0") & "km"
        ' Example: raw 10 gives exactly 256 km.
        SERIAL_COMM_MAIN_FUNC_2(151, Format(RR * 6528 / 255, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(81) = LABEL_COLOR
        ' About 252 km per count: 255 gives 64256 km.
        MY_CHECK_TXT(81) = "디젤 DPF재생후 운행거리=" & Format(RR * 64256 / 255, "#0") & "km"
        SERIAL_COMM_MAIN_FUNC_2(152, Format(RR * 64256 / 255, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(82) = LABEL_COLOR
        ' Full scale 255 is 652 g.
        MY_CHECK_TXT(82) = "디젤 DPF 매연 축적량 = " & Format(RR * 652 / 255, "#0") & " g"
        SERIAL_COMM_MAIN_FUNC_2(153, Format(RR * 652 / 255, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(83) = LABEL_COLOR
        ' Same scale as slot 80 but in mg/st: raw 10 gives 256.
        MY_CHECK_TXT(83) = "디젤 DPF 요구 공기량 = " & Format(RR * 6528 / 255, "#0") & "mg/st"
        SERIAL_COMM_MAIN_FUNC_2(154, Format(RR * 6528 / 255, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(84) = LABEL_COLOR
        ' Same 40-degree offset as the other temperatures: raw 0 gives -40.
        MY_CHECK_TXT(84) = "디젤 DPF온도제어 설정값 = " & Format(RR - 40, "#0") & "도"
        ' Stored as rounded text, unlike the numeric store for slot 62.
        SERIAL_COMM_MAIN_FUNC_2(155, Format(RR - 40, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(85) = LABEL_COLOR
        ' The divisor is 127, not 255. Raw 127 gives 325 and raw 255 gives about 653 after
        ' rounding. The next two blocks use the same scale.
        MY_CHECK_TXT(85) = "디젤 DPF 총 재생량 = " & Format(RR * 325 / 127, "#0") & "mg/st"
        SERIAL_COMM_MAIN_FUNC_2(156, Format(RR * 325 / 127, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(86) = LABEL_COLOR
        ' Same 325/127 scale as slot 85: raw 127 gives 325.
        MY_CHECK_TXT(86) = "디젤 DPF능동적 재생량= " & Format(RR * 325 / 127, "#0") & "mg/st"
        SERIAL_COMM_MAIN_FUNC_2(157, Format(RR * 325 / 127, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

        byte_LEN = 1
        LOOP_IN_BUFF = Left(IN_BUFF, byte_LEN * 2)
        LOOP_IN_BUFF = "00" & LOOP_IN_BUFF
        RR = IN_DATA_VALUE_READ(byte_LEN)
        MY_CHECK_COLOR(87) = LABEL_COLOR
        MY_CHECK_TXT(87) = "디젤 DPF 매연 배출량= " & Format(RR * 325 / 127, "#0") & "mg/st"
        ' This is the last field read. Any characters left in IN_BUFF after this advance are not
        ' read.
        SERIAL_COMM_MAIN_FUNC_2(158, Format(RR * 325 / 127, "#0"))
        IN_BUFF = Mid(IN_BUFF, byte_LEN * 2 + 1)

    End Sub


End Module
