' Declares shared state as fields of a partial module, with no running code, so other parts of
' Module1 and, for Public members, the rest of the program read and write them directly; with
' Option Strict Off, assigning to them may narrow implicitly, such as a Long into an Integer.
Option Strict Off
Option Explicit On

Imports System
Imports System.Timers
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Partial Module Module1

    ''' <summary>
    ''' Dim at module level makes this private to Module1 and its partial parts, unlike the Public
    ''' fields.
    ''' </summary>
    Dim in_string As String
    Public IM_IN_STR_DATA As String
    Public IN_DATA_CHECK_ERR As Integer


    Public EMUL_MODE_COUNT As Long
    Public EMUL_MODE_FLAG As Integer
    Public SET_SERIAL_PORT As Integer

    Public CE_1_MIN_ENA_FLAG As Integer

    Public VIEW_FORM_FLAG As Integer ' ver 1.0.3  2008/01/01~

    Public DISP_ECU_MODE As Integer
    Public DISP_TCU_MODE As Integer
    Public DISP_AUTO_AIR_MODE As Integer

    Public DISP_ABS_MODE As Integer


    Public ERR_REPEAT As Long
    Public ERR_REPEAT1 As Long
    Public SET_DISP_DATA_SEL As Long

    Public MAIN_DISP_FLAG As Integer
    Public BT_MODE_CHECK As Integer

    Public DTC_AUTO_start_flag As Integer
    Public DTC_AUTO_start As Integer

    Public DTC_detect_code_03_flag As Integer

    Public SKIN_MONI_FIT As Integer
    Public MAIN_2X_VIEW As Integer

    Public ECU_COMM_ERR_COUNT As Long
    Public PRE_ECU_STAT As Long

    ''' <summary>
    ''' VB array bounds are inclusive, so each of these four arrays holds 32 elements, indices 0 to
    ''' 31.
    ''' </summary>
    Public MY_LABEL_TXT(31) As String
    Public MY_LABEL_X(31) As Integer
    Public MY_LABEL_Y(31) As Integer
    Public MY_LABEL_ENA(31) As Byte

    ''' <summary>
    ''' These five arrays share one bound, giving 162 elements each, indices 0 to 161.
    ''' </summary>
    Public MY_CHECK_TXT(161) As String
    Public MY_CHECK_X(161) As Integer
    Public MY_CHECK_Y(161) As Integer
    Public MY_CHECK_ENA(161) As Byte
    Public MY_CHECK_COLOR(161) As Byte

    Public XP_PLAFORM As Integer

    Public EXIT_MODE_FLAG As Integer

    Public LOOP_SEQ_NUM As Long
    Dim LOOP_SEQ_COUNT As Long

    Dim HEAD_STRING As String

    Public PDA_POWER_OFF_CALCEL_FLAG As Integer


    Dim REPLY_WAIT_COUNT As Long

    Dim pp As Long
    Dim pp1 As Long
    Dim LOOP_SEQ_FLAG As Long
    Dim LOOP_IN_BUFF As String
    Dim LOOP_SEQ_COU As Long

    Dim kk As Long
    Dim PRE_KK As Long

    Dim LABEL_COLOR As Byte

    Dim FORM_POS As Long

    Public EXIT_FLAG As Integer

    Dim ff As String
    Public CAL_SCREEN_WIDTH As Long
    Public CAL_SCREEN_CLR_FLAG As Integer

    Public SET_SERIAL_PORT_MODE As Integer
    Public SET_SERIAL_PORT_NAME As String

End Module
