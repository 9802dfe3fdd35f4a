''' <summary>
''' Shows the traffic figures kept in AppSet.FlowRate (last month, this month and the running total
''' with the time it was last reset) and lets the user reset the total. ShowFlowRate refills every
''' label from AppSet, both on load and after a reset, so the dialog always shows the shared
''' settings as they stand.
''' </summary>
Public Class frmFlowRateInfo

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' 清零: only the total starts again from now; the monthly figures stay.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        AppSet.FlowRate.TotalFlowRate = 0
        AppSet.FlowRate.CleanDate = Now
        ShowFlowRate()
    End Sub

    Private Sub frmFlowRateInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowFlowRate()
    End Sub

    Private Sub ShowFlowRate()
        lbLastMonth.Text = "上个月(" & AppSet.FlowRate.LastMonth.ToString("yyyy-MM") & ")："
        lbLastMonthFlowRate.Text = FormatNumberUnit(AppSet.FlowRate.LastMonthFlowRate)
        lbThisMonth.Text = "本月(" & AppSet.FlowRate.ThisMonth.ToString("yyyy-MM") & ")："
        lbThisMonthFlowRate.Text = FormatNumberUnit(AppSet.FlowRate.ThisMonthFlowRate)
        lbTotalFlowRate.Text = FormatNumberUnit(AppSet.FlowRate.TotalFlowRate)
        lbCleanDate.Text = AppSet.FlowRate.CleanDate.ToString("yyyy-MM-dd HH:mm:ss")
    End Sub
End Class
