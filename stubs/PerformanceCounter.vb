' Stand-in for Windows' performance counters, which Mono lacks (it has no category "System"):
' compiled in only off Windows. It answers the one counter Form1 reads, System Up Time, with the
' seconds since boot from $STUBS_ROOT/proc/uptime.
Public Class PerformanceCounter
    Inherits ComponentModel.Component

    Public Sub New(ByVal categoryName As String, ByVal counterName As String)
    End Sub

    Public Function NextValue() As Single
        Return Single.Parse(ReadStubFile("proc/uptime").Split(" "c)(0), Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
