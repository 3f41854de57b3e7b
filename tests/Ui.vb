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
End Module
