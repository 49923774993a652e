' Runs at startup as an updater. It asks the update server which files the application needs,
' downloads any file whose version on disk is older than the server's, then starts the main
' program and closes the splash form. The reply is split into sections on <FXMS>, its fifteenth
' section is split into entries on |, and each entry is split into fields on ~. The fields give a
' local file name (0), an optional second file to write and run instead (1), the server version
' (2), a download URL (4), the expected byte size (5) and a URL for the layout file (6). Errors
' jump to one handler, which starts the installed program if there is one and otherwise tells the
' user that the updates could not be fetched.
Imports Microsoft.VisualBasic

Module modmain
#Region " Supplementary API Calls "
    ' Purpose : Use logic that will allow for more consistent
    '           behavioural execution at run-time
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Int32)
#End Region

#Region " Constants "
    ' Purpose : Easily change partner and parent parameter for user or testing
    '           purposes
    Public Enum ParentCompanyId
        RallaVo = 1
        NorreDex = 2
        IXDEBEX = 3
        PartnerDemo = 4
        FenvaRex = 5
        FenvaRexAsia = 6
        GarveDor = 7
        Dravovo = 8
        Aurora = 9
        RallaVoAustralia = 10
        RalviTo = 12
        FenvaRexAustralia = 13
        RallaVoUK = 16
        'Other Partners
        AlteNo = 18

    End Enum
#End Region

#Region " Application Constants "
    ' Purpose : Easily change partner and parent parameter for user or testing
    '           purposes
    Public Const APPLICATION_TO_MANAGE As String = "norsavik"
    ''' <summary>
    ''' Set from the command line only when exactly one argument is given, and passed on unchanged
    ''' as the last argument to the main program.
    ''' </summary>
    Public PARTNER_SETTINGS As String = "" ' /FSPR="PARTNER_SETTINGS" command line argument
    Public PARENT_COMPANY_ID As ParentCompanyId = ParentCompanyId.RallaVoUK
    Public Const DUMMY_KEY = "{9CBD8676-801C-47ED-9FF2-16DFA6D27024}"
    Private Const FX_MESSAGE_SECTION As String = "<FXMS>"
    Private Const FSMG_ADMINISTRATION_GET_FILE_UPDATES As String = "MessageId=2018&a=0&b={00000000-0000-0000-0000-000000000000}&GatewayMessage=<FXMS>2018<FXMS>1<FXMS>{00000000-0000-0000-0000-000000000000}<FXMS>101"
