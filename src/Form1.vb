''' <summary>
''' Main window: keeps test_func and the trip computer going and shows the status and reading lines.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 설정 파일과 스킨은 프로그램 폴더에 있습니다. CUR_PATH 는 구분자로 끝납니다.
        sett.CUR_PATH = IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location) & IO.Path.DirectorySeparatorChar
        FILE_CONFIG_LOAD()
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' test_func is handed to the message loop rather than called here, so that a modal dialog
    ''' opened inside it does not stop this timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        BeginInvoke(New MethodInvoker(AddressOf test_func))
        daltalor.DALTALOR_TIK()
    End Sub

    Public Sub FANEL_REFSH()
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws the non-empty label lines, then the non-empty readings: 1 read from the car in blue,
    ''' 2 unavailable or virtual in red.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim i As Integer
        Dim y As Integer = Panel1.AutoScrollPosition.Y
        Dim brush As System.Drawing.Brush

        For i = 0 To 31
            If Len(MY_LABEL_TXT(i)) > 0 Then
                e.Graphics.DrawString(MY_LABEL_TXT(i), Font, System.Drawing.Brushes.Black, 2, y)
                y = y + Font.Height
            End If
        Next i
        For i = 0 To 161
            If Len(MY_CHECK_TXT(i)) > 0 Then
                brush = System.Drawing.Brushes.Black
                If MY_CHECK_COLOR(i) = 1 Then brush = System.Drawing.Brushes.Blue
                If MY_CHECK_COLOR(i) = 2 Then brush = System.Drawing.Brushes.Red
                e.Graphics.DrawString(MY_CHECK_TXT(i), Font, brush, 2, y)
                y = y + Font.Height
            End If
        Next i
        Panel1.AutoScrollMinSize = New System.Drawing.Size(0, y - Panel1.AutoScrollPosition.Y)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        EMUL_MODE_FLAG = 1 - EMUL_MODE_FLAG
        MenuItem2.Checked = (EMUL_MODE_FLAG = 1)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Me.Close()
    End Sub

    ''' <summary>게이지 1 to 4 show gauge modes 0 to 3.</summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click, MenuItem5.Click, MenuItem6.Click, MenuItem7.Click
        GAUGE_VIEW(CType(sender, MenuItem).Index - MenuItem4.Index)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        DTC_detect_code_03_flag = 3
        Form12.ShowDialog()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        DTC_detect_code_03_flag = 8
        Form12.ShowDialog()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FILE_CONFIG_SAVE()
        SerialPort1.Close()
    End Sub

    Public Sub wifi_power_off()
        WlanPower.PowerOff()
    End Sub
End Class
