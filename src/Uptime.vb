Public Class Uptime
    ''' <summary>
    ''' Form1's Timer1 writes the uptime on Label1 at each tick, once this dialog has started it.
    ''' </summary>
    Private Sub Uptime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.Timer1.Start()
    End Sub
End Class
