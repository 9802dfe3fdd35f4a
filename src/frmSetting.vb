''' <summary>
''' Copies the shared AppSet values into the controls on load, and on the OK menu validates each
''' numeric box, writes every value back to AppSet and calls SaveAppSetting to persist them. The
''' defaults menu only refills the controls, so nothing is stored until OK is chosen, while the
''' Cancel menu closes the dialog and leaves AppSet untouched.
''' </summary>
Public Class frmSetting

    Public Sub New()
        MyBase.New()

        '该调用是 Windows Form 设计器所必需的。
        InitializeComponent()
    End Sub

    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkUseProxy.Checked = AppSet.UseProxy
        txtConnectionTimeout.Text = AppSet.ConnectionTimeout.ToString
        txtProxy.Text = AppSet.Proxy
        txtSyncTimesMin.Text = AppSet.SyncTimesMin.ToString
        txtSyncTimes.Text = AppSet.SyncTimes.ToString
        txtSyncMistake.Text = AppSet.SyncMistake.ToString
    End Sub

    ''' <summary>
    ''' DialogResult is set to OK first so the form closes when this handler returns; the low
    ''' sync-count prompt below resets it to None to keep the form open.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK

        ' Each field falls back to a fixed value if it is not numeric, lies outside the Integer range
        ' or is below its floor. For example, a timeout of "5" becomes "10", and an error of "2"
        ' becomes "3000".
        If Not IsNumeric(txtConnectionTimeout.Text) OrElse Math.Abs(CDbl(txtConnectionTimeout.Text)) > Integer.MaxValue OrElse CInt(txtConnectionTimeout.Text) < 10 Then txtConnectionTimeout.Text = "10"
        If Not IsNumeric(txtSyncTimes.Text) OrElse Math.Abs(CDbl(txtSyncTimes.Text)) > Integer.MaxValue OrElse CInt(txtSyncTimes.Text) < 1 Then txtSyncTimes.Text = "9"
        If Not IsNumeric(txtSyncTimesMin.Text) OrElse Math.Abs(CDbl(txtSyncTimesMin.Text)) > Integer.MaxValue OrElse CInt(txtSyncTimesMin.Text) < 1 Then txtSyncTimesMin.Text = "1"
        If Not IsNumeric(txtSyncMistake.Text) OrElse Math.Abs(CDbl(txtSyncMistake.Text)) > Integer.MaxValue OrElse CInt(txtSyncMistake.Text) < 3 Then txtSyncMistake.Text = "3000"
        ' The earlier check forces at least 1, so only a value of 1 reaches this prompt;
        ' DefaultButton2 makes No the default, and No saves nothing.
        If CInt(txtSyncTimes.Text) < 2 AndAlso MsgBox("最大同步次数太小,继续吗?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' These conversions cannot throw, since each box now holds numeric text within Integer
        ' range; CInt rounds fractions, so "12.5" is stored as 12.
        AppSet.ConnectionTimeout = CInt(txtConnectionTimeout.Text)
        AppSet.SyncTimes = CInt(txtSyncTimes.Text)
        AppSet.SyncTimesMin = CInt(txtSyncTimesMin.Text)
        AppSet.SyncMistake = CInt(txtSyncMistake.Text)
        ' The proxy is only trimmed, with no format check.
        AppSet.Proxy = txtProxy.Text.Trim
        AppSet.UseProxy = chkUseProxy.Checked

        SaveAppSetting()

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

    End Sub

    ''' <summary>
    ''' The default timeout of 40 differs from the fallback of 10 applied on OK.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        chkUseProxy.Checked = False
        txtProxy.Text = "10.0.0.172:80"
        txtConnectionTimeout.Text = "40"
        txtSyncTimesMin.Text = "1"
        txtSyncTimes.Text = "9"
        txtSyncMistake.Text = "3000"
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
