''' <summary>
''' Keeps per-second trip totals since the last reset, driven by DALTALOR_TIK.
''' </summary>
Module daltalor
    ''' <summary>
    ''' Ring buffers holding the last 300 per-second fuel amounts (cc) and distances (m); each pass
    ''' of DALTALOR_TIK writes one slot per array and sums them for the 5-minute figure.
    ''' </summary>
    Dim CHO_MEM_PUSH_YUL_YO(302) As Double
    Dim CHO_MEM_PUSH_GU_RI(302) As Double
    ''' <summary>
    ''' Read by DALTALOR_TIK as the current injection value, speed in km/h and rpm for the
    ''' per-second distance and fuel calculation.
    ''' </summary>
    Friend car_inject As Double
    Friend car_speed As Integer
    Friend car_rpm As Integer
    ''' <summary>
    ''' Whole second of the day last handled by DALTALOR_TIK; used to run the body at most once per
    ''' second and to detect time jumps.
    ''' </summary>
    Dim pre_YUN_BI_TIME As Integer
    Dim MAX_SPEED As Integer
    ''' <summary>
    ''' Distance since reset in metres; being Long, each per-second addition is rounded, e.g. 50
    ''' km/h gives 13.89 m, stored as 14.
    ''' </summary>
    Dim CAR_JU_HANG_GU_RI As Long
    ''' <summary>
    ''' Fuel used since reset in cc.
    ''' </summary>
    Dim CAR_YUL_YO_SO_BI As Double
    Dim CHO_MEM_PUSH_COUNt As Integer
    Dim JU_HANG_TIME_DAEGI As Long '정지 대기 시간 (초)
    Dim JU_HANG_TIME_DRIVE As Long '주행 시간 (초)
    Friend ABS_speed As Double
    Friend ABS_speed1 As Double
    Friend ABS_speed2 As Double
    Friend ABS_speed3 As Double
    Friend ABS_speed4 As Double
    Friend ABS_speed5 As Double
    Friend ABS_ARARM_CONFIG_0 As Integer
    Friend ABS_ARARM_CONFIG_1 As Integer
    Friend ABS_ARARM_CONFIG_2 As Integer
    Friend ABS_ARARM_CONFIG_3 As Integer
    Public Sub DALTALOR_TIK()
        Dim YUN_BI_TIME_CUR As Integer
        Dim daltalor_coff As Double
        Dim MEM_DALTALOR_GUREP As Double
        Dim MEM_DALTALOR_YULRYO As Double
        Dim i As Integer
        Dim num1 As Integer
        Dim num2 As Integer
        Dim num3 As Integer
        Dim num4 As Integer
        ' Timer gives seconds since midnight as a Double, rounded here to a whole second.
        YUN_BI_TIME_CUR = DateAndTime.Timer
        If pre_YUN_BI_TIME >= 86400 Then pre_YUN_BI_TIME = 0
        ' A jump of more than 3 seconds either way resets all totals, e.g. midnight rollover from
        ' 86399 to 0, or the first call after start while pre_YUN_BI_TIME is still 0.
        If YUN_BI_TIME_CUR < pre_YUN_BI_TIME - 3 Or YUN_BI_TIME_CUR > pre_YUN_BI_TIME + 3 Then
            '하루가 지나면...
            Call YUN_BI_RESET()
        End If
        ' Calls within the same second return here, so the totals advance by one second per
        ' distinct second however often this is called.
        If YUN_BI_TIME_CUR = pre_YUN_BI_TIME Then Exit Sub
        '1초 경과
        pre_YUN_BI_TIME = YUN_BI_TIME_CUR
        If car_speed = 0 Then
            '정지 대기 시간
            JU_HANG_TIME_DAEGI = JU_HANG_TIME_DAEGI + 1
        Else
            JU_HANG_TIME_DRIVE = JU_HANG_TIME_DRIVE + 1
        End If
        '정지 대기
        num1 = (JU_HANG_TIME_DAEGI - (JU_HANG_TIME_DAEGI Mod 3600)) / 3600
        num4 = JU_HANG_TIME_DAEGI Mod 3600
        num2 = (num4 - (num4 Mod 60)) / 60
        num4 = num4 Mod 60
        num3 = num4
        MY_LABEL_TXT(11) = "<> 신호등대기(정지)시간 = " & Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.TXT_GAUGE(26) = Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.GRA_GAUGE(26) = JU_HANG_TIME_DAEGI

        '주행 시간
        num1 = (JU_HANG_TIME_DRIVE - (JU_HANG_TIME_DRIVE Mod 3600)) / 3600
        num4 = JU_HANG_TIME_DRIVE Mod 3600
        num2 = (num4 - (num4 Mod 60)) / 60
        num4 = num4 Mod 60
        num3 = num4
        MY_LABEL_TXT(12) = "<> 운전(드라이브) 시간 = " & Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.TXT_GAUGE(25) = Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.GRA_GAUGE(25) = JU_HANG_TIME_DRIVE


        '오늘 최고 속도
        If MAX_SPEED < car_speed Then MAX_SPEED = car_speed
        ' The average below is metres * 36 / seconds / 10, i.e. m/s * 3.6; 1000 m over 100 s gives
        ' 36 km/h, and the divisor is never 0 because one counter was just incremented.
        MY_LABEL_TXT(13) = "<> 오늘 운전 최고속도 = " & MAX_SPEED & " km/h"
        '오늘 주행 평균 속도
        MY_LABEL_TXT(14) = "<> 오늘 운전 평균속도 = " & Format(CAR_JU_HANG_GU_RI * 36 / (JU_HANG_TIME_DAEGI + JU_HANG_TIME_DRIVE) / 10, "#0") & " km/h"
        '현재 속도 1초 주행 거리
        MEM_DALTALOR_GUREP = (car_speed * 1000) / 3600
        CAR_JU_HANG_GU_RI = CAR_JU_HANG_GU_RI + MEM_DALTALOR_GUREP
        '오늘 주행 거리 
        MY_LABEL_TXT(15) = "<> 오늘 운전 주행거리 = " & Format(CAR_JU_HANG_GU_RI / 1000, "#0.000") & "km"
        gauge.TXT_GAUGE(23) = Format(CAR_JU_HANG_GU_RI / 1000, "#0.000") & "km"
        gauge.GRA_GAUGE(23) = CAR_JU_HANG_GU_RI / 1000
        '인잭션 사출량 * 분사제팩 크기(or 압력) * 흡입공기량 ==> 연비
        '가솔린 분사시간 연비
        If DALTALOR_CHECK_0 = 1 Then
            daltalor_coff = Val(DALTALOR_TEXT_GASO)
            MEM_DALTALOR_YULRYO = ((car_inject / 10) * car_rpm / 60) * daltalor_coff / 10
        End If
        '디젤 분사량 연비
        If DALTALOR_CHECK_1 = 1 Then
            daltalor_coff = Val(DALTALOR_TEXT_DES)
            MEM_DALTALOR_YULRYO = ((car_inject / 1000) * car_rpm / 60) * 4 * daltalor_coff
        End If

        If DALTALOR_CHECK_3 = 1 Then
            daltalor_coff = Val(DALTALOR_TEXT_DES)
            MEM_DALTALOR_YULRYO = (car_inject / 1000) * car_rpm / 60 * 4 * daltalor_coff
        End If

        'MAP 연비
        If DALTALOR_CHECK_2 = 1 Then
            daltalor_coff = Val(DALTALOR_TEXT_MAP)
            MEM_DALTALOR_YULRYO = (1 - car_inject) * daltalor_coff
        End If
        '현재 속도 1초 연료 소모량
        MY_LABEL_TXT(16) = "<> 1초 연료분사량= " & Format(MEM_DALTALOR_YULRYO, "#0.00") & " cc"
        '오늘 연료 소모량 cc단위
        CAR_YUL_YO_SO_BI = CAR_YUL_YO_SO_BI + MEM_DALTALOR_YULRYO
        MY_LABEL_TXT(17) = "<> 오늘 연료소비량 = " & Format(CAR_YUL_YO_SO_BI, "#0.00") & " cc"
        '현재 속도 1초 연비
        If MEM_DALTALOR_YULRYO = 0 Then MEM_DALTALOR_YULRYO = 0.0001
        MY_LABEL_TXT(18) = "<> 1초 연비 = " & Format((MEM_DALTALOR_GUREP / MEM_DALTALOR_YULRYO), "#0.00") & " km/Liter"
        gauge.TXT_GAUGE(11) = Format(MEM_DALTALOR_GUREP / MEM_DALTALOR_YULRYO, "#0.00km/L")
        gauge.GRA_GAUGE(11) = MEM_DALTALOR_GUREP / MEM_DALTALOR_YULRYO
        '5분 누적 연비
        If CHO_MEM_PUSH_COUNt > 299 Then CHO_MEM_PUSH_COUNt = 0
        CHO_MEM_PUSH_YUL_YO(CHO_MEM_PUSH_COUNt) = MEM_DALTALOR_YULRYO
        CHO_MEM_PUSH_GU_RI(CHO_MEM_PUSH_COUNt) = MEM_DALTALOR_GUREP
        CHO_MEM_PUSH_COUNt = CHO_MEM_PUSH_COUNt + 1
        MEM_DALTALOR_YULRYO = 0
        MEM_DALTALOR_GUREP = 0
        For i = 0 To 299
            MEM_DALTALOR_YULRYO = MEM_DALTALOR_YULRYO + CHO_MEM_PUSH_YUL_YO(i)
            MEM_DALTALOR_GUREP = MEM_DALTALOR_GUREP + CHO_MEM_PUSH_GU_RI(i)
        Next
        ' Each stored fuel slot is at least the 0.0001 substitute or a computed amount, and at
        ' least one slot was just written.
        daltalor_coff = MEM_DALTALOR_GUREP / MEM_DALTALOR_YULRYO
        MY_LABEL_TXT(19) = "<> 5분 연비 = " & Format(daltalor_coff, "#0.00") & " km/Liter"
        gauge.TXT_GAUGE(13) = Format(daltalor_coff, "#0.00km/L")
        gauge.GRA_GAUGE(13) = daltalor_coff
        '오늘 총 연비
        If CAR_YUL_YO_SO_BI = 0 Then CAR_YUL_YO_SO_BI = 0.0001
        MY_LABEL_TXT(20) = "<> 오늘 연비 = " & Format(CAR_JU_HANG_GU_RI / CAR_YUL_YO_SO_BI, "#0.00") & " km/Liter"
        gauge.TXT_GAUGE(12) = Format(CAR_JU_HANG_GU_RI / CAR_YUL_YO_SO_BI, "#0.00km/L")
        gauge.GRA_GAUGE(12) = CAR_JU_HANG_GU_RI / CAR_YUL_YO_SO_BI
        '오늘 지불 총 운전 운전비
        'cc단위를 리터로 변환 = cc/1000 
        MY_LABEL_TXT(21) = "<> 오늘 지불 비용  = " & Format(CAR_YUL_YO_SO_BI * Val(DALTALOR_TEXT_WON) / 1000, "#0") & " 원"
        ' Cost is cc * price per litre / 1000, e.g. 2500 cc at 1600 per litre gives 4000.
        gauge.TXT_GAUGE(24) = Format(CAR_YUL_YO_SO_BI * Val(DALTALOR_TEXT_WON) / 1000, "#0") & " 원"
        gauge.GRA_GAUGE(24) = CAR_YUL_YO_SO_BI * Val(DALTALOR_TEXT_WON) / 1000

    End Sub
    ''' <summary>
    ''' Clears all totals and the 300 used buffer slots; pre_YUN_BI_TIME is left as is so the next
    ''' tick is not seen as a new jump.
    ''' </summary>
    Public Sub YUN_BI_RESET()
        Dim i As Integer
        MAX_SPEED = 0
        CAR_JU_HANG_GU_RI = 0
        CAR_YUL_YO_SO_BI = 0
        CHO_MEM_PUSH_COUNt = 0
        For i = 0 To 299
            CHO_MEM_PUSH_YUL_YO(i) = 0
            CHO_MEM_PUSH_GU_RI(i) = 0
        Next
        JU_HANG_TIME_DAEGI = 0
        JU_HANG_TIME_DRIVE = 0
    End Sub

    Public Sub ABS_TIEAR_CAL()
        Dim ABS_ERR_NUM As Double

        ' Mean of the four wheel speeds; each wheel's figure is mean / wheel * 100, e.g. 50, 50,
        ' 50, 46 gives a mean of 49, 98.0% for the front wheels and 106.5% for the rear right.
        ABS_speed5 = (ABS_speed1 + ABS_speed2 + ABS_speed3 + ABS_speed4) / 4
        If ABS_speed5 > 20 Then
            MY_LABEL_TXT(22) = "<> 가상 타이어 공기압 앞좌 = " & Format(ABS_speed5 / ABS_speed1 * 100, "#0.0") & "%"
            MY_LABEL_TXT(23) = "<> 가상 타이어 공기압 앞우 = " & Format(ABS_speed5 / ABS_speed2 * 100, "#0.0") & "%"
            MY_LABEL_TXT(24) = "<> 가상 타이어 공기압 뒤좌 = " & Format(ABS_speed5 / ABS_speed3 * 100, "#0.0") & "%"
            MY_LABEL_TXT(25) = "<> 가상 타이어 공기압 뒤우 = " & Format(ABS_speed5 / ABS_speed4 * 100, "#0.0") & "%"

            ' Threshold picked by the config flags, later flags overriding earlier ones; with none
            ' set it stays 0, so any left/right difference beeps.
            If ABS_ARARM_CONFIG_0 = 1 Then ABS_ERR_NUM = 0.03
            If ABS_ARARM_CONFIG_1 = 1 Then ABS_ERR_NUM = 0.05
            If ABS_ARARM_CONFIG_2 = 1 Then ABS_ERR_NUM = 0.07

            If ABS_ARARM_CONFIG_3 = 0 Then
                ' Compares left against right on the same axle using the ratios shown above.
                If Math.Abs((ABS_speed5 / ABS_speed1) - (ABS_speed5 / ABS_speed2)) > ABS_ERR_NUM Then Beep()
                If Math.Abs((ABS_speed5 / ABS_speed3) - (ABS_speed5 / ABS_speed4)) > ABS_ERR_NUM Then Beep()
            End If
        Else
            ' Placeholder text is written only while the label is still near empty, so the last
            ' computed percentages stay shown when the mean drops to 20 or below.
            If Len(MY_LABEL_TXT(22)) < 3 Then
                MY_LABEL_TXT(22) = "<> 가상 타이어 공기압 앞좌 = 계산 전"
                MY_LABEL_TXT(23) = "<> 가상 타이어 공기압 앞우 = 계산 전"
                MY_LABEL_TXT(24) = "<> 가상 타이어 공기압 뒤좌 = 계산 전"
                MY_LABEL_TXT(25) = "<> 가상 타이어 공기압 뒤우 = 계산 전"
            End If

        End If
    End Sub
End Module
