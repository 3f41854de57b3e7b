' Holds the program-wide settings and keeps them in free_obd_config.ini in the program folder
' (CUR_PATH), a Unicode text file in which label lines and value lines alternate. FILE_CONFIG_LOAD
' takes each value from a fixed line position, so its reads must follow the writes of
' FILE_CONFIG_SAVE line for line, and a new setting has to be added to both at the same place.
' Form1 loads the file at startup and saves it on closing. GAUGE_VIEW picks one of four skin files
' by gauge mode and swaps the main window for the gauge window.
Option Strict Off
Option Explicit On
Imports System.IO.Ports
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
    ''' <summary>
    ''' While this is 1, FILE_CONFIG_SAVE returns without touching the file.
    ''' </summary>
    Private file_data_load_stat_flag As Long
    Friend SKIN_FILE_NAME_0 As String
    Friend SKIN_FILE_NAME_1 As String
    Friend SKIN_FILE_NAME_2 As String
    Friend SKIN_FILE_NAME_3 As String
 
    ''' <summary>
    ''' Menu items 게이지 1 to 4 pass modes 0 to 3; for example, 게이지 3 gives mode 2 and loads
    ''' SKIN_FILE_NAME_2. A mode outside 0 to 3 loads no skin, but the gauge window is still shown
    ''' and Form1 hidden.
    ''' </summary>
    Public Sub GAUGE_VIEW(ByVal a As Long)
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
        Dim j As Integer
        Dim FILE_SAVE_NAME As String
        Dim myRead As IO.StreamReader
        Dim Read_Buffer As String
        Dim Read_Val() As String

        FILE_SAVE_NAME = "free_obd_config.ini"
        ' The reader is opened before the Try, so a missing file throws straight to the caller
        ' with nothing to close. Inside the Try, a file cut short makes ReadLine return Nothing
        ' and the next Split throw; Finally still closes the reader.
        myRead = New IO.StreamReader(CUR_PATH & FILE_SAVE_NAME, System.Text.Encoding.Unicode)
        Try

            '환경 설정 파일 저장 시작
            Read_Buffer = myRead.ReadLine
            '가솔린 분사시간 사용 연비 보정값 =
            Read_Buffer = myRead.ReadLine
            ' The first two lines are the header and the gasoline label, so the value sits on line
            ' three.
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
            ' The line holds the port name and the Bluetooth flag separated by one space, e.g.
            ' "COM3 0", so the port name cannot contain spaces. A line with no space leaves
            ' Read_Val(1) out of range.
            Read_Val = Read_Buffer.Split(" "c)
            SET_SERIAL_PORT_NAME = Read_Val(0)
            ' Val yields 0 for text that does not start with a number, so a damaged value line
            ' silently becomes 0.
            BT_MODE_CHECK = Val(Read_Val(1))
            Read_Buffer = myRead.ReadLine
            ' The port mode line follows the port line directly; the single label written before
            ' them covers both.
            SET_SERIAL_PORT_MODE = Val(Read_Buffer)
            Read_Buffer = myRead.ReadLine
            'elm323 elm327 호환모드 설정  0=FREE-OBD전용  1=elm323  2=elm327
            Read_Buffer = myRead.ReadLine
            ELM323_COM = Val(Read_Buffer)
            ' No label precedes this line in the saved file, so this read is the four-value line
            ' split below, not a label.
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

            ' The display-mode line also has no label before it; it is written straight after the
            ' fourth ABS value.
            Read_Buffer = myRead.ReadLine
            Read_Val = Read_Buffer.Split(" "c)
            DISP_ECU_MODE = Val(Read_Val(0))
            DISP_TCU_MODE = Val(Read_Val(1))
            DISP_AUTO_AIR_MODE = Val(Read_Val(2))
            DISP_ABS_MODE = Val(Read_Val(3))

            ' Exactly 160 lines are read into indexes 1 to 160, matching the save loop; index 0 is
            ' neither read nor written.
            For j = 1 To 160
                MY_CHECK_ENA(j) = myRead.ReadLine()
            Next
      
            ' Consumes the closing "comfig 저장 종료" line, which carries no value.
            Read_Buffer = myRead.ReadLine
        Finally
            myRead.Close()
        End Try
    End Sub


    Public Sub FILE_CONFIG_SAVE()
        Dim myWrite As IO.StreamWriter
        Dim FILE_SAVE_NAME As String
        Dim j As Integer
        Dim Write_Buffer As String

        If file_data_load_stat_flag = 1 Then
            Exit Sub
        End If

        FILE_SAVE_NAME = "free_obd_config.ini"
        ' Passing False for append rewrites the whole file, so every setting must be written on
        ' each save.
        myWrite = New IO.StreamWriter(CUR_PATH & FILE_SAVE_NAME, False, System.Text.Encoding.Unicode)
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