#End Region

    Public Sub Main()
        Dim bHasZipFile As Boolean
        Dim sSetupPath As String = ""
        On Error GoTo CheckBack:

        ' /FSPR="PARTNER_SETTINGS" command line argument
        If My.Application.CommandLineArgs.Count = 1 Then
            PARTNER_SETTINGS = My.Application.CommandLineArgs.Item(0)
        End If

        ' Show the main splash form
        frmSplash.Show()
        System.Windows.Forms.Application.DoEvents()

        'Check to see if we have a later Version on the Server
        Dim strHttpResult As String
        frmSplash.lblUserDisplay.Text = "Checking for application updates..."
        System.Windows.Forms.Application.DoEvents()
        ' The query is the fixed message string followed by a comma and the numeric parent company
        ' id, so the default sends it ending in ,16.
        strHttpResult = frmSplash.g_http.ExecuteGet("http://live.updates.example/igtsmg/igtsmg.dll?gtsmg?" & FSMG_ADMINISTRATION_GET_FILE_UPDATES & "," & PARENT_COMPANY_ID)
        ' Split off the Message Text!
        Dim lMessages() As String = Split(strHttpResult, FX_MESSAGE_SECTION)
        ' Split the messages into seperate lines
        Dim msgreplies() As String = Split(lMessages(14), "|")
        Dim msgline() As String
        For indx As Integer = 0 To UBound(msgreplies) - 1
            ' Split the messages into seperate words - use the relevant message line
            msgline = Split(msgreplies(indx), "~")
            bHasZipFile = False
            Dim strNetFile As String = Nothing
            Dim strZipFile As String = Nothing
            ' An empty second field means the downloaded bytes replace the named file directly
            ' rather than being written to a second file and run.
            If msgline(1) <> Nothing Then
                bHasZipFile = True
            End If
            ' PathInFolder resolves each name against the program folder and throws for a name
            ' that leads out of it, which also ends up in CheckBack.
            strNetFile = PathInFolder(My.Application.Info.DirectoryPath, msgline(0))
            If bHasZipFile = True Then
                strZipFile = PathInFolder(My.Application.Info.DirectoryPath, msgline(1))
            End If
            Dim lFile As Integer
            ' Opening default.lyt serves as an existence test under Resume Next: if the open
            ' fails, the layout file is fetched from field 6 and written; if it succeeds, the file
            ' is simply closed again.
            On Error Resume Next
            lFile = FreeFile()
            FileOpen(lFile, My.Application.Info.DirectoryPath & "\default.lyt", OpenMode.Input)
            If Err.Number <> 0 Then
                Err.Clear()
                Dim lyt() As Byte = frmSplash.g_http.ExecuteBinaryGet(msgline(6), False)
                lFile = FreeFile()
                FileOpen(lFile, My.Application.Info.DirectoryPath & "\default.lyt", OpenMode.Binary, OpenAccess.Write)
                FilePut(lFile, lyt)
                FileClose(lFile)
            Else
                FileClose(lFile)
            End If
            On Error GoTo CheckBack:
            Dim strVersionNo As String = ""
            strVersionNo = FileVersionNo(strNetFile)
            ' Compared part by part as numbers, so 1.02.0003.10 is newer than 1.02.0003.4; with no
            ' file in place the update is installed.
            If strVersionNo = "" OrElse New Version(strVersionNo) < New Version(msgline(2)) Then
                lFile = FreeFile()
                frmSplash.ProgressBar1.Visible = True
                frmSplash.ProgressBar1.Value = 0
                frmSplash.ProgressBar1.Minimum = 0
                frmSplash.ProgressBar1.Maximum = CInt(msgline(5))
                System.Windows.Forms.Application.DoEvents()
                frmSplash.lblUserDisplay.Text = "Installing application updates..."
                System.Windows.Forms.Application.DoEvents()
                ' The maximum is raised to 110% of the announced size, for example 50000 becomes
                ' 55000, so a download slightly larger than announced still stays within the bar's
                ' range.
                frmSplash.ProgressBar1.Maximum = CInt(CInt(msgline(5)) * 1.1)
                Dim bytes() As Byte = frmSplash.g_http.ExecuteBinaryGet(msgline(4), True)
                ' The bytes are used only when at least the announced size arrived; a shorter
                ' download is dropped and the file on disk is left as it was.
                If Val(msgline(5)) <= (UBound(bytes) + 1) Then
                    On Error Resume Next
                    ' Deletes run under Resume Next so files that do not exist yet are tolerated,
                    ' then the code waits half a second before rewriting them.
                    If bHasZipFile = True Then Kill(strZipFile)
                    ' Overwrite the original file with the downloaded
                    Kill(strNetFile)
                    Sleep(500)
                    On Error GoTo CheckBack:
                    If bHasZipFile = True Then
                        FileOpen(lFile, strZipFile, OpenMode.Binary, OpenAccess.Write)
                        FilePut(lFile, bytes)
                        FileClose(lFile)
                        ' The second file is run hidden, with its path quoted in case it contains
                        ' spaces. Shell does not wait for it to finish, so the two-second pause is
                        ' the only gap before the next entry.
                        Shell("""" & strZipFile & """", AppWinStyle.Hide)
                        Sleep(2000)
                    Else
                        FileOpen(lFile, strNetFile, OpenMode.Binary, OpenAccess.Write)
                        FilePut(lFile, bytes)
                        FileClose(lFile)
                    End If
                    If Right(msgline(0), 4) = ".exe" Then sSetupPath = strNetFile
                End If
            Else
                Sleep(1000)
            End If
        Next
        ' The main program receives the fixed key, the numeric parent company id and the partner
        ' settings as space-separated arguments.
        Shell(My.Application.Info.DirectoryPath & "\norsavik.exe " & DUMMY_KEY & " " & PARENT_COMPANY_ID & " " & PARTNER_SETTINGS, AppWinStyle.NormalFocus)
        frmSplash.Close()
        End
CheckBack:
        ' An empty version string means the main program could not be read, which is taken to mean
        ' there is no usable installation to fall back on.
        If FileVersionNo(My.Application.Info.DirectoryPath & "\norsavik.exe") = Nothing Then
            MsgBox("The Global Trading System was unable to download the required updates from the RallaVo Data Center." & vbCrLf & _
                   "Please verify that your computer is connected to the Internet and restart the Application." & vbCrLf & _
                   "If the problem continues, please contact the RallaVo Technical Support Team via E-Mail at support@helpdesk.example", _
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Global Trading System")
        Else
            Shell(My.Application.Info.DirectoryPath & "\norsavik.exe " & DUMMY_KEY & " " & PARENT_COMPANY_ID & " " & PARTNER_SETTINGS, AppWinStyle.NormalFocus)
        End If
        frmSplash.Close()
        End
    End Sub
    Private Function PathInFolder(ByVal sFolder As String, ByVal sName As String) As String
        ' Adding the trailing separator to the base stops a sibling folder that shares its prefix,
        ' such as C:\App2 against C:\App, from passing the check.
        Dim sBase As String = System.IO.Path.GetFullPath(sFolder).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
        ' GetFullPath collapses .. segments, so a name like ..\x.dll resolves above the folder and
        ' is rejected below; an absolute name replaces the base in Combine and is rejected the
        ' same way.
        Dim sFull As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(sBase, sName))
        If Not sFull.StartsWith(sBase, System.StringComparison.OrdinalIgnoreCase) Then
            Throw New System.IO.IOException("The update file name points outside the application folder.")
        End If
        Return sFull
    End Function
    Public Function FileVersionNo(ByVal sFileName As String) As String
        Try
            ' The minor part is zero-padded to two digits and the build part to four, so version
            ' parts 1, 2, 3 and 10 give 1.02.0003.10, which Main then parses with Version.
            Dim fileVersion As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(sFileName)
            ' Print the file version.
            Return fileVersion.FileMajorPart.ToString & "." & Format(fileVersion.FileMinorPart, "00") & "." & Format(fileVersion.FileBuildPart, "0000") & "." & fileVersion.FilePrivatePart.ToString
        Catch ex As Exception
            ' A missing or unreadable file gives an empty string, which Main treats as nothing
            ' installed.
            Return ""
        End Try
    End Function
End Module
