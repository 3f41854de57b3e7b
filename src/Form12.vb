Public Class Form12
    ''' <summary>
    ''' Index of the current animation step, from 0 to 3. It starts at 0 and wraps back to 0 after
    ''' step 3.
    ''' </summary>
    Dim TICK_COUNT As Integer
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close path, including Button1 and the window's own close box. It undoes the
    ''' TopMost change made in Form12_Load.
    ''' </summary>
    Private Sub Form12_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        gauge.TopMost = True
    End Sub

    ''' <summary>
    ''' Hides the result text and restarts the animation, like form_load_func, and also sets the
    ''' shared flag DTC_detect_code_03_flag to 4.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox1.Visible = False 'Visible property 변경.

        Timer1.Enabled = True
        PictureBox1.Visible = True
        DTC_detect_code_03_flag = 4

    End Sub

    ''' <summary>
    ''' Moves PictureBox1 one step per tick around four points 30 pixels from a centre, in the order
    ''' left, up, right, down. Tick 0 puts it at (60,70), tick 1 at (90,40), tick 2 at (120,70) and
    ''' tick 3 at (90,100).
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim CENTER_VAL As Long
        CENTER_VAL = 90
        If TICK_COUNT = 0 Then

            PictureBox1.Left = CENTER_VAL - 30
            PictureBox1.Top = CENTER_VAL - 20
        End If
        If TICK_COUNT = 1 Then
            PictureBox1.Left = CENTER_VAL
            PictureBox1.Top = CENTER_VAL - 30 - 20
        End If
        If TICK_COUNT = 2 Then
            PictureBox1.Left = CENTER_VAL + 30
            PictureBox1.Top = CENTER_VAL - 20
        End If
        If TICK_COUNT = 3 Then
            PictureBox1.Left = CENTER_VAL
            PictureBox1.Top = CENTER_VAL + 30 - 20
        End If
        ' Wraps the counter so the four positions repeat for as long as the timer runs.
        TICK_COUNT = TICK_COUNT + 1
        If TICK_COUNT > 3 Then
            TICK_COUNT = 0
        End If
    End Sub

    Private Sub Form12_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim p1 As Integer
        Dim p2 As Integer
        p1 = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        ' The division yields a Double, which is rounded back into the Integer. For example, a
        ' work area 1920 wide and a form 300 wide give 960 - 150 = 810.
        p1 = p1 / 2 - Me.Width / 2
        Me.Left = p1
        p2 = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
        p2 = p2 / 2 - Me.Height / 2
        Me.Top = p2

        ' The gauge form is taken off top-most while this dialog is open, and put back when it
        ' closes.
        gauge.TopMost = False

        Call form_load_func()
    End Sub
    ''' <summary>
    ''' Shows the waiting animation and hides the result box. The DTC_CODE_* methods reverse this
    ''' when a reply arrives.
    ''' </summary>
    Public Sub form_load_func()

        TextBox1.Visible = False 'Visible property 변경.

        Timer1.Enabled = True
        PictureBox1.Visible = True

    End Sub
    ''' <summary>
    ''' Lists each code in the reply with its description from dtc_file_search.
    ''' </summary>
    Public Sub DTC_CODE_DISP(ByVal in_string As String)
        TextBox1.Visible = True 'Visible property 변경.

        Timer1.Enabled = False
        PictureBox1.Visible = False
        TextBox1.Text = "고장진단결과 =" + vbCrLf
        ' The check is case-sensitive and matches "NO" anywhere in the reply. In that case the
        ' whole raw reply is shown and nothing is parsed.
        If InStr(1, in_string, "NO", vbBinaryCompare) <> 0 Then
            TextBox1.Text = TextBox1.Text + in_string + " = " + "응답이 없습니다"
        End If
        If InStr(1, in_string, "NO", vbBinaryCompare) = 0 Then
            ' Drops the first three characters. Every record after that takes six characters: five
            ' are used, and the sixth is skipped by Mid(in_string, 7).
            in_string = Mid(in_string, 4)
            ' Only a remainder of at least six characters is decoded. For example, a trailing
            ' five-character code with no separator after it is ignored.
            While (Len(in_string) > 5)
                Dim STR_CODE As String
                STR_CODE = DTC_CODE_ERRIN_TXT_TO_STR(in_string)

                TextBox1.Text = TextBox1.Text + STR_CODE + "  " + dtc_file_search(STR_CODE) + vbCrLf

                in_string = Mid(in_string, 7)
            End While
        End If
    End Sub
    ''' <summary>
    ''' Parses the reply exactly as DTC_CODE_DISP does, but with a different header line.
    ''' </summary>
    Public Sub DTC_CODE_CLR(ByVal in_string As String)
        TextBox1.Visible = True 'Visible property 변경.

        Timer1.Enabled = False
        PictureBox1.Visible = False
        TextBox1.Text = "고장소거 명렬이 완료 되었습니다" + vbCrLf
        If InStr(1, in_string, "NO", vbBinaryCompare) <> 0 Then
            TextBox1.Text = TextBox1.Text + in_string + " = " + "응답이 없습니다"
        End If
        If InStr(1, in_string, "NO", vbBinaryCompare) = 0 Then
            in_string = Mid(in_string, 4)
            While (Len(in_string) > 5)
                Dim STR_CODE As String
                STR_CODE = DTC_CODE_ERRIN_TXT_TO_STR(in_string)

                TextBox1.Text = TextBox1.Text + STR_CODE + "  " + dtc_file_search(STR_CODE) + vbCrLf

                in_string = Mid(in_string, 7)
            End While
        End If
    End Sub
    ''' <summary>
    ''' Uses the same parsing as DTC_CODE_DISP under a third header.
    ''' </summary>
    Public Sub DTC_CODE_CLR_HAK(ByVal in_string As String)
        TextBox1.Visible = True 'Visible property 변경.

        Timer1.Enabled = False
        PictureBox1.Visible = False
        TextBox1.Text = "ECU 리셋 명령이 완료 되었습니다" + vbCrLf
        If InStr(1, in_string, "NO", vbBinaryCompare) <> 0 Then
            TextBox1.Text = TextBox1.Text + in_string + " = " + "응답이 없습니다"
        End If
        If InStr(1, in_string, "NO", vbBinaryCompare) = 0 Then
            in_string = Mid(in_string, 4)
            While (Len(in_string) > 5)
                Dim STR_CODE As String
                STR_CODE = DTC_CODE_ERRIN_TXT_TO_STR(in_string)

                TextBox1.Text = TextBox1.Text + STR_CODE + "  " + dtc_file_search(STR_CODE) + vbCrLf

                in_string = Mid(in_string, 7)
            End While
        End If
    End Sub
    ''' <summary>
    ''' Stops the animation and shows the retry message without parsing anything.
    ''' </summary>
    Public Sub DTC_CODE_STOP()
        TextBox1.Visible = True 'Visible property 변경.

        Timer1.Enabled = False
        PictureBox1.Visible = False
        TextBox1.Text = "응답이 없습니다. 다시 시도 하세요." + vbCrLf
    End Sub
    ''' <summary>
    ''' Builds a five-character code from a record. The first character picks a two-character
    ''' prefix, characters 2, 4 and 5 follow it, and character 3 is skipped. For example, "13 45"
    ''' gives "P1" + "3" + "45" = "P1345".
    ''' </summary>
    Public Function DTC_CODE_ERRIN_TXT_TO_STR(ByVal ss As String) As String
        Dim ret2 As String

        Dim temp_str As String
        Dim du As String
        ret2 = ""
        du = ""
        ' The comparisons are case-sensitive. A first character outside 0-9 and uppercase A-F
        ' leaves the prefix empty, so the code comes out only three characters long.
        If "0" = Strings.Left(ss, 1) Then
            du = "P0"
        End If
        If "1" = Strings.Left(ss, 1) Then
            du = "P1"
        End If
        If "2" = Strings.Left(ss, 1) Then
            du = "P2"
        End If
        If "3" = Strings.Left(ss, 1) Then
            du = "P3"
        End If
        If "4" = Strings.Left(ss, 1) Then
            du = "C0"
        End If
        If "5" = Strings.Left(ss, 1) Then
            du = "C1"
        End If
        If "6" = Strings.Left(ss, 1) Then
            du = "C2"
        End If
        If "7" = Strings.Left(ss, 1) Then
            du = "C3"
        End If
        If "8" = Strings.Left(ss, 1) Then
            du = "B0"
        End If
        If "9" = Strings.Left(ss, 1) Then
            du = "B1"
        End If
        If "A" = Strings.Left(ss, 1) Then
            du = "B2"
        End If
        If "B" = Strings.Left(ss, 1) Then
            du = "B3"
        End If
        If "C" = Strings.Left(ss, 1) Then
            du = "U0"
        End If
        If "D" = Strings.Left(ss, 1) Then
            du = "U1"
        End If
        If "E" = Strings.Left(ss, 1) Then
            du = "U2"
        End If
        If "F" = Strings.Left(ss, 1) Then
            du = "U3"
        End If
        temp_str = ss
        temp_str = Mid(temp_str, 2)
        ret2 = du + Strings.Left(temp_str, 1)
        temp_str = Mid(temp_str, 2)
        ' This second Mid skips the third character of the record, which is the separator between
        ' the two halves.
        temp_str = Mid(temp_str, 2)

        ret2 = ret2 + Strings.Left(temp_str, 1)
        temp_str = Mid(temp_str, 2)
        ret2 = ret2 + Strings.Left(temp_str, 1)
        temp_str = Mid(temp_str, 2)

        Return ret2
    End Function
    ''' <summary>
    ''' Scans the file line by line and returns everything from the sixth character of the first
    ''' line that contains the code anywhere in it.
    ''' </summary>
    Function dtc_file_search(ByVal stc_code As String) As String
        Dim reta1 As String
        Dim reta2 As String

        Dim myStream1 As New System.IO.StreamReader(sett.CUR_PATH + "DTC-Generic.txt")
        Using myStream1
            Do
                reta1 = myStream1.ReadLine
                ' At end of file ReadLine returns Nothing and InStr gives 0, so the loop ends
                ' without a match.
                If InStr(1, reta1, stc_code, vbBinaryCompare) <> 0 Then
                    reta2 = Mid(reta1, 6)
                    ' Returning from inside Using still disposes the reader.
                    Return (reta2)
                End If
            Loop Until reta1 Is Nothing
            myStream1.Close()
        End Using
        reta2 = " 알수 없는 고장 코드 입니다"
        ' "P0000" gets its own message only when no line of the file contains it.
        If stc_code = "P0000" Then
            reta2 = " 자체고장진단결과 고장이 없습니다"
        End If
        Return (reta2)

    End Function

End Class
