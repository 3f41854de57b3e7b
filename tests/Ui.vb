<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's own window instances, and its message loop run until a condition holds.
''' </summary>
Module Ui
    Function MainWindow() As Form1
        ' Mono's X11 driver fails to attach a form's menu when Show creates the handle first.
        Dim handle As IntPtr = free_obd_app.My.MyProject.Forms.Form1.Handle
        Return free_obd_app.My.MyProject.Forms.Form1
    End Function

    Function PumpUntil(ByVal condition As Func(Of Boolean), ByVal seconds As Double) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < limit
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(5)
        End While
        Return condition()
    End Function
End Module
