<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlowRateInfo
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
        Me.lbLastMonth = New System.Windows.Forms.Label()
        Me.lbLastMonthFlowRate = New System.Windows.Forms.Label()
        Me.lbThisMonth = New System.Windows.Forms.Label()
        Me.lbThisMonthFlowRate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbTotalFlowRate = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbCleanDate = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "确定"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "清零"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 20)
        Me.Label1.Text = "流量信息"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbLastMonth
        '
        Me.lbLastMonth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbLastMonth.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbLastMonth.Location = New System.Drawing.Point(3, 31)
        Me.lbLastMonth.Name = "lbLastMonth"
        Me.lbLastMonth.Size = New System.Drawing.Size(234, 16)
        Me.lbLastMonth.Text = "上个月："
        '
        'lbLastMonthFlowRate
        '
        Me.lbLastMonthFlowRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbLastMonthFlowRate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbLastMonthFlowRate.Location = New System.Drawing.Point(3, 47)
        Me.lbLastMonthFlowRate.Name = "lbLastMonthFlowRate"
        Me.lbLastMonthFlowRate.Size = New System.Drawing.Size(234, 16)
        Me.lbLastMonthFlowRate.Text = "0"
        '
        'lbThisMonth
        '
        Me.lbThisMonth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbThisMonth.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbThisMonth.Location = New System.Drawing.Point(3, 67)
        Me.lbThisMonth.Name = "lbThisMonth"
        Me.lbThisMonth.Size = New System.Drawing.Size(234, 16)
        Me.lbThisMonth.Text = "本月："
        '
        'lbThisMonthFlowRate
        '
        Me.lbThisMonthFlowRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbThisMonthFlowRate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbThisMonthFlowRate.Location = New System.Drawing.Point(3, 83)
        Me.lbThisMonthFlowRate.Name = "lbThisMonthFlowRate"
        Me.lbThisMonthFlowRate.Size = New System.Drawing.Size(234, 16)
        Me.lbThisMonthFlowRate.Text = "0"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(3, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(234, 16)
        Me.Label2.Text = "总流量："
        '
        'lbTotalFlowRate
        '
        Me.lbTotalFlowRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalFlowRate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbTotalFlowRate.Location = New System.Drawing.Point(3, 119)
        Me.lbTotalFlowRate.Name = "lbTotalFlowRate"
        Me.lbTotalFlowRate.Size = New System.Drawing.Size(234, 16)
        Me.lbTotalFlowRate.Text = "0"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(3, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(234, 16)
        Me.Label3.Text = "上次清零总流量："
        '
        'lbCleanDate
        '
        Me.lbCleanDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCleanDate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbCleanDate.Location = New System.Drawing.Point(3, 155)
        Me.lbCleanDate.Name = "lbCleanDate"
        Me.lbCleanDate.Size = New System.Drawing.Size(234, 16)
        Me.lbCleanDate.Text = "2008-08-08 08:08:08"
        '
        'frmFlowRateInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.lbCleanDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbTotalFlowRate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbThisMonthFlowRate)
        Me.Controls.Add(Me.lbThisMonth)
        Me.Controls.Add(Me.lbLastMonthFlowRate)
        Me.Controls.Add(Me.lbLastMonth)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmFlowRateInfo"
        Me.Text = "流量信息"
        Me.ResumeLayout(False)

    End Sub
    Dim mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbLastMonth As System.Windows.Forms.Label
    Friend WithEvents lbLastMonthFlowRate As System.Windows.Forms.Label
    Friend WithEvents lbThisMonth As System.Windows.Forms.Label
    Friend WithEvents lbThisMonthFlowRate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbTotalFlowRate As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbCleanDate As System.Windows.Forms.Label

End Class
