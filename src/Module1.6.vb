Option Strict Off
Option Explicit On
Imports System.IO.Ports
''' <summary>
''' Holds settings read from and written to free_obd_config.ini next to CUR_PATH.
''' </summary>
Module sett
    Public CUR_PATH As String = ""
    '시스템 세팅 변수들 설정
    Public ELM323_COM As Integer '0=freeobd전용 1=elm323 2=elm327
    Friend DALTALOR_CHECK_0 As Integer
    Friend DALTALOR_CHECK_1 As Integer
    Friend DALTALOR_CHECK_2 As Integer
    Friend DALTALOR_CHECK_3 As Integer
    Friend DALTALOR_TEXT_GASO As String
    Friend DALTALOR_TEXT_DES As String
    Friend DALTALOR_TEXT_MAP As String
    Friend DALTALOR_TEXT_WON As String
    Private file_data_load_stat_flag As Long
    Friend SKIN_FILE_NAME_0 As String
    Friend SKIN_FILE_NAME_1 As String
    Friend SKIN_FILE_NAME_2 As String
    Friend SKIN_FILE_NAME_3 As String
 
    ''' <summary>
    ''' Modes 0 to 3 each load their own skin; any other value shows the gauge without loading a
    ''' skin.
    ''' </summary>
    Public Sub GAUGE_VIEW(ByVal a As Long)
        Dim i As Integer
        Dim j As Integer
        Dim dev1 As Long
        Dim FILE_SAVE_NAME As String

        MAIN_DISP_FLAG = 1
        gauge.GAUGE_MODE = a

        If gauge.GAUGE_MODE = 0 Then
            Call gauge.FILE_SE_KIN_LOAD(SKIN_FILE_NAME_0)
        End If
        If gauge.GAUGE_MODE = 1 Then
            Call gauge.FILE_SE_KIN_LOAD(SKIN_FILE_NAME_1)
        End If
        If gauge.GAUGE_MODE = 2 Then
            Call gauge.FILE_SE_KIN_LOAD(SKIN_FILE_NAME_2)
        End If
        If gauge.GAUGE_MODE = 3 Then
            Call gauge.FILE_SE_KIN_LOAD(SKIN_FILE_NAME_3)
        End If

        gauge.Show()
        Form1.Hide()

    End Sub


    Public Sub FILE_CONFIG_LOAD()
        '환경설정 파일 로딩
        Dim j As Object
        Dim FILE_SAVE_NAME As String
        Dim TEMP_TEXT_LOAD As String
        Dim myRead As IO.StreamReader
        Dim Read_Buffer As String
        Dim Read_Val() As String

        FILE_SAVE_NAME = "free_obd_config.ini"
        ' Every read below is positional and must follow the exact line order written by
        ' FILE_CONFIG_SAVE, header lines included, in the same UTF-16 encoding; adding or dropping
        ' one line shifts every later value.
        myRead = New IO.StreamReader(CUR_PATH & FILE_SAVE_NAME, System.Text.Encoding.Unicode)
        Try

            '환경 설정 파일 저장 시작
            Read_Buffer = myRead.ReadLine
            '가솔린 분사시간 사용 연비 보정값 =
            Read_Buffer = myRead.ReadLine
            Read_Buffer = myRead.ReadLine
            DALTALOR_TEXT_GASO = Read_Buffer
            Read_Buffer = myRead.ReadLine
            '디젤 인젝션 분사량 사용 연비 보정값 =
            Read_Buffer = myRead.ReadLine
            DALTALOR_TEXT_DES = Read_Buffer
            Read_Buffer = myRead.ReadLine
            '가솔린 MAP 사용 연비 보정값 =
            Read_Buffer = myRead.ReadLine
            DALTALOR_TEXT_MAP = Read_Buffer
            Read_Buffer = myRead.ReadLine
            '1리터당 기름 가격 =
            Read_Buffer = myRead.ReadLine
            DALTALOR_TEXT_WON = Read_Buffer
            Read_Buffer = myRead.ReadLine
            'COM 포트 번호 지정
            Read_Buffer = myRead.ReadLine
            ' The port name must not contain a space, and the line needs a second field, or
            ' Read_Val(1) is out of range.
            Read_Val = Read_Buffer.Split(" "c)
            SET_SERIAL_PORT_NAME = Read_Val(0)
            BT_MODE_CHECK = Val(Read_Val(1))
            Read_Buffer = myRead.ReadLine
            SET_SERIAL_PORT_MODE = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            'elm323 elm327 호환모드 설정  0=FREE-OBD전용  1=elm323  2=elm327
            Read_Buffer = myRead.ReadLine
            ELM323_COM = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            '1분 자동 기능 사용, 사용안함, 스킨에 맞춰 확대 축소 
            Read_Val = Read_Buffer.Split(" "c)
            CE_1_MIN_ENA_FLAG = Val(Read_Val(0))
            MAIN_2X_VIEW = Val(Read_Val(1))
            SKIN_MONI_FIT = Val(Read_Val(2))
            DTC_AUTO_start = Val(Read_Val(3))
            Read_Buffer = myRead.ReadLine
            '스킨 지정값
            Read_Buffer = myRead.ReadLine
            SKIN_FILE_NAME_0 = Read_Buffer
            Read_Buffer = myRead.ReadLine
            SKIN_FILE_NAME_1 = Read_Buffer
            Read_Buffer = myRead.ReadLine
            SKIN_FILE_NAME_2 = Read_Buffer
            Read_Buffer = myRead.ReadLine
            SKIN_FILE_NAME_3 = Read_Buffer
            Read_Buffer = myRead.ReadLine
            Read_Buffer = myRead.ReadLine
            DALTALOR_CHECK_0 = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            DALTALOR_CHECK_1 = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            DALTALOR_CHECK_2 = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            DALTALOR_CHECK_3 = Val(Read_Buffer)

            Read_Buffer = myRead.ReadLine
            Read_Buffer = myRead.ReadLine
            ABS_ARARM_CONFIG_0 = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            ABS_ARARM_CONFIG_1 = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            ABS_ARARM_CONFIG_2 = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            ABS_ARARM_CONFIG_3 = Val(Read_Buffer)

            Read_Buffer = myRead.ReadLine
            Read_Val = Read_Buffer.Split(" "c)
            DISP_ECU_MODE = Val(Read_Val(0))
            DISP_TCU_MODE = Val(Read_Val(1))
            DISP_AUTO_AIR_MODE = Val(Read_Val(2))
            DISP_ABS_MODE = Val(Read_Val(3))

            ' Exactly 160 lines follow; a shorter file leaves the remaining entries Nothing.
            For j = 1 To 160
                MY_CHECK_ENA(j) = myRead.ReadLine()
            Next
      
            Read_Buffer = myRead.ReadLine
        Finally
            myRead.Close()
        End Try
    End Sub


    Public Sub FILE_CONFIG_SAVE()
        Dim myWrite As IO.StreamWriter
        Dim FILE_SAVE_NAME As String
        Dim j As Object
        Dim PLAY_FILE_NAME As String
        Dim Write_Buffer As String

        ' Saving is skipped while this flag is 1.
        If file_data_load_stat_flag = 1 Then
            Exit Sub
        End If

        FILE_SAVE_NAME = "free_obd_config.ini"
        ' False overwrites the whole file. Its line order must stay in step with FILE_CONFIG_LOAD.
        myWrite = New IO.StreamWriter(CUR_PATH & FILE_SAVE_NAME, False, System.Text.Encoding.Unicode)
        Write_Buffer = "test"
        '환경 설정 파일 저장 시작
        myWrite.WriteLine("환경 설정 파일 저장 시작")
        '가솔린 분사시간 사용 연비 보정값 =
        myWrite.WriteLine("가솔린 분사시간 사용 연비 보정값 =")
        Write_Buffer = DALTALOR_TEXT_GASO
        myWrite.WriteLine(Write_Buffer)
        '디젤 인젝션 분사량 사용 연비 보정값 =
        myWrite.WriteLine("디젤 인젝션 분사량 사용 연비 보정값 =")
        Write_Buffer = DALTALOR_TEXT_DES
        myWrite.WriteLine(Write_Buffer)
        '가솔린 MAP 사용 연비 보정값 =
        myWrite.WriteLine("가솔린 MAP 사용 연비 보정값 =")
        Write_Buffer = DALTALOR_TEXT_MAP
        myWrite.WriteLine(Write_Buffer)
        '1리터당 기름 가격 =
        myWrite.WriteLine("1리터당 기름 가격 =")
        Write_Buffer = DALTALOR_TEXT_WON
        myWrite.WriteLine(Write_Buffer)
        'COM 포트 번호 지정
        myWrite.WriteLine("COM 포트 설정 COMX  2번째라인의미  0=자동검색 자동시작 1=수동포트설정 자동시작 2=수동포토설정 수동시작")
        ' The load side splits this line on a space, so the port name must not contain one.
        Write_Buffer = SET_SERIAL_PORT_NAME & " " & BT_MODE_CHECK
        myWrite.WriteLine(Write_Buffer)
        '수동 포트방식
        Write_Buffer = SET_SERIAL_PORT_MODE
        myWrite.WriteLine(Write_Buffer)
        'elm323 elm327 호환모드 설정  0=FREE-OBD전용  1=elm323  2=elm327
        myWrite.WriteLine("elm323 elm327 호환모드 설정  0=FREE-OBD전용  1=elm323  2=elm327")
        Write_Buffer = ELM323_COM
        myWrite.WriteLine(Write_Buffer)
        '1분 자동 기능 사용, 사용안함, 스킨에 맞춰 확대 축소 
        Write_Buffer = CE_1_MIN_ENA_FLAG & " " & MAIN_2X_VIEW & " " & SKIN_MONI_FIT & " " & DTC_AUTO_start
        myWrite.WriteLine(Write_Buffer)
        myWrite.WriteLine("스킨 세팅값 파일 지정")
        '스킨 지정값
        Write_Buffer = SKIN_FILE_NAME_0
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = SKIN_FILE_NAME_1
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = SKIN_FILE_NAME_2
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = SKIN_FILE_NAME_3
        myWrite.WriteLine(Write_Buffer)
  
        myWrite.WriteLine("연비 계산 입력 센서 모드 지정")

        Write_Buffer = DALTALOR_CHECK_0
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = DALTALOR_CHECK_1
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = DALTALOR_CHECK_2
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = DALTALOR_CHECK_3
        myWrite.WriteLine(Write_Buffer)
        myWrite.WriteLine("타이어 공기압 오차 모드 지정")

        Write_Buffer = ABS_ARARM_CONFIG_0
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = ABS_ARARM_CONFIG_1
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = ABS_ARARM_CONFIG_2
        myWrite.WriteLine(Write_Buffer)
        Write_Buffer = ABS_ARARM_CONFIG_3
        myWrite.WriteLine(Write_Buffer)
        '3 1 1 1
        Write_Buffer = DISP_ECU_MODE & " " & DISP_TCU_MODE & " " & DISP_AUTO_AIR_MODE & " " & DISP_ABS_MODE

        myWrite.WriteLine(Write_Buffer)
        For j = 1 To 160
            myWrite.WriteLine(MY_CHECK_ENA(j))
        Next
        myWrite.WriteLine("comfig 저장 종료")
        myWrite.Close()
    End Sub
End Module
''' <summary>
''' Keeps per-second trip totals since the last reset, driven by DALTALOR_TIK.
''' </summary>
Module daltalor
    ''' <summary>
    ''' Ring buffers of per-second fuel (cc) and distance (m) for the five-minute figure.
    ''' </summary>
    Dim CHO_MEM_PUSH_YUL_YO(302) As Double
    Dim CHO_MEM_PUSH_GU_RI(302) As Double
    Friend car_inject As Double
    Friend car_speed As Integer
    Friend car_rpm As Integer
    Dim pre_YUN_BI_TIME As Integer
    Dim MAX_SPEED As Integer
    ''' <summary>
    ''' Metres driven today.
    ''' </summary>
    Dim CAR_JU_HANG_GU_RI As Long
    ''' <summary>
    ''' Fuel used today, in cc.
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
        Dim daltalor_time As Integer
        Dim daltalor_speed As Double
        Dim daltalor_inject As Double
        Dim daltalor_coff As Double
        Dim daltalor_jipkye As Integer
        Dim MEM_DALTALOR_GUREP As Double
        Dim MEM_DALTALOR_YULRYO As Double
        Dim MEM_DALTALOR_COFF As Double
        Dim i As Integer
        Dim num1 As Integer
        Dim num2 As Integer
        Dim num3 As Integer
        Dim num4 As Integer
        ' Timer counts seconds since midnight, so this value runs from 0 to 86400.
        YUN_BI_TIME_CUR = CInt(DateAndTime.Timer)
        If pre_YUN_BI_TIME >= 86400 Then pre_YUN_BI_TIME = 0
        ' A jump of more than 3 seconds either way, such as midnight rollover or a long gap
        ' between calls, clears the day's totals.
        If YUN_BI_TIME_CUR < pre_YUN_BI_TIME - 3 Or YUN_BI_TIME_CUR > pre_YUN_BI_TIME + 3 Then
            '하루가 지나면...
            Call YUN_BI_RESET()
        End If
        ' Totals advance at most once per distinct second; if calls arrive 2 or 3 seconds apart,
        ' that gap still counts as one second.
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
        num1 = CInt((JU_HANG_TIME_DAEGI - (JU_HANG_TIME_DAEGI Mod 3600)) / 3600)
        num4 = CInt(JU_HANG_TIME_DAEGI Mod 3600)
        num2 = CInt((num4 - (num4 Mod 60)) / 60)
        num4 = num4 Mod 60
        num3 = num4
        MY_LABEL_TXT(11) = "<> 신호등대기(정지)시간 = " & Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.TXT_GAUGE(26) = Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.GRA_GAUGE(26) = JU_HANG_TIME_DAEGI

        '주행 시간
        num1 = CInt((JU_HANG_TIME_DRIVE - (JU_HANG_TIME_DRIVE Mod 3600)) / 3600)
        num4 = CInt(JU_HANG_TIME_DRIVE Mod 3600)
        num2 = CInt((num4 - (num4 Mod 60)) / 60)
        num4 = num4 Mod 60
        num3 = num4
        MY_LABEL_TXT(12) = "<> 운전(드라이브) 시간 = " & Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.TXT_GAUGE(25) = Format(num1, "00") & ":" & Format(num2, "00") & ":" & Format(num3, "00")
        gauge.GRA_GAUGE(25) = JU_HANG_TIME_DRIVE


        '오늘 최고 속도
        If MAX_SPEED < car_speed Then MAX_SPEED = car_speed
        MY_LABEL_TXT(13) = "<> 오늘 운전 최고속도 = " & MAX_SPEED & " km/h"
        '오늘 주행 평균 속도
        MY_LABEL_TXT(14) = "<> 오늘 운전 평균속도 = " & Format(CAR_JU_HANG_GU_RI * 36 / (JU_HANG_TIME_DAEGI + JU_HANG_TIME_DRIVE) / 10, "#0") & " km/h"
        '현재 속도 1초 주행 거리
        MEM_DALTALOR_GUREP = (car_speed * 1000) / 3600
        ' The total is a Long, so each addition is rounded to whole metres, e.g. 50 km/h adds
        ' 13.89 m.
        CAR_JU_HANG_GU_RI = CAR_JU_HANG_GU_RI + MEM_DALTALOR_GUREP
        '오늘 주행 거리 
        MY_LABEL_TXT(15) = "<> 오늘 운전 주행거리 = " & Format(CAR_JU_HANG_GU_RI / 1000, "#0.000") & "km"
        gauge.TXT_GAUGE(23) = Format(CAR_JU_HANG_GU_RI / 1000, "#0.000") & "km"
        gauge.GRA_GAUGE(23) = CAR_JU_HANG_GU_RI / 1000
        '인잭션 사출량 * 분사제팩 크기(or 압력) * 흡입공기량 ==> 연비
        '가솔린 분사시간 연비
        If DALTALOR_CHECK_0 = 1 Then
            daltalor_coff = Val(DALTALOR_TEXT_GASO)
            ' Example: inject 30, rpm 2000, factor 1 gives 3 * 2000 / 60 / 10 = 10 cc.
            MEM_DALTALOR_YULRYO = ((car_inject / 10) * car_rpm / 60) * daltalor_coff / 10
        End If
        '디젤 분사량 연비
        If DALTALOR_CHECK_1 = 1 Then
            daltalor_coff = Val(DALTALOR_TEXT_DES)
            ' Example: inject 20, rpm 1500, factor 1 gives 0.02 * 25 * 4 = 2 cc.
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
        ' Metres per cc equals km per litre, e.g. 25 m on 2 cc is 12.5 km/L.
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
        ' With one entry per second, 300 slots span about five minutes.
        For i = 0 To 299
            MEM_DALTALOR_YULRYO = MEM_DALTALOR_YULRYO + CHO_MEM_PUSH_YUL_YO(i)
            MEM_DALTALOR_GUREP = MEM_DALTALOR_GUREP + CHO_MEM_PUSH_GU_RI(i)
        Next
        daltalor_coff = CDbl(MEM_DALTALOR_GUREP / MEM_DALTALOR_YULRYO)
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
        gauge.TXT_GAUGE(24) = Format(CAR_YUL_YO_SO_BI * Val(DALTALOR_TEXT_WON) / 1000, "#0") & " 원"
        gauge.GRA_GAUGE(24) = CAR_YUL_YO_SO_BI * Val(DALTALOR_TEXT_WON) / 1000

    End Sub
    ''' <summary>
    ''' Clears the daily totals, but not pre_YUN_BI_TIME, so the next tick counts normally.
    ''' </summary>
    Public Sub YUN_BI_RESET()
        Dim i As Object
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

        ' Figures are computed only when the four-wheel average exceeds 20. A zero wheel speed
        ' gives Infinity in Double division, not an error.
        ABS_speed5 = (ABS_speed1 + ABS_speed2 + ABS_speed3 + ABS_speed4) / 4
        If ABS_speed5 > 20 Then
            ' A wheel turning faster than average shows below 100%, e.g. speeds 100, 100, 100, 104
            ' average 101, so rear right shows 97.1%.
            MY_LABEL_TXT(22) = "<> 가상 타이어 공기압 앞좌 = " & Format(ABS_speed5 / ABS_speed1 * 100, "#0.0") & "%"
            MY_LABEL_TXT(23) = "<> 가상 타이어 공기압 앞우 = " & Format(ABS_speed5 / ABS_speed2 * 100, "#0.0") & "%"
            MY_LABEL_TXT(24) = "<> 가상 타이어 공기압 뒤좌 = " & Format(ABS_speed5 / ABS_speed3 * 100, "#0.0") & "%"
            MY_LABEL_TXT(25) = "<> 가상 타이어 공기압 뒤우 = " & Format(ABS_speed5 / ABS_speed4 * 100, "#0.0") & "%"

            ' The later setting wins. If none is 1, the threshold stays 0 and any left-right
            ' difference beeps.
            If ABS_ARARM_CONFIG_0 = 1 Then ABS_ERR_NUM = 0.03
            If ABS_ARARM_CONFIG_1 = 1 Then ABS_ERR_NUM = 0.05
            If ABS_ARARM_CONFIG_2 = 1 Then ABS_ERR_NUM = 0.07

            ' Beeping happens only when setting 3 is 0. Only wheels on the same axle are compared.
            If ABS_ARARM_CONFIG_3 = 0 Then
                If Math.Abs((ABS_speed5 / ABS_speed1) - (ABS_speed5 / ABS_speed2)) > ABS_ERR_NUM Then Beep()
                If Math.Abs((ABS_speed5 / ABS_speed3) - (ABS_speed5 / ABS_speed4)) > ABS_ERR_NUM Then Beep()
            End If
        Else
            ' The placeholder is written only when no text has been set yet, so the last computed
            ' percentages remain shown at low speed.
            If Len(MY_LABEL_TXT(22)) < 3 Then
                MY_LABEL_TXT(22) = "<> 가상 타이어 공기압 앞좌 = 계산 전"
                MY_LABEL_TXT(23) = "<> 가상 타이어 공기압 앞우 = 계산 전"
                MY_LABEL_TXT(24) = "<> 가상 타이어 공기압 뒤좌 = 계산 전"
                MY_LABEL_TXT(25) = "<> 가상 타이어 공기압 뒤우 = 계산 전"
            End If

        End If
    End Sub
End Module
