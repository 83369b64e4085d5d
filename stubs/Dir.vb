' Stand-in for Microsoft.VisualBasic's Dir: Mono's build returns "" for every path that begins
' with "\", so this turns each "\" into the platform's separator and hands on to that Dir.
Public Module DirStandIn
    Public Function Dir(ByVal PathName As String, ByVal Attributes As FileAttribute) As String
        Return Microsoft.VisualBasic.FileSystem.Dir(PathName.Replace("\"c, IO.Path.DirectorySeparatorChar), Attributes)
    End Function
End Module
