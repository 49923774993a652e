Partial Friend Class frmSplash
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Public and declared WithEvents, so code holding this form can reach the instance and bind to
	''' its events; it is built when the form is constructed, before Load runs, and Load replaces it
	''' with one that waits up to 300000 ms.
	''' </summary>
	Public WithEvents g_http As New GtsHttp(30000)
	
	''' <summary>
	''' These four strings are set only in Load and hold an empty string when no setting has been
	''' saved.
	''' </summary>
	Dim m_strProxyServer As String
	Dim m_strProxyPort As String
	Dim m_strProxyUserId As String
	Dim m_strProxyPassword As String
	Dim m_blnUseProxyServer As Boolean
	
	
	''' <summary>
	''' ControlBox is off and the border is fixed, so within this form a double-click is the only
	''' way shown for the user to dismiss the splash early.
	''' </summary>
	Private Sub frmSplash_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.DoubleClick
		Me.Close()
	End Sub
	
	Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		g_http = New GtsHttp(300000)
		' The delay notice shows when the work still runs after the timer's interval.
		tmrTimerCall.Start()
		
		' Any failing statement below is skipped and the next one runs, so a settings read or
		' branding step that throws never stops the form from loading; the splash may then show
		' only part of its branding.
		On Error Resume Next
		
		
		' GetSetting reads the Visual Basic per-user settings store under application "norsavik",
		' section "Main", and returns the given default "" when the key is missing.
		m_strProxyServer = GetSetting("norsavik", "Main", "ProxyServer", "")
		m_strProxyPort = GetSetting("norsavik", "Main", "ProxyPort", "")
		m_strProxyUserId = GetSetting("norsavik", "Main", "ProxyUserId", "")
		m_strProxyPassword = GetSetting("norsavik", "Main", "ProxyPassword", "")
		
		' Every logo picture box starts hidden and sits at the same place at the top of the form,
		' so this switch makes at most one visible. FenvaRexAsia reuses pAppOwner_5 and RallaVoUK
		' reuses pAppOwner_1. A brand with no case here, such as PartnerDemo or IXDEBEX, shows no
		' logo, and the form's back colour fills that area.
		Select Case PARENT_COMPANY_ID
			Case ParentCompanyId.RallaVo
				pAppOwner_1.Visible = True
			Case ParentCompanyId.NorreDex
				pAppOwner_3.Visible = True
			Case ParentCompanyId.FenvaRex
				pAppOwner_5.Visible = True
			Case ParentCompanyId.GarveDor
				pAppOwner_10.Visible = True
			Case ParentCompanyId.FenvaRexAsia
				pAppOwner_5.Visible = True
			Case ParentCompanyId.Dravovo
				pAppOwner_8.Visible = True
			Case ParentCompanyId.Aurora
				pAppOwner_9.Visible = True
			Case ParentCompanyId.RallaVoAustralia
				pAppOwner_11.Visible = True
			Case ParentCompanyId.RalviTo
				pAppOwner_12.Visible = True
			Case ParentCompanyId.FenvaRexAustralia
				pAppOwner_13.Visible = True
			Case ParentCompanyId.RallaVoUK
				pAppOwner_1.Visible = True
			Case ParentCompanyId.AlteNo
				pAppOwner_18.Visible = True
		End Select
		
		' Every brand gets this text first, followed by Chr(174). The switch below may hide the
		' label, but it never changes this text.
		_lblCopyright_0.Text = "Copyright 2002-2010 RallaVo, L.L.C. " & Chr(174)
		Select Case PARENT_COMPANY_ID
			Case ParentCompanyId.RallaVo, _
					ParentCompanyId.PartnerDemo
				_lblCopyright_1.Text = "RallaVo, L.L.C.® assumes no responsibility for errors, inaccuracies or omissions in these materials. RallaVo, L.L.C.® does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  RallaVo, L.L.C.® shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.NorreDex
				_lblCopyright_1.Text = "AldaBex INC. ® assumes no responsibility for errors, inaccuracies or omissions in these materials.  AldaBex INC. ® does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.   AldaBex INC. ® shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
				' With the label hidden, the top strip of Box stays empty and only the disclaimer
				' names a firm.
				_lblCopyright_0.Visible = False
				
			Case ParentCompanyId.IXDEBEX
				
				_lblCopyright_1.Text = "IXDEBEX Capital Group Ltd assumes no responsibility for errors, inaccuracies or omissions in these materials. IXDEBEX Capital Group Ltd does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  IXDEBEX Capital Group Ltd shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.FenvaRex
				_lblCopyright_1.Text = "FenvaRex Limited assumes no responsibility for errors, inaccuracies or omissions in these materials. FenvaRex Limited does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  FenvaRex Limited shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
			Case ParentCompanyId.FenvaRexAsia
				_lblCopyright_1.Text = "FenvaRex Asia Pte Ltd. assumes no responsibility for errors, inaccuracies or omissions in these materials. FenvaRex Asia Pte Ltd. does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  FenvaRex Asia Pte Ltd. shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.GarveDor
				_lblCopyright_1.Text = "GarveDor Inc. assumes no responsibility for errors, inaccuracies or omissions in these materials. GarveDor Inc. does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  GarveDor Inc. shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.Dravovo
				_lblCopyright_1.Text = "Dravovo assumes no responsibility for errors, inaccuracies or omissions in these materials. Dravovo does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  Dravovo shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.Aurora
				_lblCopyright_1.Text = "NorroZa UK Limited assumes no responsibility for errors, inaccuracies or omissions in these materials. NorroZa UK Limited does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials. NorroZa UK Limited shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				_lblCopyright_0.Visible = False
				
			Case ParentCompanyId.RallaVoAustralia
				_lblCopyright_1.Text = "RallaVo Australia assumes no responsibility for errors, inaccuracies or omissions in these materials. RallaVo Australia, L.L.C.® does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  RallaVo Australia, L.L.C.® shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.RalviTo
				_lblCopyright_1.Text = "RalviTo assumes no responsibility for errors, inaccuracies or omissions in these materials. RalviTo does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  RalviTo shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.FenvaRexAustralia
				_lblCopyright_1.Text = "FenvaRex assumes no responsibility for errors, inaccuracies or omissions in these materials. FenvaRex does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials.  FenvaRex shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				
			Case ParentCompanyId.RallaVoUK
				_lblCopyright_1.Text = "RallaVo UK assumes no responsibility for errors, inaccuracies or omissions in these materials. RallaVo UK does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials. RallaVo UK shall not be liable for any special, indirect, incidental, or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
			Case ParentCompanyId.AlteNo
				_lblCopyright_1.Text = "AlteNo assumes no responsibility for errors, inaccuracies, or omissions in these materials.  AlteNo does not warrant the accuracy or completeness of the information, text, graphics or other items contained within these materials. AlteNo  shall not be liable for any special, indirect, incidental or consequential damages, including without limitation losses, lost revenues, or lost profits that may result from these materials."
				' Only this brand recolours the screen. The same OLE colour goes to the form, the
				' Box panel and the three controls inside it, so their backgrounds match.
				' ColorTranslator.FromOle reads the integer with red in the low byte and blue in
				' the third byte.
				lblUserDisplay.BackColor = ColorTranslator.FromOle(5257269)
				ProgressBar1.BackColor = ColorTranslator.FromOle(5257269)
				Box.BackColor = ColorTranslator.FromOle(5257269)
				_lblCopyright_0.BackColor = ColorTranslator.FromOle(5257269)
				Me.BackColor = ColorTranslator.FromOle(5257269)
				
		End Select
		
		' Err is cleared so that code which checks Err after Load returns does not see an error
		' that On Error Resume Next let pass.
		Err.Clear()
		
	End Sub
	
	Private Sub tmrTimerCall_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTimerCall.Tick
		Me.lblStatus.Text = "We have encountered a slight delay in connecting you..."
		Me.lblStatus.Visible = True
		Me.lblStatus.Refresh()
	End Sub
	''' <summary>
	''' The method downloads a picture and shows it in pb. It returns True once pb.Image has been
	''' set, and False if any step throws, for example a bad address, a network failure or data that
	''' is not an image. Because the assignment is the last step that can fail, pb keeps its old
	''' image whenever the result is False.
	''' </summary>
	Public Function LoadWebImageToPictureBox(ByVal pb As System.Windows.Forms.PictureBox, ByVal ImageURL As String) As Boolean
		Dim imageStream As IO.MemoryStream
		Dim WC As System.Net.WebClient
		Dim strImageFile As String = Trim(ImageURL)
		
		Try
			If strImageFile.ToLower.StartsWith("http://") = False And strImageFile.ToLower.StartsWith("https://") = False Then
				strImageFile = "http://" & strImageFile
			End If
			
			WC = New System.Net.WebClient()
			' The whole response body is loaded into memory before decoding. The stream is left
			' open because GDI+ needs the source stream of an image made with FromStream to stay
			' alive for as long as that image is used.
			imageStream = New IO.MemoryStream(WC.DownloadData(strImageFile))
			pb.Image = System.Drawing.Bitmap.FromStream(imageStream)
			
			Return True
		Catch ex As Exception
			Return False
		End Try
		
	End Function
	
End Class
