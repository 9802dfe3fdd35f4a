<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProxy = New System.Windows.Forms.TextBox()
        Me.chkUseProxy = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtConnectionTimeout = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSyncTimes = New System.Windows.Forms.TextBox()
        Me.txtSyncTimesMin = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSyncMistake = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem1.Text = "菜单"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "确定"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(3, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 16)
        Me.Label1.Text = "代理（IP:端口）："
        '
        'txtProxy
        '
        Me.txtProxy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtProxy.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.txtProxy.Location = New System.Drawing.Point(3, 41)
        Me.txtProxy.Name = "txtProxy"
        Me.txtProxy.Size = New System.Drawing.Size(234, 20)
        Me.txtProxy.TabIndex = 1
        Me.txtProxy.Text = "10.0.0.172:80"
        '
        'chkUseProxy
        '
        Me.chkUseProxy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkUseProxy.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.chkUseProxy.Location = New System.Drawing.Point(3, 3)
        Me.chkUseProxy.Name = "chkUseProxy"
        Me.chkUseProxy.Size = New System.Drawing.Size(234, 16)
        Me.chkUseProxy.TabIndex = 0
        Me.chkUseProxy.Text = "使用代理"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(3, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(234, 16)
        Me.Label2.Text = "超时时间（秒）："
        '
        'txtConnectionTimeout
        '
        Me.txtConnectionTimeout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtConnectionTimeout.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.txtConnectionTimeout.Location = New System.Drawing.Point(3, 83)
        Me.txtConnectionTimeout.Name = "txtConnectionTimeout"
        Me.txtConnectionTimeout.Size = New System.Drawing.Size(234, 20)
        Me.txtConnectionTimeout.TabIndex = 2
        Me.txtConnectionTimeout.Text = "20"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(3, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(234, 16)
        Me.Label3.Text = "最大同步次数："
        '
        'txtSyncTimes
        '
        Me.txtSyncTimes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtSyncTimes.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.txtSyncTimes.Location = New System.Drawing.Point(3, 170)
        Me.txtSyncTimes.Name = "txtSyncTimes"
        Me.txtSyncTimes.Size = New System.Drawing.Size(234, 20)
        Me.txtSyncTimes.TabIndex = 3
        Me.txtSyncTimes.Text = "5"
        '
        'txtSyncTimesMin
        '
        Me.txtSyncTimesMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtSyncTimesMin.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.txtSyncTimesMin.Location = New System.Drawing.Point(3, 129)
        Me.txtSyncTimesMin.Name = "txtSyncTimesMin"
        Me.txtSyncTimesMin.Size = New System.Drawing.Size(234, 20)
        Me.txtSyncTimesMin.TabIndex = 8
        Me.txtSyncTimesMin.Text = "5"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(3, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(234, 16)
        Me.Label4.Text = "最小同步次数："
        '
        'txtSyncMistake
        '
        Me.txtSyncMistake.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtSyncMistake.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.txtSyncMistake.Location = New System.Drawing.Point(3, 215)
        Me.txtSyncMistake.Name = "txtSyncMistake"
        Me.txtSyncMistake.Size = New System.Drawing.Size(234, 20)
        Me.txtSyncMistake.TabIndex = 11
        Me.txtSyncMistake.Text = "3000"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(3, 196)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(234, 16)
        Me.Label5.Text = "同步最大误差(毫秒):"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "默认"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "取消"
        '
        'frmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.txtSyncMistake)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSyncTimesMin)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSyncTimes)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtConnectionTimeout)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkUseProxy)
        Me.Controls.Add(Me.txtProxy)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmSetting"
        Me.Text = "设置"
        Me.ResumeLayout(False)

    End Sub

    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProxy As System.Windows.Forms.TextBox
    Friend WithEvents chkUseProxy As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtConnectionTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSyncTimes As System.Windows.Forms.TextBox
    Friend WithEvents txtSyncTimesMin As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSyncMistake As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem

End Class
