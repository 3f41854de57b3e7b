Partial Module Module1

    ''' <summary>
    ''' Connection and polling state machine. Each call does at most one step and then returns.
    ''' LOOP_SEQ_NUM keeps the stage between calls, so the caller must keep calling this method.
    ''' Stages 0 to 11 find and initialise the adapter, and stage 12 polls from then on. Every wait
    ''' is counted in calls rather than in time, so its real length depends on how often the method
    ''' is called.
    ''' </summary>
    Public Sub test_func()
        Dim err_flag As Byte
        ' Any runtime error jumps to serial_post_out, for example opening a missing port or
        ' writing to a closed one. That handler sets err_flag and resumes at the next statement. A
        ' failed serial call therefore never stops the sequence, and the stage still advances.
        On Error GoTo serial_post_out
        ' Once connected, this jumps straight to polling. None of the set-up stages below match
        ' 12, so the jump only saves their tests.
        If LOOP_SEQ_NUM = 12 Then GoTo loop_start
        ' Stage 0 runs on every connection attempt. A pending fault-code request is dropped here,
        ' so a request made before a lost connection is not sent after it.
        If LOOP_SEQ_NUM = 0 Then
            ' Clearing the flag also matters for polling. While it is not 0, the reply limits
            ' during polling are the longer ones. A new connection therefore starts with the short
            ' limits, even if a fault-code request was pending when the old link was lost.
            DTC_detect_code_03_flag = 0
            ' DTC_CODE_STOP is called on every attempt, including the first one after start-up and
            ' every retry during a port scan. It runs before the port is named or opened.
            Form12.DTC_CODE_STOP()
            ' HEAD_STRING is the prefix of every status text this method writes to label slot 1.
            ' It is set here, before the first of those texts is built.
            HEAD_STRING = "상태:"
            ' Modes 1 and 2 use the configured port name as it is. Any other mode builds the name
            ' from the scan index.
            If SET_SERIAL_PORT_MODE = 1 Or SET_SERIAL_PORT_MODE = 2 Then
                Form1.SerialPort1.PortName = SET_SERIAL_PORT_NAME
            Else
                ' + binds tighter than &, so the index is added first. SET_SERIAL_PORT = 0 gives
                ' "COM1", and 40 gives "COM41".
                Form1.SerialPort1.PortName = "COM" & SET_SERIAL_PORT + 1
            End If
            ' Form1's panel draws label slot 1 only while the slot is non-empty. The FANEL_REFSH
            ' call below asks for the redraw at once, so the port being tried shows while the slow
            ' waits run.
            MY_LABEL_TXT(1) = HEAD_STRING & " " & Form1.SerialPort1.PortName & " 에 OBD 연결검색중"
            Form1.FANEL_REFSH()
            err_flag = 0
            ' Only adapter types 0 and 1 open the port here.
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                ' Bluetooth is chosen only by the value 1. Any other value of BT_MODE_CHECK takes
                ' the wired branch here and in the later stages that test it against 1.
                If BT_MODE_CHECK = 1 Then
                    ' Bluetooth links are opened once at 115200 and stay open through the whole
                    ' set-up.
                    Form1.SerialPort1.BaudRate = 115200
                    Form1.SerialPort1.Open()
                Else
                    ' Wired adapters get atcm00 at 57600 first. They are then reopened at 9600 at
                    ' stage 101 before the reset.
                    Form1.SerialPort1.BaudRate = 57600
                    Form1.SerialPort1.Open()
                    ' atcm00 is written straight after Open, with no wait. Nothing in the later
                    ' set-up stages reads its reply before the port is closed at stage 101.
                    Form1.SerialPort1.Write("atcm00" & vbCr)
                End If
            End If
            ' The move to stage 100 happens even when Open throws, because the handler resumes at
            ' the next statement. A missing port is only found out at stage 2, when no adapter
            ' reply is there to match.
            LOOP_SEQ_NUM = 100
            Exit Sub
        End If
        ' This is a settle delay after opening: 400 calls on Bluetooth, 50 when wired. Other
        ' adapter types skip it and fall into stage 101 in the same call.
        If LOOP_SEQ_NUM = 100 Then
            ' Types 0 and 1 count calls here. The test is for more than 50 or 400, so the move to
            ' stage 101 comes on the 51st wired call or the 401st Bluetooth call after entry.
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                LOOP_SEQ_COUNT = LOOP_SEQ_COUNT + 1
                If BT_MODE_CHECK = 1 Then
                    If LOOP_SEQ_COUNT > 400 Then
                        LOOP_SEQ_COUNT = 0
                        LOOP_SEQ_NUM = 101
                    End If
                    Exit Sub
                End If
                If LOOP_SEQ_COUNT > 50 Then
                    LOOP_SEQ_COUNT = 0
                    LOOP_SEQ_NUM = 101
                End If
                Exit Sub
            Else
                ' Other adapter types never count here. They set 101 and drop into the next test
                ' in this same call, so their stage 101 runs without any delay after stage 0.
                LOOP_SEQ_NUM = 101
            End If
        End If
        ' For Bluetooth there is no Exit Sub after atz. Stage 102 therefore also runs in this same
        ' call and takes its first count here.
        If LOOP_SEQ_NUM = 101 Then
            ' The stage is moved before any port call in this block. A Close, Open or Write that
            ' throws still leaves the next call at stage 102, and the atz wait still runs.
            LOOP_SEQ_NUM = 102
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                If BT_MODE_CHECK <> 1 Then
                    ' Only the wired port opened at 57600 in stage 0 is closed. The Open below
                    ' then starts it again at 9600, and that speed is used for the whole atz
                    ' exchange and the init commands.
                    Form1.SerialPort1.Close()
                End If
            End If
            If BT_MODE_CHECK = 1 Then
                Form1.SerialPort1.Write("atz" & vbCr)
            Else
                ' Wired adapters are reopened at 9600 before atz. The Bluetooth link stays open at
                ' the speed it was opened with.
                Form1.SerialPort1.BaudRate = 9600
                Form1.SerialPort1.Open()
                Form1.SerialPort1.Write("atz" & vbCr)
                Exit Sub
            End If
        End If
        ' This waits for the reply to atz: 400 calls on Bluetooth, 50 when wired.
        If LOOP_SEQ_NUM = 102 Then
            LOOP_SEQ_COUNT = LOOP_SEQ_COUNT + 1
            ' The failure text is shown at call 25, while the wait is still running. The reply is
            ' only judged at stage 2, which overwrites this text on success.
            If LOOP_SEQ_COUNT = 25 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " " & Form1.SerialPort1.PortName & " 에 OBD 검색실패"
                Form1.FANEL_REFSH()
            End If
            If BT_MODE_CHECK = 1 Then
                If LOOP_SEQ_COUNT > 400 Then
                    LOOP_SEQ_COUNT = 0
                    LOOP_SEQ_NUM = 2
                End If
                Exit Sub
            Else
                If LOOP_SEQ_COUNT > 50 Then
                    LOOP_SEQ_COUNT = 0
                    LOOP_SEQ_NUM = 2
                End If
                Exit Sub
            End If
        End If
        ' Stage 2 judges the reply to atz. Types 0 and 1 need the reply to contain "ELM323 v2.2",
        ' unless emulation mode is on, which accepts without looking. Other types accept any reply
        ' that contains "ELM".
        If LOOP_SEQ_NUM = 2 Then
            ' Cleared first, so a read that fails leaves no reply from an earlier port to judge.
            in_string = ""
            ' ReadExisting takes all the text received so far as one string. The tests below look
            ' for the version text anywhere in it, so other reply text before or after it does not
            ' matter.
            in_string = Form1.SerialPort1.ReadExisting()
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                If EMUL_MODE_FLAG = 1 Then
                    MY_LABEL_TXT(1) = HEAD_STRING & " " & Form1.SerialPort1.PortName & " 가상 동작 모드"
                    Form1.FANEL_REFSH()
                    LOOP_SEQ_NUM = 3
                    Exit Sub
                End If
                ' For types 0 and 1, a reply that names any other version fails this test, even if
                ' it contains "ELM". The port is then closed and, in scan mode 0, the next index
                ' is tried.
                If InStr(1, in_string, "ELM323 v2.2") <> 0 Then
                    MY_LABEL_TXT(1) = HEAD_STRING & " " & Form1.SerialPort1.PortName & " 에 OBD 검색성공"
                    Form1.FANEL_REFSH()
                    LOOP_SEQ_NUM = 3
                    Exit Sub
                End If
            Else
                ' Emulation does not help here. Types other than 0 and 1 still need "ELM"
                ' somewhere in the reply, whatever EMUL_MODE_FLAG holds.
                If InStr(1, in_string, "ELM") <> 0 Then
                    LOOP_SEQ_NUM = 3
                    Exit Sub
                End If
            End If
            ' If the reply does not match, the port is closed and the next call starts again at
            ' stage 0.
            Form1.SerialPort1.Close()
            ' The index only moves on in scan mode 0. It walks from 0 to 40 (COM1 to COM41) and
            ' then wraps back to 0. Modes 1 and 2 keep retrying the same named port.
            If SET_SERIAL_PORT_MODE = 0 Then
                SET_SERIAL_PORT = SET_SERIAL_PORT + 1
                If SET_SERIAL_PORT > 40 Then
                    SET_SERIAL_PORT = 0
                End If
            End If
            ' For types 0 and 1, a port that gives no matching reply costs 105 calls when wired: 1
            ' at stage 0, 51 at stage 100, 1 at stage 101, 51 at stage 102 and 1 here. On
            ' Bluetooth it costs 804 calls: 1, 401, then 401 for stages 101 and 102 together, and
            ' 1 here.
            LOOP_SEQ_NUM = 0
            Exit Sub
        End If
        ' Stage 3 only spends one call before the first init command is sent.
        If LOOP_SEQ_NUM = 3 Then
            LOOP_SEQ_NUM = 4
            Exit Sub
        End If
        If LOOP_SEQ_NUM = 4 Then
            ' The init order is: ate0, wait 100 calls, discard the reply, atkk, wait 100, discard,
            ' atcm03, wait 100. Types other than 0 and 1 only send ate0 and wait its 100 calls,
            ' and their later stages fall through.
            Form1.SerialPort1.Write("ate0" & vbCr)
            LOOP_SEQ_NUM = 5
            Exit Sub
        End If
        If LOOP_SEQ_NUM = 5 Then
            ' Every adapter type waits here after ate0. Because the count must exceed 100, the
            ' move to stage 6 comes on the 101st call, and the counter is set back to 0 for the
            ' next wait.
            LOOP_SEQ_COUNT = LOOP_SEQ_COUNT + 1
            If LOOP_SEQ_COUNT > 100 Then
                LOOP_SEQ_COUNT = 0
                LOOP_SEQ_NUM = 6
            End If
            Exit Sub
        End If
        If LOOP_SEQ_NUM = 6 Then
            ' ReadExisting takes everything received so far, and the value is not used. The reply
            ' to ate0 therefore cannot sit in front of later replies.
            in_string = Form1.SerialPort1.ReadExisting()
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                ' atkk is sent only to types 0 and 1. The discarding read just above runs for
                ' every type, so the reply to ate0 is cleared for all of them.
                Form1.SerialPort1.Write("atkk" & vbCr)
            End If
            LOOP_SEQ_NUM = 7
            Exit Sub
        End If
        If LOOP_SEQ_NUM = 7 Then
            LOOP_SEQ_COUNT = LOOP_SEQ_COUNT + 1
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                If LOOP_SEQ_COUNT > 100 Then
                    LOOP_SEQ_COUNT = 0
                    LOOP_SEQ_NUM = 8
                End If
                Exit Sub
            Else
                LOOP_SEQ_NUM = 8
            End If
        End If
        If LOOP_SEQ_NUM = 8 Then
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                ' This first discard comes one call after atkk's wait ends. Stage 9 reads once
                ' more in the next call, so text that arrives in the gap between the two calls is
                ' dropped as well.
                in_string = Form1.SerialPort1.ReadExisting()
            End If
            LOOP_SEQ_NUM = 9
            Exit Sub
        End If
        If LOOP_SEQ_NUM = 9 Then
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                ' Together with the read at stage 8, this clears the reply to atkk before atcm03
                ' is sent.
                in_string = Form1.SerialPort1.ReadExisting()
                ' atcm03 is the last set-up command. Nothing in stages 10 or 11 reads its reply.
                Form1.SerialPort1.Write("atcm03" & vbCr)
            End If
            LOOP_SEQ_NUM = 10
            Exit Sub
        End If
        If LOOP_SEQ_NUM = 10 Then
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                ' After atcm03, types 0 and 1 wait again for 101 calls. Other types do not count
                ' and fall into stage 11 in the same call.
                LOOP_SEQ_COUNT = LOOP_SEQ_COUNT + 1
                If LOOP_SEQ_COUNT > 100 Then
                    LOOP_SEQ_COUNT = 0
                    LOOP_SEQ_NUM = 11
                End If
                Exit Sub
            Else
                LOOP_SEQ_NUM = 11
            End If
        End If
        ' Wired type 0 and 1 adapters are reopened at 57600 for polling. Bluetooth keeps its
        ' 115200 link.
        If LOOP_SEQ_NUM = 11 Then
            If ELM323_COM = 0 Or ELM323_COM = 1 Then
                If BT_MODE_CHECK <> 1 Then
                    ' Closing and reopening at 57600 happens only after atcm03's wait. The wired
                    ' session therefore polls at the speed that stage 0 first used for atcm00, not
                    ' at the 9600 used for the init commands.
                    Form1.SerialPort1.Close()
                    Form1.SerialPort1.BaudRate = 57600
                    Form1.SerialPort1.Open()
                End If
            End If
            ' Polling must start from a clean state. Flag 0 makes the first item send its request.
            ' The empty buffer and zero timeout count keep old bytes and counts out of the first
            ' reply. LOOP_SEQ_COU 0 starts the cycle at its first item.
            LOOP_SEQ_NUM = 12
            LOOP_SEQ_FLAG = 0
            LOOP_IN_BUFF = ""
            REPLY_WAIT_COUNT = 0
            LOOP_SEQ_COU = 0
            ' Polling starts on the next call. Because LOOP_SEQ_NUM is now 12, that call jumps
            ' straight to loop_start and skips every set-up test.
            Exit Sub
        End If

loop_start:
        If LOOP_SEQ_NUM = 12 Then
            ' pp selects which of ten positions shows the 0 in the status text. It moves one place
            ' per completed cycle and wraps back after 9.
            If pp > 9 Then pp = 0
            ' Label slot 1 is rewritten on every polling call, but this method asks for a panel
            ' repaint only at the end of a cycle. COMM_ECU_STAT_DISP may also ask for one. The
            ' marker therefore visibly moves once per completed cycle.
            If pp = 0 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (0.........)"
            End If
            If pp = 1 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (.0........)"
            End If
            If pp = 2 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (..0.......)"
            End If
            If pp = 3 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (...0......)"
            End If
            If pp = 4 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (....0.....)"
            End If
            If pp = 5 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (.....0....)"
            End If
            If pp = 6 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (......0...)"
            End If
            If pp = 7 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (.......0..)"
            End If
            If pp = 8 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (........0.)"
            End If
            If pp = 9 Then
                MY_LABEL_TXT(1) = HEAD_STRING & " (" & Form1.SerialPort1.PortName & "에 통신연결)  (.........0)"
            End If
            ' Type 0 adapters use the block requests at block_poll. All other types poll one
            ' mode-01 item at a time below.
            If ELM323_COM = 0 Then
                ' Type 0 leaves before the handshake below. None of the per-item code runs for it,
                ' item 0 and the link-state decoding included.
                GoTo block_poll
            End If
            ' This is the request/reply handshake shared by every item. LOOP_SEQ_FLAG 0 means the
            ' next enabled item sends its request and returns. LOOP_SEQ_FLAG 1 means a request is
            ' outstanding. Its reply is gathered here across calls, and the item's own block only
            ' parses it once the reply is complete.
            If LOOP_SEQ_FLAG = 1 Then
                ' Each call appends whatever has arrived since the last call. A reply split across
                ' several calls is rebuilt in order before it is judged complete.
                LOOP_IN_BUFF = LOOP_IN_BUFF & Form1.SerialPort1.ReadExisting()
                ' A reply counts as complete only when the last character of the buffer is the ">"
                ' prompt. Emulation mode skips this wait and parses whatever has arrived.
                If EMUL_MODE_FLAG <> 1 AndAlso Mid(LOOP_IN_BUFF, Len(LOOP_IN_BUFF)) <> ">" Then
                    REPLY_WAIT_COUNT = REPLY_WAIT_COUNT + 1
                    ' And binds tighter than Or, so this condition is four separate cases. The
                    ' number of calls allowed without a prompt depends on the link and on
                    ' DTC_detect_code_03_flag. Wired allows 100, or 1000 when the flag is not 0.
                    ' Bluetooth allows 1000, or 2000 when the flag is not 0.
                    If REPLY_WAIT_COUNT > 100 And BT_MODE_CHECK = 0 And DTC_detect_code_03_flag = 0 Or REPLY_WAIT_COUNT > 1000 And BT_MODE_CHECK = 0 And DTC_detect_code_03_flag <> 0 Or REPLY_WAIT_COUNT > 1000 And BT_MODE_CHECK = 1 And DTC_detect_code_03_flag = 0 Or REPLY_WAIT_COUNT > 2000 And BT_MODE_CHECK = 1 And DTC_detect_code_03_flag <> 0 Then
                        ERR_REPEAT += 1
                        ' More than five timeouts in a row close the port and restart detection
                        ' from stage 0. ERR_REPEAT is reset on every complete reply, so only
                        ' consecutive timeouts count.
                        If ERR_REPEAT > 5 Then
                            ERR_REPEAT = 0
                            ' Only the port is closed here. LOOP_SEQ_FLAG, LOOP_IN_BUFF and
                            ' LOOP_SEQ_COU keep their values until stage 11 resets them. After
                            ' reconnection, the cycle therefore restarts at item 0, not at the
                            ' item that timed out.
                            Form1.SerialPort1.Close()
                            LOOP_SEQ_NUM = 0
                            Exit Sub
                        End If
                        ' On a retry, late bytes are read and thrown away so they cannot join the
                        ' next reply. Setting the flag to 0 makes the same item send its request
                        ' again, because LOOP_SEQ_COU is left unchanged.
                        REPLY_WAIT_COUNT = 0
                        LOOP_IN_BUFF = Form1.SerialPort1.ReadExisting()
                        LOOP_IN_BUFF = ""
                        LOOP_SEQ_FLAG = 0
                    End If
                    ' Without a prompt, the call ends here whether or not the limit was reached.
                    ' No item block ever parses a reply that is still arriving.
                    Exit Sub
                Else
                    ' A complete reply clears both counters. The call limit therefore applies to
                    ' one request, and the repeat limit applies to consecutive timeouts.
                    REPLY_WAIT_COUNT = 0
                    ERR_REPEAT = 0
                End If
            End If
            ' IM_IN_STR_DATA is refreshed with the whole accumulated buffer on every call that
            ' gets this far, before any item block runs.
            IM_IN_STR_DATA = LOOP_IN_BUFF
            ' Items are numbered by LOOP_SEQ_COU and tested top to bottom in a single pass. An
            ' item whose MY_CHECK_ENA entry is not 1 is stepped over in the same call, with no
            ' serial traffic. An enabled item takes at least two calls: one to send, then one or
            ' more until its reply is complete.
            If LOOP_SEQ_COU <= 50 Then
                ' Item 0 sends 01FF on this path. Types other than 0 and 1 start at item 1.
                If LOOP_SEQ_COU = 0 Then
                    ' Type 0 has already left for block_poll. Of the two types tested here, only
                    ' type 1 can reach this branch and send 01FF.
                    If ELM323_COM = 0 Or ELM323_COM = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("01FF" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            ' The status comes back as a four-byte value taken from the last eight
                            ' hex digits of the reply. In emulation this read returns 0, because
                            ' only one- and two-byte reads get a value there. It is also the only
                            ' four-byte read in this method, so it alone advances EMUL_MODE_COUNT,
                            ' and the later items of the cycle all show that count's low byte or
                            ' word.
                            kk = IN_DATA_VALUE_READ(4)
                            ' When IN_DATA_CHECK_ERR is 1 after the call, ERR_CHECK takes over and
                            ' the same item is requested again.
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            ' Only the lowest eight bits of the status carry the four link states.
                            ' The function's result of 0 or 1 overwrites kk and is not used again
                            ' before the next item reads a new value. What matters are its effects
                            ' on the labels, the error counter and the forms.
                            kk = COMM_ECU_STAT_DISP(kk)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        ' For types other than 0 and 1, item 0 is skipped without a request. Their
                        ' cycles therefore never call COMM_ECU_STAT_DISP from this method.
                        LOOP_SEQ_COU = 1
                    End If
                End If
                If LOOP_SEQ_COU = 1 Then
                    ' Only the value 1 enables an item; 0 or any other value skips it. The entry
                    ' must not change between an item's send and its parse. If it is cleared in
                    ' between, the pending reply is parsed by the next enabled item as if it were
                    ' its own.
                    If MY_CHECK_ENA(1) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0104" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        ' Flag 1 here means this item's own request has been answered. The send
                        ' branch returns straight after setting the flag, and LOOP_SEQ_COU only
                        ' moves on after a parse.
                        If LOOP_SEQ_FLAG = 1 Then
                            ' A one-byte read takes the last two hex digits of the reply. Digits
                            ' 410480 give 128 and leave 4104 in front, which passes the four-digit
                            ' check unless XP_PLAFORM is 1. Outside emulation the read also
                            ' empties LOOP_IN_BUFF, so the next item gathers its reply from an
                            ' empty buffer.
                            kk = IN_DATA_VALUE_READ(1)
                            ' IN_DATA_CHECK_ERR is tested before anything is shown. A reply with
                            ' the wrong number of leading digits leaves this item's previous text
                            ' and colour on screen while the request is repeated.
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            ' LABEL_COLOR comes from the read just made. It is 1 for a value taken
                            ' from the reply and 2 for an unavailable byte or emulation, and the
                            ' panel draws these in blue and red.
                            MY_CHECK_COLOR(1) = LABEL_COLOR
                            ' This is load as a percentage of 255: kk = 128 gives 50.2%.
                            MY_CHECK_TXT(1) = "가상으로 계산된 엔진부하량= " & Format((kk * 100) / 255, "#0.0") & "%"
                            ' SERIAL_COMM_MAIN_FUNC_2 gets the unrounded percentage, about 50.196
                            ' for kk = 128, while the text shows one decimal.
                            SERIAL_COMM_MAIN_FUNC_2(0, "" & (kk * 100) / 255)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 2 Then
                    If MY_CHECK_ENA(2) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0105" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            ' A byte of &HFE counts as unavailable and comes back as 0. This item
                            ' then shows -40 in red rather than 214, and only the colour tells it
                            ' apart from a real -40.
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(2) = LABEL_COLOR
                            ' The value has an offset of 40: kk = 130 shows 90, and kk = 0 shows
                            ' -40.
                            MY_CHECK_TXT(2) = "Coolant Temp(냉각수온도)= " & kk - 40 & "도"
                            SERIAL_COMM_MAIN_FUNC_2(1, "" & kk - 40)
                            ' Gauge 6 gets the same offset value as text with a degree suffix, for
                            ' example 90°c for kk = 130. The line below gives it the same value as
                            ' a number for the bar.
                            gauge.TXT_GAUGE(6) = Format(kk - 40, "0°c")
                            gauge.GRA_GAUGE(6) = kk - 40
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 3 Then
                    If MY_CHECK_ENA(3) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0106" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(3) = LABEL_COLOR
                            ' Each step is 0.7812% around 128: kk = 128 gives 0.0%, 0 gives
                            ' -100.0%, and 255 gives 99.2%.
                            MY_CHECK_TXT(3) = "짧은 연료공기혼합비율1=" & Format(0.7812 * (kk - 128), "0.0") & "%"
                            ' Items 3 to 6 all use this 0.7812 step around 128. The value passed
                            ' on here is unrounded, 1.5624 for kk = 130, while the text shows 1.6.
                            SERIAL_COMM_MAIN_FUNC_2(2, "" & 0.7812 * (kk - 128))
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 4 Then
                    If MY_CHECK_ENA(4) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0107" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(4) = LABEL_COLOR
                            ' Item 4 uses item 3's formula on its own request. kk = 120 shows
                            ' -6.2, and any byte below 128 gives a negative percentage.
                            MY_CHECK_TXT(4) = "긴 연료공기혼합비율 1=" & Format(0.7812 * (kk - 128), "0.0") & "%"
                            SERIAL_COMM_MAIN_FUNC_2(3, "" & 0.7812 * (kk - 128))
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 5 Then
                    If MY_CHECK_ENA(5) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0108" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(5) = LABEL_COLOR
                            ' kk = 0 shows -100.0. An unavailable byte also comes back as 0, so a
                            ' red -100.0 means no reading rather than a real minimum.
                            MY_CHECK_TXT(5) = "짧은 연료공기혼합비율2=" & Format(0.7812 * (kk - 128), "0.0") & "%"
                            SERIAL_COMM_MAIN_FUNC_2(4, "" & 0.7812 * (kk - 128))
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 6 Then
                    If MY_CHECK_ENA(6) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0109" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(6) = LABEL_COLOR
                            ' Item 6 repeats the same formula. kk = 128 is the midpoint and shows
                            ' 0.0.
                            MY_CHECK_TXT(6) = "긴 연료공기혼합비율 2=" & Format(0.7812 * (kk - 128), "0.0") & "%"
                            SERIAL_COMM_MAIN_FUNC_2(5, "" & 0.7812 * (kk - 128))
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 7 Then
                    If MY_CHECK_ENA(7) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("010A" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(7) = LABEL_COLOR
                            ' Each step is 3 kPa. kk = 100 shows 300, and the largest accepted
                            ' byte, 255, shows 765; 254 is taken as unavailable and shows 0.
                            MY_CHECK_TXT(7) = "가솔린 연료 압력 = " & kk * 3 & " kPa (gauge)"
                            SERIAL_COMM_MAIN_FUNC_2(6, "" & kk * 3)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 8 Then
                    If MY_CHECK_ENA(8) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("010B" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(8) = LABEL_COLOR
                            ' The list line shows kk unchanged, 101 for kk = 101. Gauge 3 and
                            ' gauge 9 show the same reading divided by 100.
                            MY_CHECK_TXT(8) = "MAP 매니폴드 압력(흡기압)=" & kk & " kPa"
                            SERIAL_COMM_MAIN_FUNC_2(7, "" & kk * 1)
                            ' The gauge shows kPa as bar: kk = 101 gives "1.01bar".
                            gauge.TXT_GAUGE(3) = Format(kk / 100, "#0.00") & "bar"
                            gauge.GRA_GAUGE(3) = kk * 1
                            ' Gauge 9 and daltalor.car_inject are shared by four items, each behind
                            ' its own flag: DALTALOR_CHECK_2 here, _0 at item 30, _1 at item 32 and
                            ' _3 at item 59. If several of those flags are 1, the last of those
                            ' items polled in the cycle sets the value.
                            If DALTALOR_CHECK_2 = 1 Then daltalor.car_inject = kk / 100
                            If DALTALOR_CHECK_2 = 1 Then gauge.TXT_GAUGE(9) = Format(kk / 100, "#0.00") & "bar"
                            ' The bar position falls as pressure rises: kk = 100 puts it at 5, and
                            ' kk = 150 puts it at 0.
                            If DALTALOR_CHECK_2 = 1 Then gauge.GRA_GAUGE(9) = 15 - (kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 9 Then
                    If MY_CHECK_ENA(9) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("010c" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            Dim s1 As String
                            ' A two-byte read takes the last four hex digits, high byte first.
                            ' Digits 410C0C80 give &H0C80 = 3200, and the 410C left in front
                            ' passes the four-digit check. An unavailable pair, &HFFFE, comes back
                            ' as 0.
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            ' kk/4 gives rpm: kk = 3200 shows 800 rpm.
                            car_rpm = kk / 4
                            MY_CHECK_COLOR(9) = LABEL_COLOR
                            MY_CHECK_TXT(9) = "엔진 회전수 RPM  = " & kk / 4 & " rpm"
                            SERIAL_COMM_MAIN_FUNC_2(8, "" & kk / 4)
                            ' The value is left-padded with spaces to four characters: 800 becomes
                            ' " 800". Four or more digits are left as they are.
                            s1 = Format(kk / 4, "0")
                            If Len(s1) = 1 Then s1 = "   " & s1
                            If Len(s1) = 2 Then s1 = "  " & s1
                            If Len(s1) = 3 Then s1 = " " & s1
                            gauge.TXT_GAUGE(0) = s1
                            ' Gauge 0's bar gets the plain rpm number, 800 for kk = 3200. Its text
                            ' slot holds the padded string built above.
                            gauge.GRA_GAUGE(0) = kk / 4
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 10 Then
                    If MY_CHECK_ENA(10) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("010d" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            Dim s2 As String
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            ' car_speed keeps the raw byte in km/h with no scaling. An unavailable
                            ' byte sets it to 0, not to the previous speed.
                            car_speed = kk
                            MY_CHECK_COLOR(10) = LABEL_COLOR
                            MY_CHECK_TXT(10) = "자동차 속도 =  " & kk & " km/h"
                            SERIAL_COMM_MAIN_FUNC_2(9, "" & kk * 1)
                            ' One- and two-digit speeds are padded to four characters: 7 becomes "
                            ' 7", and 60 becomes "  60".
                            s2 = Format(kk, "0")
                            If Len(s2) = 1 Then s2 = "   " & s2
                            If Len(s2) = 2 Then s2 = "  " & s2
                            ' Three-digit speeds such as 120 are not padded and stay three
                            ' characters wide. The rpm text above pads three-digit values too.
                            gauge.TXT_GAUGE(1) = s2
                            gauge.GRA_GAUGE(1) = kk * 1
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 11 Then
                    If MY_CHECK_ENA(11) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("010E" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(11) = LABEL_COLOR
                            ' Each step is half a degree, with a -64 offset: kk = 128 gives 0, and
                            ' kk = 140 gives 6.
                            MY_CHECK_TXT(11) = "가솔린 불꽂 점화각도 = " & kk / 2 - 64 & " °"
                            SERIAL_COMM_MAIN_FUNC_2(10, "" & kk / 2 - 64)
                            ' Gauge 7 gets the same value with a degree sign. kk = 100 gives -14°,
                            ' and an unavailable byte gives -64° in the gauge text.
                            gauge.TXT_GAUGE(7) = Format(kk / 2 - 64, "0°")
                            gauge.GRA_GAUGE(7) = kk / 2 - 64
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 12 Then
                    If MY_CHECK_ENA(12) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("010F" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(12) = LABEL_COLOR
                            ' This uses the same -40 offset as item 2. kk = 65 shows 25°c, and an
                            ' unavailable byte shows -40 in red.
                            MY_CHECK_TXT(12) = "흡입공기온도(흡기온도) = " & kk - 40 & "°c"
                            SERIAL_COMM_MAIN_FUNC_2(11, "" & kk - 40)
                            ' Gauge 5 receives this value, while item 2 writes gauge 6 in the same
                            ' format.
                            gauge.TXT_GAUGE(5) = Format(kk - 40, "0°c")
                            gauge.GRA_GAUGE(5) = kk - 40
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 13 Then
                    If MY_CHECK_ENA(13) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0110" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            ' This is a two-byte read in hundredths. kk = 1234 shows 12.34, and an
                            ' unavailable pair comes back as 0 and shows 0 in red.
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(13) = LABEL_COLOR
                            MY_CHECK_TXT(13) = "MAF (흡입공기량센서) = " & kk / 100 & " g/s"
                            SERIAL_COMM_MAIN_FUNC_2(12, "" & kk / 100)
                            ' The gauge text always has two decimals: 12.34 g/s for kk = 1234 and
                            ' 0.00 g/s for 0. The list line prints the plain quotient, so kk =
                            ' 1200 gives just 12 there.
                            gauge.TXT_GAUGE(4) = Format(kk / 100, "0.00 g/s")
                            gauge.GRA_GAUGE(4) = kk / 100
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 14 Then
                    If MY_CHECK_ENA(14) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0111" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(14) = LABEL_COLOR
                            ' kk = 51 shows 20.0 and 255 shows 100.0. The "#0.0" format keeps one
                            ' decimal and at least one integer digit, so 1 shows 0.4.
                            MY_CHECK_TXT(14) = "쓰로틀 위치(엑셀 위치) = " & Format(kk * 100 / 255, "#0.0") & " %"
                            ' Unlike items 1 to 6, this item passes the already formatted text,
                            ' 20.0 for kk = 51, rather than the raw quotient.
                            SERIAL_COMM_MAIN_FUNC_2(13, "" & Format(kk * 100 / 255, "#0.0"))
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 15 Then
                    If MY_CHECK_ENA(15) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0114" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(15) = LABEL_COLOR
                            ' Each step is 5 mV: kk = 180 gives 0.9 V.
                            MY_CHECK_TXT(15) = "산소센서전압(뱅크1,센서1)=" & kk * 0.005 & "V"
                            SERIAL_COMM_MAIN_FUNC_2(14, "" & kk * 0.005)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 16 Then
                    If MY_CHECK_ENA(16) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0115" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(16) = LABEL_COLOR
                            ' This uses the same 5 mV step as item 15. kk = 100 gives 0.5 and an
                            ' unavailable byte gives 0 in red.
                            MY_CHECK_TXT(16) = "산소센서전압(뱅크1,센서2)=" & kk * 0.005 & "V"
                            SERIAL_COMM_MAIN_FUNC_2(15, "" & kk * 0.005)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 17 Then
                    If MY_CHECK_ENA(17) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0118" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(17) = LABEL_COLOR
                            ' Items 17 and 18 repeat the 5 mV step on their own requests. The text
                            ' is not rounded, so kk = 1 prints the product 0.005 in full.
                            MY_CHECK_TXT(17) = "산소센서전압(뱅크2,센서1)=" & kk * 0.005 & "V"
                            SERIAL_COMM_MAIN_FUNC_2(16, "" & kk * 0.005)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 18 Then
                    If MY_CHECK_ENA(18) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0119" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(18) = LABEL_COLOR
                            ' This is the last of the four items with the 5 mV step. The largest
                            ' accepted byte, 255, gives 1.275.
                            MY_CHECK_TXT(18) = "산소센서전압(뱅크2,센서2)=" & kk * 0.005 & "V"
                            SERIAL_COMM_MAIN_FUNC_2(17, "" & kk * 0.005)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                ' Item 19 is a branch rather than a reading. Types 0 and 1 carry on at item 21.
                ' Other types only ever poll items 1 to 18 and then go straight to the fault-code
                ' step at 900.
                If LOOP_SEQ_COU = 19 Then
                    ' In practice only type 1 continues at item 21, because type 0 never reaches
                    ' this path. No item 20 exists, so item 21 follows item 18 directly.
                    If ELM323_COM = 0 Or ELM323_COM = 1 Then
                        LOOP_SEQ_COU = 21
                    Else
                        ' For these other types, if items 1 to 18 are all disabled, one call runs
                        ' from item 0 through 900 to the end of the cycle with no serial traffic,
                        ' unless a fault-code request is pending.
                        LOOP_SEQ_COU = 900
                    End If
                End If
                If LOOP_SEQ_COU = 21 Then
                    If MY_CHECK_ENA(21) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0122" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            ' This is a two-byte read at 0.079 per step. kk = 1000 shows about 79,
                            ' and the text is not rounded.
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(21) = LABEL_COLOR
                            MY_CHECK_TXT(21) = "가솔린 연료레일압력= " & kk * 0.079 & " kPa"
                            SERIAL_COMM_MAIN_FUNC_2(20, "" & kk * 0.079)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 22 Then
                    If MY_CHECK_ENA(22) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0123" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(22) = LABEL_COLOR
                            ' This multiplies two bytes by 10. kk = 3000 shows 30000, and the
                            ' largest accepted pair, &HFFFD, shows 655330.
                            MY_CHECK_TXT(22) = "디젤 연료레일압력= " & kk * 10 & " kPa"
                            SERIAL_COMM_MAIN_FUNC_2(21, "" & kk * 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 23 Then
                    If MY_CHECK_ENA(23) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("012F" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(23) = LABEL_COLOR
                            ' kk = 255 shows 100.0 and 128 shows 50.2. The value passed on below
                            ' is the unrounded quotient.
                            MY_CHECK_TXT(23) = "연료 레벨(연료남은양) = " & Format((100 * kk) / 255, "0.0") & "%"
                            SERIAL_COMM_MAIN_FUNC_2(22, "" & (100 * kk) / 255)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 24 Then
                    If MY_CHECK_ENA(24) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0142" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(24) = LABEL_COLOR
                            ' This converts millivolts to volts: kk = 14200 gives 14.20 V.
                            MY_CHECK_TXT(24) = "ECU 공급 전압(밧데리전압)=" & Format(kk / 1000, "0.00") & "V"
                            SERIAL_COMM_MAIN_FUNC_2(23, "" & kk / 1000)
                            ' "00.00V" keeps two integer digits, so 9.5 V shows as "09.50V".
                            gauge.TXT_GAUGE(2) = Format(kk / 1000, "00.00V")
                            ' Gauge 2's bar gets volts as a number, 14.2 for kk = 14200. The two
                            ' text forms above round to two decimals.
                            gauge.GRA_GAUGE(2) = kk / 1000
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 25 Then
                    If MY_CHECK_ENA(25) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0143" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(25) = LABEL_COLOR
                            ' The text has no Format call. kk = 510 prints 200, but kk = 300
                            ' prints the full fraction of 117.647 with all its decimals.
                            MY_CHECK_TXT(25) = "절대값 엔진부하량 = " & (kk * 100) / 255 & " %"
                            SERIAL_COMM_MAIN_FUNC_2(24, "" & (kk * 100) / 255)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 26 Then
                    If MY_CHECK_ENA(26) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("017E" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(26) = LABEL_COLOR
                            ' kk = 60 shows 20. An unavailable byte shows -40 in red.
                            MY_CHECK_TXT(26) = "LPi 레일 연료온도 = " & (kk - 40) & " 도"
                            SERIAL_COMM_MAIN_FUNC_2(25, "" & (kk - 40))
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 27 Then
                    If MY_CHECK_ENA(27) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("017F" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(27) = LABEL_COLOR
                            ' This divides two bytes by 2000. kk = 4000 shows 2 and kk = 1000
                            ' shows 0.5, with no rounding.
                            MY_CHECK_TXT(27) = "LPi 연료 레일압력 = " & kk / 2000 & " bar"
                            SERIAL_COMM_MAIN_FUNC_2(26, "" & kk / 2000)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 28 Then
                    If MY_CHECK_ENA(28) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("01BF" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(28) = LABEL_COLOR
                            ' kk = 64 shows 25.1 and 255 shows 100.0.
                            MY_CHECK_TXT(28) = "LPi 연료 펌프 구동율= " & Format(kk * 100 / 255, "#0.0") & " %"
                            SERIAL_COMM_MAIN_FUNC_2(27, "" & kk * 100 / 255)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If

                End If
                If LOOP_SEQ_COU = 29 Then
                    If MY_CHECK_ENA(29) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0162" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(29) = LABEL_COLOR
                            MY_CHECK_TXT(29) = "엔진오일 온도= " & kk - 40 & "도"
                            ' The first argument of SERIAL_COMM_MAIN_FUNC_2 is numbered separately
                            ' from the MY_CHECK index (here item 29 passes 40). Renumbering one
                            ' does not renumber the other.
                            SERIAL_COMM_MAIN_FUNC_2(40, "" & kk - 40)
                            ' Gauge 8 gets the offset value as text, 90°c for kk = 130, and as a
                            ' number for the bar.
                            gauge.TXT_GAUGE(8) = Format(kk - 40, "0°c")
                            gauge.GRA_GAUGE(8) = kk - 40
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 30 Then
                    If MY_CHECK_ENA(30) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0163" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(30) = LABEL_COLOR
                            ' This is a two-byte read in tenths. kk = 25 shows 2.5msec, and an
                            ' unavailable pair shows 0 in red.
                            MY_CHECK_TXT(30) = "가솔린 인젝션분사시간=" & kk / 10 & "msec"
                            SERIAL_COMM_MAIN_FUNC_2(41, "" & kk / 10)
                            ' With DALTALOR_CHECK_0 on, car_inject gets the raw count, 25 for kk =
                            ' 25, while gauge 9 shows 2.5. The other three items that can write
                            ' car_inject store scaled values instead.
                            If DALTALOR_CHECK_0 = 1 Then daltalor.car_inject = kk
                            If DALTALOR_CHECK_0 = 1 Then gauge.TXT_GAUGE(9) = Format(kk / 10, "#0.0msec")
                            If DALTALOR_CHECK_0 = 1 Then gauge.GRA_GAUGE(9) = kk / 10
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 31 Then
                    If MY_CHECK_ENA(31) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0164" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(31) = LABEL_COLOR
                            ' kk = 51 shows 20.0. The value passed on below is not rounded.
                            MY_CHECK_TXT(31) = "가솔린 ISC 공회전 밸브= " & Format(kk * 100 / 255, "#0.0") & " %"
                            SERIAL_COMM_MAIN_FUNC_2(42, "" & kk * 100 / 255)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 32 Then
                    If MY_CHECK_ENA(32) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0165" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(32) = LABEL_COLOR
                            ' This is a two-byte read in hundredths. kk = 1500 shows 15.
                            MY_CHECK_TXT(32) = "디젤 연료 인젝션 분사량 = " & kk / 100 & " mcc"
                            SERIAL_COMM_MAIN_FUNC_2(43, "" & kk / 100)
                            If DALTALOR_CHECK_1 = 1 Then daltalor.car_inject = kk / 100
                            If DALTALOR_CHECK_1 = 1 Then gauge.TXT_GAUGE(9) = Format(kk / 100, "#0.00mcc")
                            ' Here the bar is a third of the shown value. kk = 1500 gives the text
                            ' 15.00mcc, car_inject 15 and a bar of 5.
                            If DALTALOR_CHECK_1 = 1 Then gauge.GRA_GAUGE(9) = kk / 300
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 33 Then
                    If MY_CHECK_ENA(33) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0166" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(33) = LABEL_COLOR
                            ' This is a two-byte read in tenths. kk = 145 shows 14.5 V.
                            MY_CHECK_TXT(33) = "디젤 인젝션 구동 전압 = " & kk / 10 & " V"
                            SERIAL_COMM_MAIN_FUNC_2(44, "" & kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 34 Then
                    If MY_CHECK_ENA(34) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0167" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(34) = LABEL_COLOR
                            ' This divides two bytes by 50. kk = 100 shows 2.0 bar, and gauge 22
                            ' gets the same text and the number 2.
                            MY_CHECK_TXT(34) = "터보 부스트압력 = " & Format(kk / 50, "#0.0") & " bar"
                            SERIAL_COMM_MAIN_FUNC_2(45, "" & kk / 50)
                            gauge.TXT_GAUGE(22) = Format(kk / 50, "#0.0") & " bar"
                            gauge.GRA_GAUGE(22) = kk / 50
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 35 Then
                    If MY_CHECK_ENA(35) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0170" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(35) = LABEL_COLOR
                            ' Items 35 to 40 use item 11's half-degree step with the -64 offset.
                            ' kk = 128 shows 0 and kk = 100 shows -14.
                            MY_CHECK_TXT(35) = "가솔린 점화각도 CH1 = " & kk / 2 - 64 & " °"
                            SERIAL_COMM_MAIN_FUNC_2(46, "" & kk / 2 - 64)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 36 Then
                    If MY_CHECK_ENA(36) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0171" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(36) = LABEL_COLOR
                            ' As for every channel in this group, an unavailable byte returns 0
                            ' and shows -64 in red.
                            MY_CHECK_TXT(36) = "가솔린 점화각도 CH2 = " & kk / 2 - 64 & " °"
                            SERIAL_COMM_MAIN_FUNC_2(47, "" & kk / 2 - 64)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 37 Then
                    If MY_CHECK_ENA(37) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0172" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(37) = LABEL_COLOR
                            MY_CHECK_TXT(37) = "가솔린 점화각도 CH3 = " & kk / 2 - 64 & " °"
                            SERIAL_COMM_MAIN_FUNC_2(48, "" & kk / 2 - 64)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 38 Then
                    If MY_CHECK_ENA(38) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0173" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(38) = LABEL_COLOR
                            MY_CHECK_TXT(38) = "가솔린 점화각도 CH4 = " & kk / 2 - 64 & " °"
                            SERIAL_COMM_MAIN_FUNC_2(49, "" & kk / 2 - 64)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 39 Then
                    If MY_CHECK_ENA(39) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0174" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(39) = LABEL_COLOR
                            MY_CHECK_TXT(39) = "가솔린 점화각도 CH5 = " & kk / 2 - 64 & " °"
                            SERIAL_COMM_MAIN_FUNC_2(50, "" & kk / 2 - 64)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 40 Then
                    If MY_CHECK_ENA(40) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0175" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(40) = LABEL_COLOR
                            MY_CHECK_TXT(40) = "가솔린 점화각도 CH6 = " & kk / 2 - 64 & " °"
                            SERIAL_COMM_MAIN_FUNC_2(51, "" & kk / 2 - 64)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 41 Then
                    If MY_CHECK_ENA(41) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0178" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(41) = LABEL_COLOR
                            ' Items 41 to 46 read two bytes in tenths. kk = 35 shows 3.5msec, and
                            ' an unavailable pair shows 0 in red.
                            MY_CHECK_TXT(41) = "가솔린 인젝션분사시간CH1=" & kk / 10 & "msec"
                            SERIAL_COMM_MAIN_FUNC_2(52, "" & kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 42 Then
                    If MY_CHECK_ENA(42) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0179" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(42) = LABEL_COLOR
                            MY_CHECK_TXT(42) = "가솔린 인젝션분사시간CH2=" & kk / 10 & "msec"
                            SERIAL_COMM_MAIN_FUNC_2(53, "" & kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 43 Then
                    If MY_CHECK_ENA(43) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("017A" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(43) = LABEL_COLOR
                            MY_CHECK_TXT(43) = "가솔린 인젝션분사시간CH3=" & kk / 10 & "msec"
                            SERIAL_COMM_MAIN_FUNC_2(54, "" & kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 44 Then
                    If MY_CHECK_ENA(44) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("017B" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(44) = LABEL_COLOR
                            MY_CHECK_TXT(44) = "가솔린 인젝션분사시간CH4=" & kk / 10 & "msec"
                            SERIAL_COMM_MAIN_FUNC_2(55, "" & kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 45 Then
                    If MY_CHECK_ENA(45) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("017C" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(45) = LABEL_COLOR
                            MY_CHECK_TXT(45) = "가솔린 인젝션분사시간CH5=" & kk / 10 & "msec"
                            SERIAL_COMM_MAIN_FUNC_2(56, "" & kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 46 Then
                    If MY_CHECK_ENA(46) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("017D" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(2)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(46) = LABEL_COLOR
                            MY_CHECK_TXT(46) = "가솔린 인젝션분사시간CH6=" & kk / 10 & "msec"
                            SERIAL_COMM_MAIN_FUNC_2(57, "" & kk / 10)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 47 Then
                    If MY_CHECK_ENA(47) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0168" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(47) = LABEL_COLOR
                            ' There is no Format call here. kk = 51 prints 20, while kk = 100
                            ' prints every decimal of 39.2156.
                            MY_CHECK_TXT(47) = "LPG 믹스 메인 듀티 = " & (kk * 100) / 255 & "%"
                            SERIAL_COMM_MAIN_FUNC_2(58, "" & (kk * 100) / 255)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 48 Then
                    If MY_CHECK_ENA(48) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("0169" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(48) = LABEL_COLOR
                            MY_CHECK_TXT(48) = "LPG 믹스 슬로우 듀티 = " & (kk * 100) / 255 & "%"
                            SERIAL_COMM_MAIN_FUNC_2(59, "" & (kk * 100) / 255)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
                If LOOP_SEQ_COU = 49 Then
                    If MY_CHECK_ENA(49) = 1 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("016A" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            kk = IN_DATA_VALUE_READ(1)
                            If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                            MY_CHECK_COLOR(49) = LABEL_COLOR
                            ' This divides by 50 with no rounding. kk = 50 shows 1, and the
                            ' largest accepted byte, 255, shows 5.1.
                            MY_CHECK_TXT(49) = "외부공기압력(대기압) = " & kk / 50 & "bar"
                            SERIAL_COMM_MAIN_FUNC_2(60, "" & kk / 50)
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
            End If
            ' Items from 50 on lie outside the LOOP_SEQ_COU <= 50 test, which only lets calls for
            ' later items skip the earlier tests. Each block still tests its own number, so a
            ' count of 900 passes all of them untouched.
            If LOOP_SEQ_COU = 50 Then
                If MY_CHECK_ENA(50) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("016B" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        ' This is a two-byte read. An unavailable pair comes back as 0 and shows
                        ' -100.00 in red.
                        kk = IN_DATA_VALUE_READ(2)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(50) = LABEL_COLOR
                        ' kk = 32767 gives 0.00%, and kk = 0 gives -100.00%.
                        MY_CHECK_TXT(50) = "가솔린 공연비학습=" & Format((kk * 100) / 32767 - 100, "#0.00") & "%"
                        SERIAL_COMM_MAIN_FUNC_2(61, "" & Format((kk * 100) / 32767 - 100, "#0.00"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 51 Then
                If MY_CHECK_ENA(51) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("016C" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(51) = LABEL_COLOR
                        ' This shows a whole percent. kk = 128 shows 50, and the formatted text is
                        ' also what is passed on.
                        MY_CHECK_TXT(51) = "가솔린 증발가스 듀티=" & Format((kk * 100) / 255, "#0") & "%"
                        SERIAL_COMM_MAIN_FUNC_2(62, "" & Format((kk * 100) / 255, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 52 Then
                If MY_CHECK_ENA(52) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("016D" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(2)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(52) = LABEL_COLOR
                        ' This is a two-byte read in tenths. kk = 125 shows 12.5.
                        MY_CHECK_TXT(52) = "가솔린 점화 제어시간 =" & Format(kk / 10, "#0.0") & "msec"
                        SERIAL_COMM_MAIN_FUNC_2(63, "" & Format(kk / 10, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 53 Then
                If MY_CHECK_ENA(53) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("016E" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(53) = LABEL_COLOR
                        ' This maps 0 to 255 onto 60 to 156: kk = 0 gives 60.0, and kk = 255 gives
                        ' 156.0.
                        MY_CHECK_TXT(53) = "가솔린 캠샤프트 위치 =" & Format(((kk * 96) / 255) + 60, "#0.0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(64, "" & Format(((kk * 96) / 255) + 60, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 54 Then
                If MY_CHECK_ENA(54) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("016F" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(54) = LABEL_COLOR
                        ' kk = 64 shows 25.1 and 255 shows 100.0.
                        MY_CHECK_TXT(54) = "가솔린 CVVT 밸브듀티 =" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(65, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 55 Then
                If MY_CHECK_ENA(55) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0176" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(55) = LABEL_COLOR
                        ' Each step is 5, less 50: kk = 10 gives 0, and kk = 20 gives 50.
                        MY_CHECK_TXT(55) = "가솔린 배기가스온도 =" & Format((kk * 5) - 50, "#0") & " 도"
                        ' An unavailable byte comes back as 0 and shows -50 in red.
                        SERIAL_COMM_MAIN_FUNC_2(66, "" & Format((kk * 5) - 50, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 56 Then
                If MY_CHECK_ENA(56) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A4" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(56) = LABEL_COLOR
                        ' Items 56 and 57 both show the byte as a share of 255. kk = 64 gives
                        ' 25.1.
                        MY_CHECK_TXT(56) = "EGR 엑추에이타듀티=" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(67, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 57 Then
                If MY_CHECK_ENA(57) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B5" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(57) = LABEL_COLOR
                        MY_CHECK_TXT(57) = "EGR 위치센서 =" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(68, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 58 Then
                If MY_CHECK_ENA(58) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B4" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(58) = LABEL_COLOR
                        ' This uses quarter-degree steps. kk = 90 shows 22.5, and 255 shows 63.8.
                        MY_CHECK_TXT(58) = "디젤 연료 분사 각도 = " & Format(kk / 4, "#0.0") & "  °"
                        SERIAL_COMM_MAIN_FUNC_2(69, "" & Format(kk / 4, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 59 Then
                If MY_CHECK_ENA(59) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A0" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(59) = LABEL_COLOR
                        ' kk = 255 shows 100.0 and 51 shows 20.0.
                        MY_CHECK_TXT(59) = "디젤 연료 분사량 = " & Format(((kk * 100) / 255), "#0.0") & " mm^3"
                        SERIAL_COMM_MAIN_FUNC_2(70, "" & Format(((kk * 100) / 255), "#0.0"))
                        ' With DALTALOR_CHECK_3 on, car_inject gets the unrounded percentage, 100
                        ' for kk = 255.
                        If DALTALOR_CHECK_3 = 1 Then daltalor.car_inject = (kk * 100) / 255
                        If DALTALOR_CHECK_3 = 1 Then gauge.TXT_GAUGE(9) = Format(((kk * 100) / 255), "#0.0") & " mm^3"
                        ' The bar runs from 0 to 30 over the byte range. kk = 255 gives 30 and 51
                        ' gives 6.
                        If DALTALOR_CHECK_3 = 1 Then gauge.GRA_GAUGE(9) = (kk * 30) / 255
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 60 Then
                If MY_CHECK_ENA(60) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A1" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(60) = LABEL_COLOR
                        ' Items 60 and 61 both use the 0 to 100 percent scale. kk = 128 shows
                        ' 50.2.
                        MY_CHECK_TXT(60) = "디젤 연료압력조절기(레일)= " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(71, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 61 Then
                If MY_CHECK_ENA(61) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A5" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(61) = LABEL_COLOR
                        MY_CHECK_TXT(61) = "디젤 연료압력조절기(펌프)= " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(72, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 62 Then
                If MY_CHECK_ENA(62) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A2" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(62) = LABEL_COLOR
                        ' kk = 60 shows 20. An unavailable byte shows -40 in red.
                        MY_CHECK_TXT(62) = "디젤 연료 온도센서 = " & kk - 40 & "도"
                        SERIAL_COMM_MAIN_FUNC_2(73, "" & kk - 40)
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 63 Then
                If MY_CHECK_ENA(63) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A3" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(63) = LABEL_COLOR
                        ' kk = 255 shows 3276 and 128 shows 1644.
                        MY_CHECK_TXT(63) = "디젤 실린더당 흡입공기량=" & Format((kk * 3276) / 255, "#0") & "mg/h"
                        SERIAL_COMM_MAIN_FUNC_2(74, "" & Format((kk * 3276) / 255, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 64 Then
                If MY_CHECK_ENA(64) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0177" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(2)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(64) = LABEL_COLOR
                        ' The raw two-byte count is shown in microseconds with no scaling. kk =
                        ' 1500 shows 1500.
                        MY_CHECK_TXT(64) = "디젤 연료분사시간= " & Format(kk, "#0") & " usec"
                        SERIAL_COMM_MAIN_FUNC_2(75, "" & Format(kk, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 65 Then
                If MY_CHECK_ENA(65) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A6" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(65) = LABEL_COLOR
                        ' Items 65 to 67 use the percent scale. kk = 51 shows 20.0.
                        MY_CHECK_TXT(65) = "디젤 VGT 엑추레이타듀티=" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(76, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 66 Then
                If MY_CHECK_ENA(66) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A7" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(66) = LABEL_COLOR
                        MY_CHECK_TXT(66) = "디젤 가변 스월 엑추.듀티 =" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(77, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 67 Then
                If MY_CHECK_ENA(67) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A8" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(67) = LABEL_COLOR
                        MY_CHECK_TXT(67) = "디젤 스로틀 플랩 엑추.듀티=" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(78, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 68 Then
                If MY_CHECK_ENA(68) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01A9" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(68) = LABEL_COLOR
                        ' This scales to 0 to 4.8 V. kk = 255 shows 4.80 and 128 shows 2.41.
                        MY_CHECK_TXT(68) = "디젤 산소 센서 전압 = " & Format((kk * 4.8) / 255, "#0.00") & " V"
                        SERIAL_COMM_MAIN_FUNC_2(79, "" & Format((kk * 4.8) / 255, "#0.00"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 69 Then
                If MY_CHECK_ENA(69) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01AA" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(69) = LABEL_COLOR
                        ' This is quarter steps less 32. kk = 128 shows 0.0 and 200 shows 18.0. kk
                        ' = 0, also the unavailable case, shows -32.0.
                        MY_CHECK_TXT(69) = "디젤 공기 과잉율 = " & Format((kk / 4) - 32, "#0.0") & " %"
                        ' From here the first argument jumps to 140, so items 69 to 87 pass 140 to
                        ' 158.
                        SERIAL_COMM_MAIN_FUNC_2(140, "" & Format((kk / 4) - 32, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 70 Then
                If MY_CHECK_ENA(70) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01AB" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(70) = LABEL_COLOR
                        ' This covers 100 to 1300. kk = 0 shows 100, 51 shows 340 and 255 shows
                        ' 1300.
                        MY_CHECK_TXT(70) = "디젤 산소센서 온도 = " & Format((kk * 1200) / 255 + 100, "#0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(141, "" & Format((kk * 1200) / 255 + 100, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 71 Then
                If MY_CHECK_ENA(71) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01AC" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(71) = LABEL_COLOR
                        MY_CHECK_TXT(71) = "디젤 산소센서 히터 듀티= " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(142, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 72 Then
                If MY_CHECK_ENA(72) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01AD" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(72) = LABEL_COLOR
                        ' Items 71 to 73 use the percent scale. kk = 64 shows 25.1.
                        MY_CHECK_TXT(72) = "디젤 엔진 부하 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(143, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 73 Then
                If MY_CHECK_ENA(73) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01AE" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(73) = LABEL_COLOR
                        MY_CHECK_TXT(73) = "엔진 토크 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(144, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 74 Then
                If MY_CHECK_ENA(74) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01AF" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(74) = LABEL_COLOR
                        ' kk = 255 shows 1999 and 128 shows 1003.
                        MY_CHECK_TXT(74) = "디젤 CPF(DPF)배기유량= " & Format((kk * 1999) / 255, "#0") & "m^3/h"
                        SERIAL_COMM_MAIN_FUNC_2(145, "" & Format((kk * 1999) / 255, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 75 Then
                If MY_CHECK_ENA(75) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B0" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(75) = LABEL_COLOR
                        ' kk = 255 shows 3.2 and 128 shows 1.6.
                        MY_CHECK_TXT(75) = "디젤 CPF(DPF)차압발생량 =" & Format((kk * 3.2) / 255, "#0.0") & "bar"
                        SERIAL_COMM_MAIN_FUNC_2(146, "" & Format((kk * 3.2) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 76 Then
                If MY_CHECK_ENA(76) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B1" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(76) = LABEL_COLOR
                        ' Items 76 and 77 use item 70's range of 100 to 1300, so an unavailable
                        ' byte shows 100 in red.
                        MY_CHECK_TXT(76) = "디젤 VGT 전단온도 = " & Format((kk * 1200) / 255 + 100, "#0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(147, "" & Format((kk * 1200) / 255 + 100, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 77 Then
                If MY_CHECK_ENA(77) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B2" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(77) = LABEL_COLOR
                        MY_CHECK_TXT(77) = "디젤 CPF(DPF)전단온도 = " & Format((kk * 1200) / 255 + 100, "#0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(148, "" & Format((kk * 1200) / 255 + 100, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 78 Then
                If MY_CHECK_ENA(78) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B3" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(78) = LABEL_COLOR
                        ' kk = 255 shows 32.0 and 128 shows 16.1.
                        MY_CHECK_TXT(78) = "디젤 CPF(DPF)전단압력 = " & Format((kk * 32) / 255, "#0.0") & " bar"
                        SERIAL_COMM_MAIN_FUNC_2(149, "" & Format((kk * 32) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 79 Then
                If MY_CHECK_ENA(79) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B6" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(79) = LABEL_COLOR
                        ' This is twice the byte. kk = 100 shows 200.0 and 255 shows 510.0.
                        MY_CHECK_TXT(79) = "디젤 DPF매연 축척비율 = " & Format((kk * 510) / 255, "#0.0") & "%"
                        SERIAL_COMM_MAIN_FUNC_2(150, "" & Format((kk * 510) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 80 Then
                If MY_CHECK_ENA(80) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B7" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(80) = LABEL_COLOR
                        ' kk = 1 shows 26 and 255 shows 6528. Item 83 uses the same scale.
                        MY_CHECK_TXT(80) = "디젤 DPF재생중 운행거리= " & Format((kk * 6528) / 255, "#0") & "km"
                        SERIAL_COMM_MAIN_FUNC_2(151, "" & Format((kk * 6528) / 255, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 81 Then
                If MY_CHECK_ENA(81) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B8" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(81) = LABEL_COLOR
                        ' kk = 1 shows 252 and 255 shows 64256.
                        MY_CHECK_TXT(81) = "디젤 DPF재생후 운행거리=" & Format((kk * 64256) / 255, "#0") & "km"
                        SERIAL_COMM_MAIN_FUNC_2(152, "" & Format((kk * 64256) / 255, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 82 Then
                If MY_CHECK_ENA(82) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01B9" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(82) = LABEL_COLOR
                        ' kk = 255 shows 652 and 128 shows 327.
                        MY_CHECK_TXT(82) = "디젤 DPF 매연 축적량 = " & Format((kk * 652) / 255, "#0") & " g"
                        SERIAL_COMM_MAIN_FUNC_2(153, "" & Format((kk * 652) / 255, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 83 Then
                If MY_CHECK_ENA(83) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01BA" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(83) = LABEL_COLOR
                        MY_CHECK_TXT(83) = "디젤 DPF 요구 공기량 = " & Format((kk * 6528) / 255, "#0") & "mg/st"
                        SERIAL_COMM_MAIN_FUNC_2(154, "" & Format((kk * 6528) / 255, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 84 Then
                If MY_CHECK_ENA(84) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01BB" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(84) = LABEL_COLOR
                        ' kk = 60 shows 20. The formatted text is what is passed on.
                        MY_CHECK_TXT(84) = "디젤 DPF온도제어 설정값 = " & Format(kk - 40, "#0") & "도"
                        SERIAL_COMM_MAIN_FUNC_2(155, "" & Format(kk - 40, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 85 Then
                If MY_CHECK_ENA(85) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01BC" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(85) = LABEL_COLOR
                        ' Each step is 325/127: kk = 127 gives 325, and kk = 254 gives 650.
                        MY_CHECK_TXT(85) = "디젤 DPF 총 재생량 = " & Format((kk * 325) / 127, "#0") & "mg/st"
                        SERIAL_COMM_MAIN_FUNC_2(156, "" & Format((kk * 325) / 127, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 86 Then
                If MY_CHECK_ENA(86) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01BD" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(86) = LABEL_COLOR
                        ' Items 86 and 87 use item 85's 325/127 scale. kk = 1 shows 3.
                        MY_CHECK_TXT(86) = "디젤 DPF능동적 재생량= " & Format((kk * 325) / 127, "#0") & "mg/st"
                        SERIAL_COMM_MAIN_FUNC_2(157, "" & Format((kk * 325) / 127, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            If LOOP_SEQ_COU = 87 Then
                If MY_CHECK_ENA(87) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01BE" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(87) = LABEL_COLOR
                        MY_CHECK_TXT(87) = "디젤 DPF 매연 배출량= " & Format((kk * 325) / 127, "#0") & "mg/st"
                        SERIAL_COMM_MAIN_FUNC_2(158, "" & Format((kk * 325) / 127, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            ' This is a gap between groups: after the last engine item, the count jumps to the
            ' transmission group at 101. The jumps 114 to 121, 131 to 141 and 151 to 900 work the
            ' same way. An item added inside a gap also needs that jump moved past it.
            If LOOP_SEQ_COU = 88 Then LOOP_SEQ_COU = 101

            If LOOP_SEQ_COU = 101 Then
                If MY_CHECK_ENA(101) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0183" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(101) = LABEL_COLOR
                        ' The raw byte is shown with no scaling. Gauge 15 gets it unchanged as
                        ' text and as a number.
                        MY_CHECK_TXT(101) = "미션 기어 위치 = " & kk
                        SERIAL_COMM_MAIN_FUNC_2(81, "" & kk * 1)
                        gauge.TXT_GAUGE(15) = kk * 1
                        gauge.GRA_GAUGE(15) = kk * 1
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If

            End If
            If LOOP_SEQ_COU = 102 Then
                If MY_CHECK_ENA(102) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0184" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        ' Only values 0 to 5 set ff. Any other value leaves it empty.
                        ff = ""
                        If kk = 0 Then ff = "PN"
                        If kk = 1 Then ff = "R."
                        If kk = 2 Then ff = "D."
                        If kk = 3 Then ff = "Sp"
                        ' Values 3, 4 and 5 all give Sp.
                        If kk = 4 Then ff = "Sp"
                        If kk = 5 Then ff = "Sp"
                        MY_CHECK_COLOR(102) = LABEL_COLOR
                        MY_CHECK_TXT(102) = "미션 기어 모드 = " & ff
                        SERIAL_COMM_MAIN_FUNC_2(82, ff)
                        ' Item 104 may replace gauge 14's text with Lk later in the same cycle.
                        ' Its bar still gets the raw mode byte.
                        gauge.TXT_GAUGE(14) = ff
                        gauge.GRA_GAUGE(14) = kk * 1
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 103 Then
                If MY_CHECK_ENA(103) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0185" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(103) = LABEL_COLOR
                        MY_CHECK_TXT(103) = "미션 토크 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(83, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 104 Then
                If MY_CHECK_ENA(104) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0186" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(104) = LABEL_COLOR
                        MY_CHECK_TXT(104) = "미션 댐퍼 클러치 듀티 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(84, "" & Format((kk * 100) / 255, "#0.0"))
                        ' This runs after the gear-mode item has written gauge 14. "Lk" replaces
                        ' that text whenever kk is over 150, for example kk = 151 is about 59.2%.
                        ' Item 104 must stay after item 102 for this to show.
                        If kk > 150 Then gauge.TXT_GAUGE(14) = "Lk"
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 105 Then
                If MY_CHECK_ENA(105) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0187" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(2)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(105) = LABEL_COLOR
                        ' Each step is a quarter rpm, with a -512 offset: kk = 2048 gives 0 rpm,
                        ' and kk = 0 gives -512.
                        MY_CHECK_TXT(105) = "미션 슬립 알피엠 = " & Format((kk / 4) - 512, "#0") & " rpm"
                        SERIAL_COMM_MAIN_FUNC_2(85, "" & Format((kk / 4) - 512, "#0"))
                        ' Gauge 21 gets the whole-rpm text with a unit, 0 rpm for kk = 2048, and
                        ' the same value as a number.
                        gauge.TXT_GAUGE(21) = Format((kk / 4) - 512, "#0") & " rpm"
                        gauge.GRA_GAUGE(21) = (kk / 4) - 512
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 106 Then
                If MY_CHECK_ENA(106) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0182" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(106) = LABEL_COLOR
                        ' kk = 130 shows 90, and gauge 16 gets 90°c.
                        MY_CHECK_TXT(106) = "미션 오일 온도 = " & kk - 40 & "도"
                        SERIAL_COMM_MAIN_FUNC_2(86, "" & kk - 40)
                        gauge.TXT_GAUGE(16) = Format(kk - 40, "0°c")
                        gauge.GRA_GAUGE(16) = kk - 40
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            If LOOP_SEQ_COU = 107 Then
                If MY_CHECK_ENA(107) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0188" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        ' Only values 0 to 6 set ff. Other values leave it empty.
                        ff = ""
                        If kk = 0 Then ff = "MODE A"
                        If kk = 1 Then ff = "MODE B"
                        If kk = 2 Then ff = "MODE C"
                        If kk = 3 Then ff = "MODE D"
                        If kk = 4 Then ff = "MODE E"
                        If kk = 5 Then ff = "MODE F"
                        If kk = 6 Then ff = "MODE G"
                        MY_CHECK_COLOR(107) = LABEL_COLOR
                        MY_CHECK_TXT(107) = "미션 HIVEC 모드 = " & ff
                        SERIAL_COMM_MAIN_FUNC_2(87, ff)
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 108 Then
                If MY_CHECK_ENA(108) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0189" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(108) = LABEL_COLOR
                        ' Items 108 to 113 all use the 0 to 100 percent scale. kk = 64 shows 25.1
                        ' and 255 shows 100.0.
                        MY_CHECK_TXT(108) = "미션 LR 솔레노이드 듀티 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(88, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 109 Then
                If MY_CHECK_ENA(109) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("018A" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(109) = LABEL_COLOR
                        MY_CHECK_TXT(109) = "미션 UD 솔레노이드 듀티 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(89, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 110 Then
                If MY_CHECK_ENA(110) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("018B" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(110) = LABEL_COLOR
                        MY_CHECK_TXT(110) = "미션 2ND 솔레노이드 듀티 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(90, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 111 Then
                If MY_CHECK_ENA(111) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("018C" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(111) = LABEL_COLOR
                        MY_CHECK_TXT(111) = "미션 OD 솔레노이드 듀티 =" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(91, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 112 Then
                If MY_CHECK_ENA(112) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("018D" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(112) = LABEL_COLOR
                        MY_CHECK_TXT(112) = "미션 RED 솔레노이드 듀티=" & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(92, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 113 Then
                If MY_CHECK_ENA(113) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("018E" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(113) = LABEL_COLOR
                        MY_CHECK_TXT(113) = "미션 압력조절 솔레노이드= " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(93, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            ' The transmission items end at 113, so the count skips 114 to 120.
            If LOOP_SEQ_COU = 114 Then LOOP_SEQ_COU = 121

            If LOOP_SEQ_COU = 121 Then
                If MY_CHECK_ENA(121) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0191" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(121) = LABEL_COLOR
                        ' Each step is half a degree, with a -40 offset: kk = 80 gives 0.0, and kk
                        ' = 130 gives 25.0.
                        MY_CHECK_TXT(121) = "공조기 실내온도센서 = " & Format((kk / 2) - 40, "#0.0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(121, "" & Format((kk / 2) - 40, "#0.0"))
                        ' Gauge 17's text rounds to whole degrees, while the list line keeps one
                        ' decimal. kk = 130 gives 25.0 and 25°c.
                        gauge.TXT_GAUGE(17) = Format((kk / 2) - 40, "0°c")
                        gauge.GRA_GAUGE(17) = (kk / 2) - 40
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 122 Then
                If MY_CHECK_ENA(122) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0192" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(122) = LABEL_COLOR
                        ' kk = 50 shows -15.0, and gauge 19 gets the same value.
                        MY_CHECK_TXT(122) = "공조기 외기온도센서 = " & Format((kk / 2) - 40, "#0.0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(122, "" & Format((kk / 2) - 40, "#0.0"))
                        gauge.TXT_GAUGE(19) = Format((kk / 2) - 40, "0°c")
                        gauge.GRA_GAUGE(19) = (kk / 2) - 40
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 123 Then
                If MY_CHECK_ENA(123) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0193" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(123) = LABEL_COLOR
                        ' This uses the same half-degree scale as items 121 and 122, with no
                        ' gauge. An unavailable byte shows -40.0 in red.
                        MY_CHECK_TXT(123) = "에어콘 증발기센서 = " & Format((kk / 2) - 40, "#0.0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(123, "" & Format((kk / 2) - 40, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 124 Then
                If MY_CHECK_ENA(124) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0194" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(124) = LABEL_COLOR
                        ' The byte is shown directly as a percentage. kk = 45 shows 45.0, and
                        ' gauge 18 gets 45.0%.
                        MY_CHECK_TXT(124) = "공조기 습도센서 = " & Format(kk, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(124, "" & Format(kk, "#0.0"))
                        gauge.TXT_GAUGE(18) = Format(kk, "#0.0") & "%"
                        gauge.GRA_GAUGE(18) = kk * 1
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 125 Then
                If MY_CHECK_ENA(125) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0195" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(125) = LABEL_COLOR
                        ' This scales to 0 to 5 V. kk = 51 shows 1.00 and 255 shows 5.00.
                        MY_CHECK_TXT(125) = "공조기 AQS센서 = " & Format((kk * 5) / 255, "#0.00") & " V"
                        SERIAL_COMM_MAIN_FUNC_2(125, "" & Format((kk * 5) / 255, "#0.00"))
                        ' Gauge 20's text keeps only one decimal, 1.0V for kk = 51.
                        gauge.TXT_GAUGE(20) = Format((kk * 5) / 255, "#0.0") & "V"
                        gauge.GRA_GAUGE(20) = (kk * 5) / 255
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 126 Then
                If MY_CHECK_ENA(126) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0196" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(126) = LABEL_COLOR
                        ' This uses item 125's 0 to 5 V scale without a gauge.
                        MY_CHECK_TXT(126) = "공조기 일사량 센서 전압 = " & Format((kk * 5) / 255, "#0.00") & " V"
                        SERIAL_COMM_MAIN_FUNC_2(126, "" & Format((kk * 5) / 255, "#0.00"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            If LOOP_SEQ_COU = 127 Then
                If MY_CHECK_ENA(127) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0197" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(127) = LABEL_COLOR
                        MY_CHECK_TXT(127) = "공조기 에어 믹스 스위치 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(127, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 128 Then
                If MY_CHECK_ENA(128) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0198" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(128) = LABEL_COLOR
                        MY_CHECK_TXT(128) = "공조기 토출구 위치 센서 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(128, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 129 Then
                If MY_CHECK_ENA(129) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0199" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(129) = LABEL_COLOR
                        MY_CHECK_TXT(129) = "공조기 공기 흡입 위치 = " & Format((kk * 100) / 255, "#0.0") & " %"
                        SERIAL_COMM_MAIN_FUNC_2(129, "" & Format((kk * 100) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 130 Then
                If MY_CHECK_ENA(130) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("0190" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(130) = LABEL_COLOR
                        ' This uses the same half-degree scale as item 121. kk = 80 shows 0.0.
                        MY_CHECK_TXT(130) = "공조기 히터수온센서 = " & Format((kk / 2) - 40, "#0.0") & " 도"
                        ' This item passes 120, below the 121 that item 121 passes. The numbers
                        ' here do not follow the item order.
                        SERIAL_COMM_MAIN_FUNC_2(120, "" & Format((kk / 2) - 40, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            ' The climate items end at 130, so the count skips 131 to 140.
            If LOOP_SEQ_COU = 131 Then LOOP_SEQ_COU = 141

            If LOOP_SEQ_COU = 141 Then
                If MY_CHECK_ENA(141) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C0" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(141) = LABEL_COLOR
                        ' The byte is shown as whole km/h with no scaling.
                        MY_CHECK_TXT(141) = "ABS 메인 차속 센서 = " & Format(kk, "#0") & " km/h"
                        SERIAL_COMM_MAIN_FUNC_2(160, "" & Format(kk, "#0"))

                        ' This is a running average in which each new reading gets weight 0.05.
                        ' Starting from 0 with a steady 100 km/h, it reaches 5 after one cycle and
                        ' about 64 after twenty cycles.
                        ABS_speed = ABS_speed * 0.95 + kk * 0.05

                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If

            End If
            If LOOP_SEQ_COU = 142 Then
                If MY_CHECK_ENA(142) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C1" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(142) = LABEL_COLOR
                        MY_CHECK_TXT(142) = "ABS 앞좌측 휠 속도센서 = " & Format(kk, "#0") & " km/h"
                        SERIAL_COMM_MAIN_FUNC_2(161, "" & Format(kk, "#0"))

                        ' This uses the same 5% weighting as ABS_speed. From 80 with a reading of
                        ' 0, the average drops to 76.
                        ABS_speed1 = ABS_speed1 * 0.95 + kk * 0.05

                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            If LOOP_SEQ_COU = 143 Then
                If MY_CHECK_ENA(143) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C2" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(143) = LABEL_COLOR
                        MY_CHECK_TXT(143) = "ABS 앞우측 휠 속도센서 = " & Format(kk, "#0") & " km/h"
                        SERIAL_COMM_MAIN_FUNC_2(162, "" & Format(kk, "#0"))

                        ' This average moves by a twentieth of the gap each cycle. From 0 with a
                        ' steady 40, it reaches 2 after one update.
                        ABS_speed2 = ABS_speed2 * 0.95 + kk * 0.05

                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 144 Then
                If MY_CHECK_ENA(144) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C3" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(144) = LABEL_COLOR
                        MY_CHECK_TXT(144) = "ABS 뒤좌측 휠 속도센서 = " & Format(kk, "#0") & " km/h"
                        SERIAL_COMM_MAIN_FUNC_2(163, "" & Format(kk, "#0"))

                        ' An unavailable byte comes back as 0 and still enters this average,
                        ' pulling it down by 5%.
                        ABS_speed3 = ABS_speed3 * 0.95 + kk * 0.05

                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            If LOOP_SEQ_COU = 145 Then
                If MY_CHECK_ENA(145) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C4" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(145) = LABEL_COLOR
                        MY_CHECK_TXT(145) = "ABS 뒤우측 휠 속도센서 = " & Format(kk, "#0") & " km/h"
                        SERIAL_COMM_MAIN_FUNC_2(164, "" & Format(kk, "#0"))

                        ' The fourth average is updated before the calculation below runs. That
                        ' calculation therefore sees this wheel's latest value together with the
                        ' other averages as they stand.
                        ABS_speed4 = ABS_speed4 * 0.95 + kk * 0.05

                        ' This is only called from the fourth wheel's step, after that wheel's
                        ' average is updated. It only runs when item 145 is enabled and its reply
                        ' has been parsed.
                        ABS_TIEAR_CAL()

                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            If LOOP_SEQ_COU = 146 Then
                If MY_CHECK_ENA(146) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C5" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(146) = LABEL_COLOR
                        ' kk = 255 shows 16.0 and 128 shows 8.0.
                        MY_CHECK_TXT(146) = "ABS 밧데리 전압 = " & Format((kk * 16) / 255, "#0.0") & " V"
                        SERIAL_COMM_MAIN_FUNC_2(165, "" & Format((kk * 16) / 255, "#0.0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 147 Then
                If MY_CHECK_ENA(147) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C6" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(147) = LABEL_COLOR
                        ' Items 147 to 150 show the byte unscaled, in whole units.
                        MY_CHECK_TXT(147) = "ABS 핸들 조향각 센서 = " & Format(kk, "#0") & " 도"
                        SERIAL_COMM_MAIN_FUNC_2(166, "" & Format(kk, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 148 Then
                If MY_CHECK_ENA(148) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C7" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(148) = LABEL_COLOR
                        MY_CHECK_TXT(148) = "ABS 가속도센서 횡가속도 = " & Format(kk, "#0") & " G"
                        SERIAL_COMM_MAIN_FUNC_2(167, "" & Format(kk, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 149 Then
                If MY_CHECK_ENA(149) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C8" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(149) = LABEL_COLOR
                        MY_CHECK_TXT(149) = "ABS 가속도센서 회전속도= " & Format(kk, "#0") & " 도/s"
                        SERIAL_COMM_MAIN_FUNC_2(168, "" & Format(kk, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If
            If LOOP_SEQ_COU = 150 Then
                If MY_CHECK_ENA(150) = 1 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("01C9" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        kk = IN_DATA_VALUE_READ(1)
                        If IN_DATA_CHECK_ERR = 1 Then GoTo ERR_CHECK
                        MY_CHECK_COLOR(150) = LABEL_COLOR
                        MY_CHECK_TXT(150) = "ABS 오일 압력센서= " & Format(kk, "#0") & " bar"
                        SERIAL_COMM_MAIN_FUNC_2(169, "" & Format(kk, "#0"))
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            End If

            ' The ABS items end at 150, so the count goes to the fault-code step.
            If LOOP_SEQ_COU = 151 Then LOOP_SEQ_COU = 900

        Else
            ' A LOOP_SEQ_NUM matched by none of the stages ends up here and the call does nothing.
            ' Nothing in this method moves such a value on.
            GoTo EXIT_END
        End If
dtc_step:
        ' This is the fault-code step, reached once per cycle after the last item.
        ' DTC_detect_code_03_flag 3 sends 03 and passes the reply to DTC_CODE_DISP. Flag 4 sends
        ' 04 for DTC_CODE_CLR, and flag 8 sends 08 for DTC_CODE_CLR_HAK. Any other value skips
        ' straight to 901. A request made mid-cycle therefore waits until the current cycle ends.
        If LOOP_SEQ_COU = 900 Then
            ' DTC_detect_code_03_flag stays non-zero from the moment it is set until this step
            ' clears it. The longer reply limits therefore apply to every item polled while a
            ' request waits, not only to the fault-code reply.
            If DTC_detect_code_03_flag = 3 Then
                If LOOP_SEQ_FLAG = 0 Then
                    Form1.SerialPort1.Write("03" & vbCr)
                    LOOP_SEQ_FLAG = 1
                    Exit Sub
                End If
                If LOOP_SEQ_FLAG = 1 Then
                    ' Form12 gets the whole gathered reply text. Nothing is decoded from it here.
                    Form12.DTC_CODE_DISP(LOOP_IN_BUFF)
                    ' The flag is cleared once the reply is handed over, so each command goes out
                    ' only once.
                    DTC_detect_code_03_flag = 0
                    LOOP_SEQ_FLAG = 0
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            Else
                If DTC_detect_code_03_flag = 4 Then
                    If LOOP_SEQ_FLAG = 0 Then
                        Form1.SerialPort1.Write("04" & vbCr)
                        LOOP_SEQ_FLAG = 1
                        Exit Sub
                    End If
                    If LOOP_SEQ_FLAG = 1 Then
                        Form12.DTC_CODE_CLR(LOOP_IN_BUFF)
                        DTC_detect_code_03_flag = 0
                        LOOP_SEQ_FLAG = 0
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                Else
                    If DTC_detect_code_03_flag = 8 Then
                        If LOOP_SEQ_FLAG = 0 Then
                            Form1.SerialPort1.Write("08" & vbCr)
                            LOOP_SEQ_FLAG = 1
                            Exit Sub
                        End If
                        If LOOP_SEQ_FLAG = 1 Then
                            Form12.DTC_CODE_CLR_HAK(LOOP_IN_BUFF)
                            DTC_detect_code_03_flag = 0
                            LOOP_SEQ_FLAG = 0
                            LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                        End If
                    Else
                        ' A flag value other than 3, 4 or 8 is neither sent nor cleared here.
                        LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                    End If
                End If
            End If
        End If

        ' Nothing happens at 901; it only passes on to the end-of-cycle step.
        If LOOP_SEQ_COU = 901 Then LOOP_SEQ_COU = 999
        ' At the end of the cycle the status marker moves one place and the next call restarts at
        ' item 0. The panels and the gauge picture are redrawn once per cycle rather than once per
        ' item.
        If LOOP_SEQ_COU = 999 Then
            pp = pp + 1
            LOOP_SEQ_COU = 0
            Form1.FANEL_REFSH()
            ' Refresh redraws the gauge picture at once. FANEL_REFSH only invalidates the panel,
            ' which is then painted later.
            gauge.PictureBox1.Refresh()
        End If

        ' This ends the normal path, so the labels below run only when jumped to.
        Exit Sub
' This handles a reply that failed the check in IN_DATA_CHECK_ERR. After more than five such
' replies counted in ERR_REPEAT1, the port is closed and detection restarts. Otherwise flag 0
' makes the same item send again on the next call.
ERR_CHECK:
        ' ERR_REPEAT1 counts replies flagged by IN_DATA_CHECK_ERR. It is kept apart from
        ' ERR_REPEAT, which counts replies whose prompt never arrived.
        ERR_REPEAT1 = ERR_REPEAT1 + 1
        If ERR_REPEAT1 > 5 Then
            ERR_REPEAT1 = 0
            Form1.SerialPort1.Close()
            ' As after timeouts, the handshake flag and item count keep their values until stage
            ' 11 resets them.
            LOOP_SEQ_NUM = 0
            Exit Sub
        End If
        LOOP_SEQ_FLAG = 0
        ' The error mark is cleared so the next reply is judged on its own.
        IN_DATA_CHECK_ERR = 0
EXIT_END:
        Exit Sub
' This handler catches every runtime error in the method. Resume Next carries on with the
' statement after the one that failed.
serial_post_out:
        err_flag = 1
        Resume Next
' This is the block path for type 0 adapters. It sends one ATAL request per group whose mode is
' not 0, in this order: DISP_ECU_MODE, DISP_TCU_MODE, DISP_AUTO_AIR_MODE, DISP_ABS_MODE.
block_poll:
        If LOOP_SEQ_FLAG = 1 Then
            LOOP_IN_BUFF = LOOP_IN_BUFF & Form1.SerialPort1.ReadExisting()
            ' On this path the prompt may appear anywhere in the buffer, unlike the last-character
            ' test on the per-item path. Emulation mode again skips the wait.
            If EMUL_MODE_FLAG <> 1 AndAlso InStr(1, LOOP_IN_BUFF, ">") = 0 Then
                REPLY_WAIT_COUNT = REPLY_WAIT_COUNT + 1
                ' These are the same four call limits as on the per-item path.
                If REPLY_WAIT_COUNT > 100 And BT_MODE_CHECK = 0 And DTC_detect_code_03_flag = 0 Or REPLY_WAIT_COUNT > 1000 And BT_MODE_CHECK = 0 And DTC_detect_code_03_flag <> 0 Or REPLY_WAIT_COUNT > 1000 And BT_MODE_CHECK = 1 And DTC_detect_code_03_flag = 0 Or REPLY_WAIT_COUNT > 2000 And BT_MODE_CHECK = 1 And DTC_detect_code_03_flag <> 0 Then
                    ERR_REPEAT = ERR_REPEAT + 1
                    ' Six timeouts in a row close the port and restart detection. The Exit Sub
                    ' below then ends the call.
                    If ERR_REPEAT > 5 Then
                        ERR_REPEAT = 0
                        Form1.SerialPort1.Close()
                        LOOP_SEQ_NUM = 0
                    Else
                        ' After a timeout, this path keeps the buffer and the flag. It sends a
                        ' bare carriage return and goes on waiting for the same reply.
                        REPLY_WAIT_COUNT = 0
                        Form1.SerialPort1.Write(vbCr)
                        Exit Sub
                    End If
                End If
                Exit Sub
            Else
                ' A reply with a prompt clears both counters, as on the per-item path.
                REPLY_WAIT_COUNT = 0
                ERR_REPEAT = 0
            End If
        End If

        IM_IN_STR_DATA = LOOP_IN_BUFF

        ' Each group is only sent when its mode is not 0, and the mode value picks the ATAL
        ' suffix. LOOP_SEQ_FLAG is set to 1 whether or not one of the Write lines matched.
        If LOOP_SEQ_COU = 0 Then
            ' On this path, LOOP_SEQ_COU values 0 to 3 stand for the four groups, not for the
            ' mode-01 items of the other path.
            If DISP_ECU_MODE <> 0 Then
                If LOOP_SEQ_FLAG = 0 Then
                    If DISP_ECU_MODE = 0 Then Form1.SerialPort1.Write("ATAL0100" & vbCr)
                    If DISP_ECU_MODE = 1 Then Form1.SerialPort1.Write("ATAL0101" & vbCr)
                    If DISP_ECU_MODE = 2 Then Form1.SerialPort1.Write("ATAL0102" & vbCr)
                    If DISP_ECU_MODE = 3 Then Form1.SerialPort1.Write("ATAL0103" & vbCr)
                    If DISP_ECU_MODE = 4 Then Form1.SerialPort1.Write("ATAL0104" & vbCr)
                    If DISP_ECU_MODE = 5 Then Form1.SerialPort1.Write("ATAL0105" & vbCr)
                    LOOP_SEQ_FLAG = 1
                    Exit Sub
                End If
                If LOOP_SEQ_FLAG = 1 Then
                    ' Each group's handler runs only after its prompt has arrived, one or more
                    ' calls after its request was sent.
                    IN_DATA_ENGIN_CAL()
                    ' The buffer is emptied after each group so that one group's reply does not
                    ' run into the next group's.
                    LOOP_IN_BUFF = ""
                    LOOP_SEQ_FLAG = 0
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            Else
                LOOP_SEQ_COU = LOOP_SEQ_COU + 1
            End If
        End If
        If LOOP_SEQ_COU = 1 Then
            If DISP_TCU_MODE <> 0 Then
                If LOOP_SEQ_FLAG = 0 Then
                    If DISP_TCU_MODE = 0 Then Form1.SerialPort1.Write("ATAL0200" & vbCr)
                    If DISP_TCU_MODE = 1 Then Form1.SerialPort1.Write("ATAL0201" & vbCr)
                    If DISP_TCU_MODE = 2 Then Form1.SerialPort1.Write("ATAL0202" & vbCr)
                    If DISP_TCU_MODE = 3 Then Form1.SerialPort1.Write("ATAL0203" & vbCr)
                    If DISP_TCU_MODE = 4 Then Form1.SerialPort1.Write("ATAL0204" & vbCr)
                    LOOP_SEQ_FLAG = 1
                    Exit Sub
                End If
                If LOOP_SEQ_FLAG = 1 Then
                    IN_DATA_MISSON_CAL()
                    LOOP_IN_BUFF = ""
                    LOOP_SEQ_FLAG = 0
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            Else
                LOOP_SEQ_COU = LOOP_SEQ_COU + 1
            End If
        End If
        If LOOP_SEQ_COU = 2 Then
            If DISP_AUTO_AIR_MODE <> 0 Then
                If LOOP_SEQ_FLAG = 0 Then
                    If DISP_AUTO_AIR_MODE = 0 Then Form1.SerialPort1.Write("ATAL0300" & vbCr)
                    If DISP_AUTO_AIR_MODE = 1 Then Form1.SerialPort1.Write("ATAL0301" & vbCr)
                    If DISP_AUTO_AIR_MODE = 2 Then Form1.SerialPort1.Write("ATAL0302" & vbCr)
                    If DISP_AUTO_AIR_MODE = 3 Then Form1.SerialPort1.Write("ATAL0303" & vbCr)
                    If DISP_AUTO_AIR_MODE = 4 Then Form1.SerialPort1.Write("ATAL0304" & vbCr)
                    LOOP_SEQ_FLAG = 1
                    Exit Sub
                End If
                If LOOP_SEQ_FLAG = 1 Then
                    IN_DATA_AUTO_AIR_CAL()
                    LOOP_IN_BUFF = ""
                    LOOP_SEQ_FLAG = 0
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            Else
                LOOP_SEQ_COU = LOOP_SEQ_COU + 1
            End If
        End If
        If LOOP_SEQ_COU = 3 Then
            If DISP_ABS_MODE <> 0 Then
                If LOOP_SEQ_FLAG = 0 Then
                    If DISP_ABS_MODE = 0 Then Form1.SerialPort1.Write("ATAL0400" & vbCr)
                    If DISP_ABS_MODE = 1 Then Form1.SerialPort1.Write("ATAL0401" & vbCr)
                    If DISP_ABS_MODE = 2 Then Form1.SerialPort1.Write("ATAL0402" & vbCr)
                    If DISP_ABS_MODE = 3 Then Form1.SerialPort1.Write("ATAL0403" & vbCr)
                    If DISP_ABS_MODE = 4 Then Form1.SerialPort1.Write("ATAL0404" & vbCr)

                    LOOP_SEQ_FLAG = 1
                    Exit Sub
                End If
                If LOOP_SEQ_FLAG = 1 Then
                    ' IN_DATA_ABS_CAL writes the same display slots, 141 to 150, as the per-item
                    ' ABS items, so either path fills those lines.
                    IN_DATA_ABS_CAL()
                    LOOP_IN_BUFF = ""
                    LOOP_SEQ_FLAG = 0
                    LOOP_SEQ_COU = LOOP_SEQ_COU + 1
                End If
            Else
                LOOP_SEQ_COU = LOOP_SEQ_COU + 1
            End If
        End If

        ' After the fourth group, the cycle moves on to the fault-code step. Any other value here
        ' is already a 900-series step left from an earlier call, and it goes straight there.
        If LOOP_SEQ_COU <> 4 Then GoTo dtc_step
        ' With all four modes at 0, one call runs groups 0 to 3 and arrives here. It then goes on
        ' to the end of the cycle, so the marker advances on every call with no serial traffic
        ' unless a fault-code request is pending.
        LOOP_SEQ_COU = 900

        GoTo dtc_step


    End Sub

End Module
