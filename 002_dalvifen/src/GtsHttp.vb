' Downloads the body of a URL with HTTP GET, either decoded as UTF-8 text or as raw bytes, under a
' timeout fixed when the object is constructed. Both download methods build the request the same
' way. They apply the timeout to both connecting and reading, and they route through a proxy when
' the user's stored settings name one. On any failure the request is aborted and the exception
' passed on, while the Finally block closes whatever response and stream were opened. The binary
' download can add its byte count to the splash form's progress bar, and it lets window messages
' run after each chunk.
Imports System.Text
Imports System.IO
Imports System.Net

Class GtsHttp

    Public Event DataEvent(ByVal m As String)

    Dim m_CONNECTION_TIME_OUT As Integer
    ''' <summary>
    ''' The value is taken in milliseconds, as HttpWebRequest.Timeout and ReadWriteTimeout expect;
    ''' the same number limits both the wait for the response and each read of its stream.
    ''' </summary>
    Public Sub New(ByVal ConnectionTimeout As Integer)
        m_CONNECTION_TIME_OUT = ConnectionTimeout
    End Sub

    Public Function ExecuteGet(ByVal URI As String) As String
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing
        Dim sr As StreamReader = Nothing
        Try
            ' WebRequest.Create returns a general WebRequest, and the assignment relies on
            ' converting it to HttpWebRequest, so an http or https URI is expected.
            request = WebRequest.Create(URI)
            request.Timeout = m_CONNECTION_TIME_OUT
            request.ReadWriteTimeout = m_CONNECTION_TIME_OUT

            request.Method = "GET"
            request.ContentType = "application/x-www-form-urlencoded"

            Dim str_proxy_server, str_proxy_port, str_proxy_user_id, str_proxy_password As String
            ' Check to see if the Proxy Server has been supplied by the user
            str_proxy_server = GetSetting("norsavik", "Main", "ProxyServer", "")
            str_proxy_port = GetSetting("norsavik", "Main", "ProxyPort", "")
            str_proxy_user_id = GetSetting("norsavik", "Main", "ProxyUserId", "")
            str_proxy_password = GetSetting("norsavik", "Main", "ProxyPassword", "")
            ' Check to see if the Proxy Server has been supplied by the user
            If Trim(str_proxy_server) <> Nothing Then
                Dim proxy As New WebProxy
                proxy.Address = New Uri("http://" & str_proxy_server & ":" & str_proxy_port)
                proxy.Credentials = New NetworkCredential(str_proxy_user_id, str_proxy_password)
                request.Proxy = proxy
            End If

            response = request.GetResponse
            sr = New StreamReader(response.GetResponseStream, System.Text.Encoding.UTF8)
            Return sr.ReadToEnd()
        Catch Ex As Exception
            ' Aborting cancels any pending transfer before the exception reaches the caller; the
            ' Finally block still runs afterwards.
            If Not request Is Nothing Then request.Abort()
            Throw Ex
        Finally
            If Not response Is Nothing Then response.Close()
            If Not sr Is Nothing Then sr.Close()
        End Try

    End Function
    Public Function ExecuteBinaryGet(ByVal URI As String, ByVal ShowProgress As Boolean) As Byte()
        Dim response As HttpWebResponse = Nothing
        Dim request As HttpWebRequest = Nothing
        Dim rtn_stream As Stream = Nothing
        Dim b(4096) As Byte
        Dim l_read As Integer
        Try
            request = WebRequest.Create(URI)
            request.Timeout = m_CONNECTION_TIME_OUT
            request.ReadWriteTimeout = m_CONNECTION_TIME_OUT
            request.Method = "GET"
            request.ContentType = "application/x-www-form-urlencoded"

            Dim str_proxy_server, str_proxy_port, str_proxy_user_id, str_proxy_password As String
            ' Check to see if the Proxy Server has been supplied by the user
            str_proxy_server = GetSetting("norsavik", "Main", "ProxyServer", "")
            str_proxy_port = GetSetting("norsavik", "Main", "ProxyPort", "")
            str_proxy_user_id = GetSetting("norsavik", "Main", "ProxyUserId", "")
            str_proxy_password = GetSetting("norsavik", "Main", "ProxyPassword", "")
            ' Check to see if the Proxy Server has been supplied by the user
            If Trim(str_proxy_server) <> Nothing Then
                Dim proxy As New WebProxy
                proxy.Address = New Uri("http://" & str_proxy_server & ":" & str_proxy_port)
                proxy.Credentials = New NetworkCredential(str_proxy_user_id, str_proxy_password)
                request.Proxy = proxy
            End If

            response = request.GetResponse
            rtn_stream = response.GetResponseStream
            Dim ms As New MemoryStream
            Do
                ' Each pass reads up to 4096 bytes and copies only the count actually read, so a
                ' short final chunk is not padded; a read of 0 marks the end of the stream and
                ' ends the loop.
                l_read = rtn_stream.Read(b, 0, 4096)
                If l_read > 0 Then ms.Write(b, 0, l_read)
                ' The bar advances by bytes received, so its Maximum must already cover the
                ' expected size before a call with ShowProgress True; Main sets it to 110% of the
                ' announced length.
                If ShowProgress Then frmSplash.ProgressBar1.Value += l_read
                ' Letting pending window messages run keeps the splash form repainting and
                ' responsive during a long download.
                System.Windows.Forms.Application.DoEvents()
            Loop While l_read > 0
            Return ms.ToArray

        Catch Ex As Exception
            If Not request Is Nothing Then request.Abort()
            Throw Ex
        Finally
            If Not response Is Nothing Then response.Close()
            If Not rtn_stream Is Nothing Then rtn_stream.Close()
        End Try

    End Function
End Class
