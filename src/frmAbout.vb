''' <summary>
''' Shows an about dialog. On load, Label2 is filled with contact details and change-log text, and
''' MenuItem1 closes the dialog by setting DialogResult to OK.
''' </summary>
Public Class frmAbout

#Region "frmAbout"


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

#End Region


    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label2.Text = "contact@mail.example" & vbCrLf & _
            "　　2009-8-1:修正时间服务器地址，小改同步方式，在流量与精度策略上稍做修改。" & vbCrLf & _
            "　　2008-9-17:手机时间同步软件，理论上可以通过cmwap,cmnet同步网络时间，理论上有.net cf 2.0(如WM5,WM6,WM6.1等)以上环境的手机均可运行。仅有.net cf 1.1(Smartphone 2003)须增加几个库文件。" & vbCrLf & _
            "　　MPX200(Smartphone 2003 SE)、T-Mobile MDAII(WM6)通过测试。"
    End Sub
End Class
