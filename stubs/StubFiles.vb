' Part of the stand-ins for Windows facilities that Mono lacks (compiled in only off Windows):
' they read the machine's own files under the folder that STUBS_ROOT names (default /).
Friend Module StubFiles
    Friend Function StubPath(ByVal relativePath As String) As String
        Dim root As String = Environment.GetEnvironmentVariable("STUBS_ROOT")
        Return IO.Path.Combine(If(String.IsNullOrEmpty(root), "/", root), relativePath)
    End Function

    ''' <summary>
    ''' The file's text without its final line ends, read anew at each call, or "" when it is missing.
    ''' </summary>
    Friend Function ReadStubFile(ByVal relativePath As String) As String
        Dim path As String = StubPath(relativePath)
        If Not IO.File.Exists(path) Then Return ""
        Return IO.File.ReadAllText(path).TrimEnd(ControlChars.Cr, ControlChars.Lf)
    End Function
End Module
