''' <summary>
''' Draws a skinned dashboard window: a background bitmap plus up to 31 slots, each of which may
''' show a needle or bar gauge driven by GRA_GAUGE and a text label taken from TXT_GAUGE. On load,
''' GAUGE_MODE picks one of four skin files; FILE_SE_KIN_LOAD reads the window geometry, the
''' background image and every slot's style into the parallel per-slot arrays below, optionally
''' scaling all of it to the full screen. The Paint handler then redraws every visible slot from
''' those arrays, but only while the global MAIN_DISP_FLAG is 1. Clicking the picture hands control
''' back to Form1 and clears that flag.
''' </summary>
Public Class gauge


    ''' <summary>
    ''' Skin-to-screen scale factors, set only when the skin is stretched to fill the screen; every
    ''' later position and size read from the file is multiplied by them.
    ''' </summary>
    Dim XX As Double
    Dim YY As Double
    ''' <summary>
    ''' Chooses which skin file gauge_Load reads, so it must be set before the form is first shown;
    ''' values other than 0 to 3 load no skin at all.
    ''' </summary>
    Friend GAUGE_MODE As Integer

    ''' <summary>
    ''' Index i in every per-slot array refers to the same slot. Only indices 0 to 30 are loaded or
    ''' drawn. The loader never fills these two arrays; the paint handler just reads them.
    ''' </summary>
    Friend TXT_GAUGE(50) As String
    Friend GRA_GAUGE(50) As Double

    Dim TXT_VISIBLE(50) As SByte      '//可視
    Dim TXT_LEFT_POSI(50) As Integer  '//表示位置
    Dim TXT_TOP_POSI(50) As Integer
    Dim TXT_PONT_NAME(50) As String   '//フォント
    Dim TXT_PONT_SIZE(50) As Integer
    Dim TXT_PONT_R(50) As Integer     '//フォント色
    Dim TXT_PONT_G(50) As Integer
    Dim TXT_PONT_B(50) As Integer


    Dim SETT_GAUGE_VISIBLE(50) As Long   '//可視
    Dim SETT_GAUGE_mode(50) As Long      '//モード
    Dim SETT_GAUGE_mode_start(50) As Long
    Dim SETT_GAUGE_mode_end(50) As Long

    Dim SETT_GAUGE_max_value(50) As Double  '//最大値
    Dim SETT_GAUGE_min_value(50) As Double  '//最小値

    Dim SETT_GAUGE_start_x(50) As Long    '//中心x座標
    Dim SETT_GAUGE_start_y(50) As Long
    Dim SETT_GAUGE_len(50) As Long
    Dim SETT_GAUGE_COLOR_R(50) As Integer  '//色
    Dim SETT_GAUGE_COLOR_G(50) As Integer  '//色
    Dim SETT_GAUGE_COLOR_B(50) As Integer  '//色
    Dim SETT_GAUGE_gul_gi(50) As Integer
    Dim SETT_GAUGE_LINE_ST(50) As Integer

    ''' <summary>
    ''' Returns at once unless MAIN_DISP_FLAG is 1. Pens, brushes and fonts are created and disposed
    ''' inside each iteration, so nothing is kept between paints.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim i As Integer

        If MAIN_DISP_FLAG <> 1 Then
            Exit Sub
        End If

        For i = 0 To 30
            If SETT_GAUGE_VISIBLE(i) = 1 Then
                Dim GAI As Double
                GAI = GRA_GAUGE(i)
                If GAI < SETT_GAUGE_min_value(i) Then
                    GAI = SETT_GAUGE_min_value(i)
                End If
                If GAI > SETT_GAUGE_max_value(i) Then
                    GAI = SETT_GAUGE_max_value(i)
                End If
                ' The value is clamped to [min, max] and shifted so that 0 means min. Every mode
                ' below divides by max minus min, so a slot's two limits must differ.
                GAI = GAI - SETT_GAUGE_min_value(i)

                If SETT_GAUGE_mode(i) = 0 Or SETT_GAUGE_mode(i) = 1 Or SETT_GAUGE_mode(i) = 2 Or SETT_GAUGE_mode(i) = 6 Then  '//針の場合
                    If SETT_GAUGE_mode(i) = 0 Then  '//目盛り300°
                        ' Angles are degrees clockwise from straight up, because x uses sin and y
                        ' subtracts cos in screen coordinates. For min 0, max 100: a value of 0
                        ' gives 210 (lower left), 50 gives 360 (straight up) and 100 gives 510,
                        ' which is the same as 150 (lower right).
                        GAI = (GAI * 300) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i)) + 210
                    End If
                    If SETT_GAUGE_mode(i) = 1 Then  '//目盛り150°
                        GAI = (GAI * 150) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i)) + 195
                    End If
                    If SETT_GAUGE_mode(i) = 2 Then  '//目盛り150°
                        ' Adding 180 turns the left-hand 195 to 345 sweep of mode 1 into a
                        ' right-hand sweep from 15 to 165 degrees.
                        GAI = (GAI * 150) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i)) + 195 + 180
                    End If
                    If SETT_GAUGE_mode(i) = 6 Then  '//目盛り真意数値
                        ' The sweep runs from the file's start angle to its end angle. With start
                        ' 0, end 90 and a value halfway through the range, the needle points at 45
                        ' degrees.
                        GAI = (GAI * (SETT_GAUGE_mode_end(i) - SETT_GAUGE_mode_start(i))) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i)) + SETT_GAUGE_mode_start(i)
                    End If

                    GAI = (GAI * 3.141592) / 180

                    Dim axPos As Integer
                    Dim ayPos As Integer
                    Dim bxPos As Integer
                    Dim byPos As Integer

                    ' The needle runs from radius LINE_ST to radius len about the centre, so a
                    ' nonzero LINE_ST leaves the hub empty. Doubles are rounded when stored in
                    ' these Integer variables.
                    axPos = SETT_GAUGE_start_x(i) + Math.Sin(GAI) * SETT_GAUGE_LINE_ST(i)
                    ayPos = SETT_GAUGE_start_y(i) - Math.Cos(GAI) * SETT_GAUGE_LINE_ST(i)

                    bxPos = SETT_GAUGE_start_x(i) + Math.Sin(GAI) * SETT_GAUGE_len(i)
                    byPos = SETT_GAUGE_start_y(i) - Math.Cos(GAI) * SETT_GAUGE_len(i)

                    Dim c As System.Drawing.Color
                    c = System.Drawing.Color.FromArgb(SETT_GAUGE_COLOR_R(i), SETT_GAUGE_COLOR_G(i), SETT_GAUGE_COLOR_B(i))

                    Dim pen As System.Drawing.Pen
                    pen = New System.Drawing.Pen(c, SETT_GAUGE_gul_gi(i))
                    e.Graphics.DrawLine(pen, axPos, ayPos, bxPos, byPos)
                    pen.Dispose()
                Else
                    If SETT_GAUGE_mode(i) = 3 Then  '//棒グラフの場合
                        Dim lw As Integer
                        Dim lh As Integer
                        Dim lx As Integer
                        Dim ly As Integer

                        lw = SETT_GAUGE_gul_gi(i)
                        ' The bar's length scales with the value: for len 200 and range 0 to 100,
                        ' a value of 25 gives 50 pixels. It is passed as the rectangle's width, so
                        ' the bar grows rightward from start_x, with gul_gi as its thickness.
                        lh = (GAI * SETT_GAUGE_len(i)) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i))
                        lx = SETT_GAUGE_start_x(i)
                        ly = SETT_GAUGE_start_y(i)

                        Dim c As System.Drawing.Color
                        Dim brush As System.Drawing.SolidBrush

                        c = System.Drawing.Color.FromArgb(SETT_GAUGE_COLOR_R(i), SETT_GAUGE_COLOR_G(i), SETT_GAUGE_COLOR_B(i))
                        brush = New System.Drawing.SolidBrush(c)
                        e.Graphics.FillRectangle(brush, lx, ly, lh, lw)
                        brush.Dispose()

                    End If

                    If SETT_GAUGE_mode(i) = 4 Then  '//棒グラフの場合
                        Dim lw As Integer
                        Dim lh As Integer
                        Dim lx As Integer
                        Dim ly As Integer

                        lw = SETT_GAUGE_gul_gi(i)
                        ' Vertical bar growing upward. Its top edge rises by the scaled value and
                        ' its height equals that same amount, so the bottom stays fixed at
                        ' start_y.
                        ly = SETT_GAUGE_start_y(i) - (GAI * SETT_GAUGE_len(i)) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i))
                        lx = SETT_GAUGE_start_x(i)
                        lh = (GAI * SETT_GAUGE_len(i)) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i))

                        Dim c As System.Drawing.Color
                        Dim brush As System.Drawing.SolidBrush

                        c = System.Drawing.Color.FromArgb(SETT_GAUGE_COLOR_R(i), SETT_GAUGE_COLOR_G(i), SETT_GAUGE_COLOR_B(i))
                        brush = New System.Drawing.SolidBrush(c)
                        e.Graphics.FillRectangle(brush, lx, ly, lw, lh)
                        brush.Dispose()
                    End If

                    If SETT_GAUGE_mode(i) = 5 Then  '//棒グラフの場合
                        Dim lw As Integer
                        Dim lh As Integer
                        Dim lx As Integer
                        Dim ly As Integer

                        lw = SETT_GAUGE_gul_gi(i)
                        ly = SETT_GAUGE_start_y(i) - (GAI * SETT_GAUGE_len(i)) / (SETT_GAUGE_max_value(i) - SETT_GAUGE_min_value(i))
                        lx = SETT_GAUGE_start_x(i)
                        ' This variant draws a marker of fixed 20-pixel height whose top moves up
                        ' with the value, rather than a filled bar.
                        lh = 20

                        Dim c As System.Drawing.Color
                        Dim brush As System.Drawing.SolidBrush

                        c = System.Drawing.Color.FromArgb(SETT_GAUGE_COLOR_R(i), SETT_GAUGE_COLOR_G(i), SETT_GAUGE_COLOR_B(i))
                        brush = New System.Drawing.SolidBrush(c)
                        e.Graphics.FillRectangle(brush, lx, ly, lw, lh)
                        brush.Dispose()
                    End If
                End If
            End If

            If TXT_VISIBLE(i) = 1 Then
                Dim p As System.Drawing.Font
                Dim brush As System.Drawing.SolidBrush

                ' The font name from the skin file is used only when XP_PLAFORM is 1. Otherwise
                ' the text is drawn in Tahoma at the same size.
                If XP_PLAFORM = 1 Then
                    p = New System.Drawing.Font(TXT_PONT_NAME(i), TXT_PONT_SIZE(i), Drawing.FontStyle.Bold)  '//フォントと大きさを指定
                Else
                    p = New System.Drawing.Font("tahoma", TXT_PONT_SIZE(i), Drawing.FontStyle.Bold)  '//フォントと大きさを指定
                End If

                Dim color As System.Drawing.Color
                color = System.Drawing.Color.FromArgb(TXT_PONT_R(i), TXT_PONT_G(i), TXT_PONT_B(i))
                brush = New System.Drawing.SolidBrush(color)  '//ブラシを作成

                e.Graphics.DrawString(TXT_GAUGE(i), p, brush, TXT_LEFT_POSI(i), TXT_TOP_POSI(i))  '//指定位置に文字列を描画
                p.Dispose()
                brush.Dispose()
            End If

        Next i
    End Sub

    '//XYサイズダイアル情報をファイルからロード()
    Sub FILE_SE_KIN_LOAD(ByRef filename1 As String)
        Dim i As Integer

        Dim ts As System.IO.StreamReader
        ' The reader is opened before the Try, so a missing file throws without reaching the
        ' Finally. Once it is open, the Finally closes it even if parsing fails.
        ts = New System.IO.StreamReader(sett.CUR_PATH & filename1)
        Try

            Dim letx As String
            letx = ts.ReadLine

            letx = ts.ReadLine
            letx = ts.ReadLine
            ' A saved position beyond the primary screen's working area is reset to 0 so the
            ' window cannot open off-screen.
            If Val(letx) > Screen.PrimaryScreen.WorkingArea.Width Then '//右位置
                Me.Left = 0
            Else
                Me.Left = Val(letx)
            End If

            letx = ts.ReadLine
            letx = ts.ReadLine
            If Val(letx) > Screen.PrimaryScreen.WorkingArea.Height Then  '//右位置
                Me.Top = 0
            Else
                Me.Top = Val(letx)
            End If


            PictureBox1.Left = 0
            PictureBox1.Top = 0


            letx = ts.ReadLine
            letx = ts.ReadLine
            Me.Width = Val(letx)
            PictureBox1.Width = Val(letx)

            letx = ts.ReadLine
            letx = ts.ReadLine
            Me.Height = Val(letx)
            PictureBox1.Height = Val(letx)


            letx = ts.ReadLine
            letx = ts.ReadLine
            Dim img As System.Drawing.Bitmap
            img = New System.Drawing.Bitmap(sett.CUR_PATH & letx)
            PictureBox1.Image = img


            ' Fit-to-screen applies only when the window sits at Left 0. For an 800x480 skin on a
            ' 1920x1080 screen, XX is 2.4 and YY is 2.25. The image is stretched and every slot
            ' coordinate read afterwards is scaled by the same factors.
            If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                XX = Screen.PrimaryScreen.Bounds.Width / Me.Width
                YY = Screen.PrimaryScreen.Bounds.Height / Me.Height
                Me.Width = Screen.PrimaryScreen.Bounds.Width
                PictureBox1.Width = Screen.PrimaryScreen.Bounds.Width
                Me.Height = Screen.PrimaryScreen.Bounds.Height
                PictureBox1.Height = Screen.PrimaryScreen.Bounds.Height
                PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            End If

            letx = ts.ReadLine
            letx = ts.ReadLine
            If Val(letx) > Screen.PrimaryScreen.WorkingArea.Width Then '//右位置
            End If

            letx = ts.ReadLine
            letx = ts.ReadLine
            If Val(letx) > Screen.PrimaryScreen.WorkingArea.Width Then
            End If

            letx = ts.ReadLine
            letx = ts.ReadLine


            ' Reads at most 31 slot records. An empty line ends the list early; at end of file
            ' ReadLine returns Nothing, whose Len is also 0, so that stops the loop too.
            For i = 0 To 30
                letx = ts.ReadLine
                If Len(letx) < 1 Then '//終了
                    Exit For
                End If

                '//名前
                letx = ts.ReadLine

                '//テキストタイトル
                letx = ts.ReadLine
                '//可視
                letx = ts.ReadLine
                TXT_VISIBLE(i) = Val(letx)

                letx = ts.ReadLine
                letx = ts.ReadLine
                TXT_LEFT_POSI(i) = Val(letx)

                If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                    ' With fit-to-screen, horizontal positions scale by XX and vertical ones by
                    ' YY. Sizes such as font size, line width and needle length always use XX.
                    TXT_LEFT_POSI(i) = TXT_LEFT_POSI(i) * XX
                End If



                letx = ts.ReadLine
                letx = ts.ReadLine
                TXT_TOP_POSI(i) = Val(letx)
                If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                    TXT_TOP_POSI(i) = TXT_TOP_POSI(i) * YY
                End If

                letx = ts.ReadLine
                letx = ts.ReadLine
                TXT_PONT_NAME(i) = letx

                letx = ts.ReadLine
                letx = ts.ReadLine
                TXT_PONT_SIZE(i) = Val(letx)
                If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                    TXT_PONT_SIZE(i) = TXT_PONT_SIZE(i) * XX
                End If

                letx = ts.ReadLine
                ' Each colour takes one label line followed by three bare lines for red, green and
                ' blue.
                TXT_PONT_R(i) = Val(ts.ReadLine)
                TXT_PONT_G(i) = Val(ts.ReadLine)
                TXT_PONT_B(i) = Val(ts.ReadLine)

                '//名前
                letx = ts.ReadLine
                letx = ts.ReadLine

                letx = ts.ReadLine
                letx = ts.ReadLine
                SETT_GAUGE_VISIBLE(i) = Val(letx)
                letx = ts.ReadLine
                letx = ts.ReadLine

                Dim sp_s() As String
                ' The mode line is space-separated. Only mode 6 reads two more fields, the start
                ' and end angles in degrees, for example "6 0 90".
                sp_s = letx.Split(" "c)

                SETT_GAUGE_mode(i) = Val(sp_s(0))
                If SETT_GAUGE_mode(i) = 6 Then
                    SETT_GAUGE_mode_start(i) = Val(sp_s(1))
                    SETT_GAUGE_mode_end(i) = Val(sp_s(2))
                End If


                letx = ts.ReadLine
                letx = ts.ReadLine
                SETT_GAUGE_max_value(i) = Val(letx)
                letx = ts.ReadLine
                letx = ts.ReadLine
                SETT_GAUGE_min_value(i) = Val(letx)

                letx = ts.ReadLine
                SETT_GAUGE_COLOR_R(i) = Val(ts.ReadLine)
                SETT_GAUGE_COLOR_G(i) = Val(ts.ReadLine)
                SETT_GAUGE_COLOR_B(i) = Val(ts.ReadLine)

                letx = ts.ReadLine
                letx = ts.ReadLine
                SETT_GAUGE_gul_gi(i) = Val(letx)
                If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                    SETT_GAUGE_gul_gi(i) = SETT_GAUGE_gul_gi(i) * XX
                End If

                letx = ts.ReadLine
                letx = ts.ReadLine


                Dim sp_ss() As String
                sp_ss = letx.Split(" "c)

                ' A first field of 999 marks an extended form, "999 inner outer". For example,
                ' "999 30 120" draws the needle from radius 30 out to 120. Any other value is the
                ' outer length, with the needle starting at the centre.
                SETT_GAUGE_len(i) = Val(sp_ss(0))

                SETT_GAUGE_LINE_ST(i) = 0
                If SETT_GAUGE_len(i) = 999 Then
                    SETT_GAUGE_LINE_ST(i) = Val(sp_ss(1))
                    SETT_GAUGE_len(i) = Val(sp_ss(2))
                End If


                If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                    SETT_GAUGE_LINE_ST(i) = SETT_GAUGE_LINE_ST(i) * XX
                    SETT_GAUGE_len(i) = SETT_GAUGE_len(i) * XX
                End If

                letx = ts.ReadLine
                letx = ts.ReadLine
                SETT_GAUGE_start_x(i) = Val(letx)
                If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                    SETT_GAUGE_start_x(i) = SETT_GAUGE_start_x(i) * XX
                End If

                letx = ts.ReadLine
                letx = ts.ReadLine
                SETT_GAUGE_start_y(i) = Val(letx)
                If SKIN_MONI_FIT = 1 And Me.Left = 0 Then
                    SETT_GAUGE_start_y(i) = SETT_GAUGE_start_y(i) * YY
                End If

            Next i
        Finally
            ts.Close()
        End Try
    End Sub

    Private Sub gauge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exactly one of the four skin files is loaded, selected by GAUGE_MODE. With any other
        ' value the arrays stay zero, so no slot is visible.
        If GAUGE_MODE = 0 Then
            FILE_SE_KIN_LOAD(sett.SKIN_FILE_NAME_0)
        End If

        If GAUGE_MODE = 1 Then
            FILE_SE_KIN_LOAD(sett.SKIN_FILE_NAME_1)
        End If


        If GAUGE_MODE = 2 Then
            FILE_SE_KIN_LOAD(sett.SKIN_FILE_NAME_2)
        End If

        If GAUGE_MODE = 3 Then
            FILE_SE_KIN_LOAD(sett.SKIN_FILE_NAME_3)
        End If
    End Sub


    ''' <summary>
    ''' Returns to Form1 and hides this window. Clearing MAIN_DISP_FLAG makes any later Paint exit
    ''' without drawing.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Beep()
        Form1.Show()
        Me.Hide()
        MAIN_DISP_FLAG = 0
    End Sub


    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If XP_PLAFORM = 1 Then

            If e.Button = Windows.Forms.MouseButtons.Left Then

            End If
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp

    End Sub
End Class
