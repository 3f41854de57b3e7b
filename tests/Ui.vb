<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's own window instances, and its message loop run until a condition holds, with
''' test_func called on each pass where the adapter is polled.
''' </summary>
Module Ui
    Function MainWindow() As Form1
        ' Mono's X11 driver fails to attach a form's menu when Show creates the handle first.
        Dim handle As IntPtr = free_obd_app.My.MyProject.Forms.Form1.Handle
        Return free_obd_app.My.MyProject.Forms.Form1
    End Function

    Function PumpUntil(ByVal condition As Func(Of Boolean), ByVal seconds As Double, Optional ByVal poll As Boolean = False) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < limit
            If poll Then test_func()
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(2)
        End While
        Return condition()
    End Function

    Function Gauge() As gauge
        Return free_obd_app.My.MyProject.Forms.gauge
    End Function

    Function FaultCodes() As Form12
        Return free_obd_app.My.MyProject.Forms.Form12
    End Function

    ''' <summary>
    ''' Runs opens, which leads to the fault-code dialog, and closes that dialog once done holds or
    ''' time runs out; returns done. With no opens, the message loop runs until the dialog closes.
    ''' </summary>
    Function WhileDialog(ByVal opens As Action, ByVal done As Func(Of Boolean), ByVal seconds As Double) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        Dim result As Boolean = False
        Dim closed As Boolean = False
        FaultCodes().TextBox1.Text = ""
        Using watcher As New Timer()
            watcher.Interval = 20
            AddHandler watcher.Tick, Sub()
                                         If Not FaultCodes().Visible Then Return
                                         result = done()
                                         If result OrElse Date.Now > limit Then
                                             watcher.Stop()
                                             FaultCodes().Close()
                                             closed = True
                                         End If
                                     End Sub
            watcher.Start()
            If opens Is Nothing Then
                PumpUntil(Function() closed, seconds + 5)
            Else
                opens()
            End If
        End Using
        Return result
    End Function
End Module
