' Stand-in for Process.Start of a link, which always fails under Mono 6.8: compiled in only off
' Windows. It hands the link to xdg-open, which passes it to the desktop's mail client or browser,
' or to the command that BROWSER names where there is no desktop.
Public Class Process
    Public Shared Function Start(ByVal fileName As String) As Global.System.Diagnostics.Process
        Dim info As New ProcessStartInfo("xdg-open", """" & fileName.Replace("""", "\""") & """")
        info.UseShellExecute = False
        Return Global.System.Diagnostics.Process.Start(info)
    End Function
End Class
