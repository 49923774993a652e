' Runs the updater as a user does, Main as a process in a fresh folder against the update-server
' stand-in on 127.0.0.1, and its splash and downloads in process.
Public Class dalvifenTests
    ''' <summary>
    ''' The tests' own output folder. NewApp copies the updater and its libraries from here, and the
    ''' norsavik.exe and update-server.exe that the tests run or serve come from here too.
    ''' </summary>
    Private Shared ReadOnly sHere As String = Path.GetDirectoryName(GetType(dalvifenTests).Assembly.Location)

    Private Shared Function NewFolder() As String
        ' GetRandomFileName gives a bare name, so each call makes a new, empty folder under the
        ' temp directory. Nothing here deletes these folders afterwards.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    ' Runs work against the update-server stand-in over sFolder, names as they are, given its port.
    Private Shared Sub WithServer(ByVal sFolder As String, ByVal work As Action(Of Integer))
        ' With port 0 the server takes a free port and reports it on its first output line. The
        ' quotes keep paths with spaces as one argument each.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(sHere, "update-server.exe") & """ 0 """ & sFolder & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables.Remove("MONO_IOMAP")
        Using server As Process = Process.Start(info)
            Try
                work(CInt(server.StandardOutput.ReadLine().Split(":"c)(1).Split(" "c)(0)))
            Finally
                ' The server loops until stopped. Killing it in Finally ends it even when an
                ' assertion inside work throws.
                server.Kill()
            End Try
        End Using
    End Sub

    ' Answers every request with a file list of one norsavik.exe of the version and size given, and
    ' serves the bytes given.
    Private Shared Function StartListServer(ByVal served() As Byte, ByVal sVersion As String, ByVal iSize As Integer) As Integer
        ' Port 0 takes a free loopback port. The listener is never stopped, so it lives as long as
        ' the test process.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim sBase As String = "http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port & "/"
        ' Fourteen "<FXMS>" marks put the entry in section 14. Its fields are the name, an empty
        ' package, the version, an empty field, the download address base & "n", the size and the
        ' layout address base & "l". The size is passed apart from served, so a test can announce
        ' a size other than what is sent.
        Dim sList As String = Replace(Space(14), " ", "<FXMS>") & "norsavik.exe~~" & sVersion & "~~" & sBase & "n~" & iSize & "~" & sBase & "l|"
        Dim t As New Threading.Thread(
            Sub()
                Do
                    Using client As TcpClient = listener.AcceptTcpClient()
                        Dim reader As New StreamReader(client.GetStream())
                        ' Only the request line decides the reply: one naming igtsmg gets the
                        ' list, and any other request gets the served bytes. Contains matches
                        ' whether the line carries a whole proxy address or just a path.
                        Dim bList As Boolean = reader.ReadLine().Contains("igtsmg")
                        ' The headers are drained up to the blank line before replying. In Visual
                        ' Basic, Nothing compares equal to "", so a closed connection also ends
                        ' this loop.
                        Do While reader.ReadLine() <> ""
                        Loop
                        Dim body() As Byte = If(bList, Text.Encoding.ASCII.GetBytes(sList), served)
                        ' Content-Length is the true body length, so a short body is still a
                        ' complete HTTP reply. Only the size announced in the list disagrees with
                        ' it.
                        Dim head() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & vbCrLf)
                        client.GetStream().Write(head, 0, head.Length)
                        client.GetStream().Write(body, 0, body.Length)
                    End Using
                Loop
            End Sub)
        ' As a background thread, the endless accept loop does not keep the test process alive.
        t.IsBackground = True
        t.Start()
        Return CType(listener.LocalEndpoint, IPEndPoint).Port
    End Function

    ' A fresh application folder with the updater and what it loads, and norsavik.exe if asked.
    Private Shared Function NewApp(ByVal bNorsavik As Boolean) As String
        ' The app sits one level down in a fresh folder, so a name that climbs out with ".." lands
        ' in a parent the test can inspect.
        Dim sApp As String = Path.Combine(NewFolder(), "app")
        Directory.CreateDirectory(sApp)
        For Each sFile As String In Directory.GetFiles(sHere)
            Dim sName As String = Path.GetFileName(sFile)
            ' Besides the libraries, this copies every file whose name begins with dalvifen.exe.
            ' norsavik.exe is copied only when asked for.
            If sName.EndsWith(".dll") OrElse sName.EndsWith(".so") OrElse sName.StartsWith("dalvifen.exe") OrElse (bNorsavik And sName = "norsavik.exe") Then
                File.Copy(sFile, Path.Combine(sApp, sName))
            End If
        Next
        Return sApp
    End Function

    ' Runs the updater in sApp through the proxy on iPort and returns what norsavik.exe logged.
    Private Shared Function RunMain(ByVal sApp As String, ByVal iPort As Integer, ByVal sArgs As String) As String
        ' norsavik.exe appends to norsavik.log beside itself. Deleting the log first makes the
        ' returned text cover only this run.
        Dim sLog As String = Path.Combine(sApp, "norsavik.log")
        File.Delete(sLog)
        Dim info As New ProcessStartInfo("mono", "dalvifen.exe " & sArgs)
        info.UseShellExecute = False
        info.WorkingDirectory = sApp
        ' http_proxy sends the updater's HTTP requests to the local server on iPort. This is why
        ' both servers read a request line that names a whole address.
        info.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & iPort
        Using updater As Process = Process.Start(info)
            ' The updater gets 60 seconds. A hang fails the test instead of blocking it.
            Assert.True(updater.WaitForExit(60000))
        End Using
        ' norsavik.exe may still be running after the updater exits. This polls for at most 100 ×
        ' 100 ms = 10 s for its logged line, and if the log never appears, the final ReadAllText
        ' throws.
        For i As Integer = 1 To 100
            If File.Exists(sLog) AndAlso File.ReadAllText(sLog).Contains("norsavik.exe ") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return File.ReadAllText(sLog)
    End Function

    ''' <summary>
    ''' The exact line norsavik.exe logs when started with DUMMY_KEY, 16 and the test's argument
    ''' ABC, ending in the line feed it writes.
    ''' </summary>
    Private Shared ReadOnly sStarted As String = "norsavik.exe " & DUMMY_KEY & " 16 ABC" & vbLf

    <Fact>
    Public Sub Main_InstallsTheServedFilesStartsNorsavikAndKeepsThemOnASecondRun()
        Dim sFolder As String = NewFolder()
        ' Both files sit at the top of sFolder, so the server lists them under their own names.
        File.Copy(Path.Combine(sHere, "norsavik.exe"), Path.Combine(sFolder, "norsavik.exe"))
        File.WriteAllText(Path.Combine(sFolder, "default.lyt"), "served layout")
        ' This app starts without norsavik.exe, so the first run has to download it.
        Dim sApp As String = NewApp(False)
        WithServer(sFolder,
            Sub(iPort)
                Assert.Equal(sStarted, RunMain(sApp, iPort, "ABC"))
                Assert.Equal(File.ReadAllBytes(Path.Combine(sFolder, "norsavik.exe")), File.ReadAllBytes(Path.Combine(sApp, "norsavik.exe")))
                Assert.Equal("served layout", File.ReadAllText(Path.Combine(sApp, "default.lyt")))

                ' With the versions equal nothing is downloaded: a marked norsavik.exe and a
                ' changed default.lyt stay.
                File.WriteAllText(Path.Combine(sApp, "default.lyt"), "my layout")
                ' One appended byte makes the installed copy one byte longer than the served one.
                ' A second download would show up as the length going back.
                Using exe As New FileStream(Path.Combine(sApp, "norsavik.exe"), FileMode.Append)
                    exe.WriteByte(7)
                End Using
                Assert.Equal(sStarted, RunMain(sApp, iPort, "ABC"))
                Assert.Equal(New FileInfo(Path.Combine(sFolder, "norsavik.exe")).Length + 1, New FileInfo(Path.Combine(sApp, "norsavik.exe")).Length)
                Assert.Equal("my layout", File.ReadAllText(Path.Combine(sApp, "default.lyt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Main_WritesAPackageUnderItsOwnNameAndStartsIt()
        Dim sFolder As String = NewFolder()
        ' Under packages/tool.dat/ the server lists setup.exe as the package of an entry named
        ' tool.dat.
        Directory.CreateDirectory(Path.Combine(sFolder, "packages", "tool.dat"))
        ' The norsavik stand-in serves as the package: started, it logs its own name.
        File.Copy(Path.Combine(sHere, "norsavik.exe"), Path.Combine(sFolder, "packages", "tool.dat", "setup.exe"))
        Dim sApp As String = NewApp(True)
        WithServer(sFolder,
            Sub(iPort)
                Dim sLog As String = RunMain(sApp, iPort, "ABC")
                Assert.Contains("setup.exe " & vbLf, sLog)
                Assert.Contains(sStarted, sLog)
                ' The package is written into the app folder as setup.exe, with the bytes that
                ' were served.
                Assert.Equal(File.ReadAllBytes(Path.Combine(sHere, "norsavik.exe")), File.ReadAllBytes(Path.Combine(sApp, "setup.exe")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Main_RefusesANameOutsideTheFolderAndStartsNorsavikAllTheSame()
        Dim sFolder As String = NewFolder()
        ' Written by the shell, as Mono's path mapping would turn the backslash into a separator.
        Process.Start(New ProcessStartInfo("sh", "-c ""echo outside > '..\outside.txt'""") With {.UseShellExecute = False, .WorkingDirectory = sFolder}).WaitForExit()
        Dim sApp As String = NewApp(True)
        WithServer(sFolder,
            Sub(iPort)
                Assert.Equal(sStarted, RunMain(sApp, iPort, "ABC"))
                ' Nothing named outside.txt may appear in the folder above sApp.
                Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(sApp), "outside.txt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Main_DoesNotInstallADownloadShorterThanAnnounced()
        Dim sApp As String = NewApp(True)
        ' 103 bytes are announced but only 3 are sent, under a version above the installed
        ' 1.02.0003.4, so only the size check can stop the install. The assertion below checks the
        ' old file stays.
        Assert.Equal(sStarted, RunMain(sApp, StartListServer(New Byte() {1, 2, 3}, "9.99.9999.9", 103), "ABC"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(sHere, "norsavik.exe")), File.ReadAllBytes(Path.Combine(sApp, "norsavik.exe")))
    End Sub

    <Fact>
    Public Sub Main_InstallsAVersionNewerByAPartOfMoreDigits()
        ' 1.02.0003.10 is newer than the 1.02.0003.4 in place, though lower as text.
        Dim served() As Byte = File.ReadAllBytes(Path.Combine(sHere, "norsavik.exe"))
        ' ReDim Preserve to index served.Length adds one zero byte. The served file then differs
        ' from the one in place, so the final comparison proves a download happened.
        ReDim Preserve served(served.Length)
        Dim sApp As String = NewApp(True)
        Assert.Equal(sStarted, RunMain(sApp, StartListServer(served, "1.02.0003.10", served.Length), "ABC"))
        Assert.Equal(served, File.ReadAllBytes(Path.Combine(sApp, "norsavik.exe")))
    End Sub

    <Fact>
    Public Sub Main_StartsNorsavikWhenTheServerIsUnreachable()
        ' Starting and stopping a listener yields a loopback port with nothing behind it, so the
        ' updater's proxy connection fails.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim iPort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Assert.Equal(sStarted, RunMain(NewApp(True), iPort, "ABC"))
    End Sub

    ''' <summary>
    ''' The subclass exposes the protected OnDoubleClick, so a test can raise a double-click without
    ''' user input.
    ''' </summary>
    Private Class Splash
        Inherits frmSplash
        Public Sub DoubleClickIt()
            OnDoubleClick(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub Splash_ShowsTheBrandOfTheParentCompanyAndClosesOnADoubleClick()
        Try
            ' PARENT_COMPANY_ID is shared state that the splash reads when shown. Each form is
            ' created after the value is set.
            PARENT_COMPANY_ID = ParentCompanyId.NorreDex
            Using f As New frmSplash
                f.Show()
                Assert.True(f.pAppOwner_3.Visible)
                Assert.False(f.pAppOwner_1.Visible)
                Assert.False(f._lblCopyright_0.Visible)
                Assert.StartsWith("AldaBex INC.", f._lblCopyright_1.Text)
            End Using
            PARENT_COMPANY_ID = ParentCompanyId.AlteNo
            Using f As New frmSplash
                f.Show()
                Assert.True(f.pAppOwner_18.Visible)
                For Each c As Control In New Control() {f, f.Box, f.lblUserDisplay, f.ProgressBar1, f._lblCopyright_0}
                    ' For this choice, the form and each of these controls share one back colour.
                    Assert.Equal(ColorTranslator.FromOle(5257269), c.BackColor)
                Next
            End Using
            PARENT_COMPANY_ID = ParentCompanyId.RallaVoUK
            Using f As New Splash
                f.Show()
                Assert.True(f.pAppOwner_1.Visible)
                Assert.True(f._lblCopyright_0.Visible)
                Assert.StartsWith("RallaVo UK assumes", f._lblCopyright_1.Text)
                ' The controls of the second design stand beside the first, each in full.
                For Each c As Control In New Control() {f.lblParent, f.lblUser, f.lblParentDisplay, f.lblVersion, f.lblVersionDisplay, f.lblLoginId, f.lblLoginIdDisplay, f.lblConnectionServer, f.lblConnectionServerDisplay, f.pctSplash, f.lblHost, f.lblClientOnline, f.lblStatus}
                    Assert.True(c.Visible And f.ClientRectangle.Contains(c.Bounds))
                    Assert.True(c.Left >= f.Box.Right And c.Left >= f.pAppOwner_1.Right And c.Left >= f._lblCopyright_1.Right)
                Next
                f.DoubleClickIt()
                Assert.False(f.Visible)
            End Using
        Finally
            ' Whether or not an assertion failed, the shared value is left as the last case set
            ' it.
            PARENT_COMPANY_ID = ParentCompanyId.RallaVoUK
        End Try
    End Sub

    <Fact>
    Public Sub Splash_ShowsTheDelayNoticeWhenTheWorkOutlastsTheTimer()
        Using f As New frmSplash
            ' With a 200 ms timer and no work finishing, the status label should go from empty to
            ' the delay notice. The loop pumps messages so the timer can tick, and gives up after
            ' 10 s.
            f.tmrTimerCall.Interval = 200
            f.Show()
            Assert.Equal("", f.lblStatus.Text)
            Dim tEnd As DateTime = DateTime.Now.AddSeconds(10)
            Do While f.lblStatus.Text = "" AndAlso DateTime.Now < tEnd
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.Equal("We have encountered a slight delay in connecting you...", f.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExecuteGet_GoesThroughTheProxyServerSettings()
        Dim sFolder As String = NewFolder()
        File.Copy(Path.Combine(sHere, "norsavik.exe"), Path.Combine(sFolder, "norsavik.exe"))
        WithServer(sFolder,
            Sub(iPort)
                Try
                    SaveSetting("norsavik", "Main", "ProxyServer", "127.0.0.1")
                    SaveSetting("norsavik", "Main", "ProxyPort", iPort.ToString())
                    SaveSetting("norsavik", "Main", "ProxyUserId", "user")
                    SaveSetting("norsavik", "Main", "ProxyPassword", "secret")
                    Dim sReply As String = New GtsHttp(30000).ExecuteGet("http://live.updates.example/igtsmg/igtsmg.dll?gtsmg?x")
                    ' Section 14 starts with the entry for sFolder's norsavik.exe, carrying that
                    ' file's version.
                    Assert.StartsWith("norsavik.exe~~1.02.0003.4~~", Split(sReply, "<FXMS>")(14))
                Finally
                    ' DeleteSetting removes the whole Main section, even when the request or the
                    ' assertion fails.
                    DeleteSetting("norsavik", "Main")
                End Try
            End Sub)
    End Sub

    Private Class FolderRequests
        Implements IWebRequestCreate
        Private ReadOnly sFolder As String
        Public Sub New(ByVal sFolder As String)
            Me.sFolder = sFolder
        End Sub
        Public Function Create(ByVal address As Uri) As WebRequest Implements IWebRequestCreate.Create
            ' Any address under the registered prefix maps to the file at its path inside sFolder.
            ' WebRequest.Create on a file path gives a file request.
            Return WebRequest.Create(New Uri(Path.Combine(sFolder, address.AbsolutePath.Substring(1))))
        End Function
    End Class

    <Fact>
    Public Sub LoadWebImageToPictureBox_ShowsADownloadedPictureOrKeepsTheOldOne()
        Dim sFolder As String = NewFolder()
        ' A 7 × 5 bitmap, whose size identifies it once it is in the box.
        Using b As New Bitmap(7, 5)
            b.Save(Path.Combine(sFolder, "logo.png"), Imaging.ImageFormat.Png)
        End Using
        File.WriteAllText(Path.Combine(sFolder, "note.txt"), "no picture")
        Using f As New frmSplash, pb As New PictureBox
            WithServer(sFolder,
                Sub(iPort)
                    ' The address has no scheme, and the loader is still expected to fetch it.
                    Assert.True(f.LoadWebImageToPictureBox(pb, "127.0.0.1:" & iPort & "/files/logo.png"))
                    Assert.Equal(New Size(7, 5), pb.Image.Size)
                    ' An https address is fetched as given: here the file in sFolder answers it.
                    WebRequest.RegisterPrefix("https://images.test/", New FolderRequests(sFolder))
                    Assert.True(f.LoadWebImageToPictureBox(pb, "https://images.test/logo.png"))
                    Dim img As Image = pb.Image
                    ' A text file is no picture, so loading fails. The box keeps the same image
                    ' object, which Assert.Same checks.
                    Assert.False(f.LoadWebImageToPictureBox(pb, "http://127.0.0.1:" & iPort & "/files/note.txt"))
                    Assert.Same(img, pb.Image)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FileVersionNo_GivesTheVersionOfAFileOrEmptyWhereThereIsNone()
        ' The version takes the same form as the server's VersionNo: minor part in two digits,
        ' build part in four.
        Assert.Equal("1.02.0003.4", FileVersionNo(Path.Combine(sHere, "norsavik.exe")))
        ' A file that is not there gives an empty string instead of an exception.
        Assert.Equal("", FileVersionNo(Path.Combine(sHere, "missing.exe")))
    End Sub
End Class
