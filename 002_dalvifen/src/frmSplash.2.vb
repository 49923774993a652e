Public Class frmSplash

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Friend WithEvents g_http As GtsHttp
    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_http = New GtsHttp(300000)

    End Sub

    Private Sub tmrTimerCall_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTimerCall.Tick
        Me.lblStatus.Text = "We have encountered a slight delay in connecting you..."
        Me.lblStatus.Visible = True
        Me.lblStatus.Refresh()
    End Sub
End Class
