' Stand-in for the update server, which is not here: a small HTTP server on 127.0.0.1 at the port
' given (0 takes a free one), over the folder given. It answers the updater's file-list request,
' whatever host the request line names, as a proxy receives it, with a reply whose section 14 it
' builds from that folder, and serves each file's bytes under /files/. It prints the port it
' listens on, then each request, and runs until it is stopped.
' Usage: update-server PORT FOLDER
Module UpdateServer
    Private Const FX_MESSAGE_SECTION As String = "<FXMS>"

    Public Sub Main(ByVal args() As String)
        Dim sFolder As String = Path.GetFullPath(args(1)).TrimEnd(Path.DirectorySeparatorChar)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Dim iPort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        Console.WriteLine("listening on 127.0.0.1:" & iPort & " over " & sFolder)
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream(), sFolder, iPort)
                Catch ex As IOException
                    Console.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(ByVal stream As NetworkStream, ByVal sFolder As String, ByVal iPort As Integer)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim sRequest As String = reader.ReadLine()
        Do While reader.ReadLine() <> ""
        Loop
        ' A proxy's request line names the whole address: only its path is read.
        Dim sTarget As String = sRequest.Split(" "c)(1)
        If sTarget.StartsWith("http://") Then sTarget = sTarget.Substring(sTarget.IndexOf("/"c, 7))
        Dim body() As Byte = Nothing
        If sTarget.StartsWith("/igtsmg/") Then
            body = Encoding.UTF8.GetBytes(FileList(sFolder, iPort))
        ElseIf sTarget.StartsWith("/files/") Then
            Dim sFile As String = Path.GetFullPath(Path.Combine(sFolder, Uri.UnescapeDataString(sTarget.Substring(7))))
            If sFile.StartsWith(sFolder & Path.DirectorySeparatorChar) AndAlso File.Exists(sFile) Then body = File.ReadAllBytes(sFile)
        End If
        Dim sStatus As String = If(body Is Nothing, "404 Not Found", "200 OK")
        If body Is Nothing Then body = New Byte() {}
        Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 " & sStatus & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
        Console.WriteLine(sRequest & " -> " & sStatus)
    End Sub

    ' One entry a file, its fields split on ~: 0 the name in the application folder, 1 the
    ' package's name or empty, 2 the version, 3 unused, 4 the address of its bytes, 5 its size,
    ' 6 the address of default.lyt.
    Private Function FileList(ByVal sFolder As String, ByVal iPort As Integer) As String
        Dim sBase As String = "http://127.0.0.1:" & iPort & "/files/"
        Dim entries As New StringBuilder
        For Each sFile As String In Directory.GetFiles(sFolder, "*", SearchOption.AllDirectories)
            Dim sRel As String = sFile.Substring(sFolder.Length + 1).Replace(Path.DirectorySeparatorChar, "/"c)
            Dim parts() As String = sRel.Split("/"c)
            Dim sName As String = sRel
            Dim sPackage As String = ""
            ' A file under packages/NAME/ is a package that installs NAME.
            If parts.Length = 3 AndAlso parts(0) = "packages" Then
                sName = parts(1)
                sPackage = parts(2)
            End If
            entries.Append(sName & "~" & sPackage & "~" & VersionNo(sFile) & "~~" & sBase & Uri.EscapeUriString(sRel) & "~" & New FileInfo(sFile).Length & "~" & sBase & "default.lyt|")
        Next
        Dim sections(14) As String
        sections(1) = "2018"
        sections(14) = entries.ToString()
        Return String.Join(FX_MESSAGE_SECTION, sections)
    End Function

    ' The file's version in the form of the updater's FileVersionNo.
    Private Function VersionNo(ByVal sFile As String) As String
        Dim v As FileVersionInfo = FileVersionInfo.GetVersionInfo(sFile)
        Return v.FileMajorPart & "." & Format(v.FileMinorPart, "00") & "." & Format(v.FileBuildPart, "0000") & "." & v.FilePrivatePart
    End Function
End Module
