''' <summary>
''' Notice shown before the power-off that repeated ECU link errors lead to; 취소 spares it.
''' </summary>
Public Class Form11
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PDA_POWER_OFF_CALCEL_FLAG = 1
    End Sub
End Class
