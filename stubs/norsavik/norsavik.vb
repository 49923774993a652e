' Stand-in for norsavik.exe, the main application that the updater installs and starts, which is
' outside this project: it appends its own file name and the arguments it got to norsavik.log
' beside itself, and ends.
Module norsavik
    Public Sub Main(ByVal args() As String)
        Dim sExe As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        Dim sLog As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sExe), "norsavik.log")
        System.IO.File.AppendAllText(sLog, System.IO.Path.GetFileName(sExe) & " " & String.Join(" ", args) & vbLf)
    End Sub
End Module
