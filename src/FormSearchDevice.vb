''' <summary>
''' Shows device-search progress as a bar, a percentage label and a scrolling message list; a caller
''' clears it with initSearchDevice, reports with showProgress, and ends it with disposeForm, which,
''' like the close label, sets FormMain.frmLoadingIsDispose before closing.
''' </summary>
Public Class FormSearchDevice

    Private Sub FormSearchDevice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Public Sub initSearchDevice()
        progressbarMain.Value = 0
        lstMsg.Items.Clear()
    End Sub

    ''' <summary>
    ''' A value of 100 or more pins the bar at 100; otherwise 42.36 gives a bar of 42 and a label of
    ''' 42.4%. Selecting the last message scrolls it into view.
    ''' </summary>
    Public Sub showProgress(ByVal msg As String, ByVal progress As Double)
        If progress >= 100 Then
            progressbarMain.Value = 100
            labProgress.Text = "100.0%"
        Else
            progressbarMain.Value = CInt(progress)
            labProgress.Text = Format(progress, "0.0") + "%"
        End If
        lstMsg.Items.Add(msg)
        lstMsg.SelectedIndex = lstMsg.Items.Count - 1
    End Sub

    Public Sub disposeForm()
        Try
            FormMain.frmLoadingIsDispose = True

        Catch ex As Exception
        End Try
        Me.Close()
    End Sub


    Private Sub labClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labClose.Click
        '弹出搜索现场界面，由于现场有问题，这个窗体一直占用者资源
        FormMain.frmLoadingIsDispose = True
        '1毫秒睡眠
        System.Threading.Thread.Sleep(1)
        FormMain.frmLoadingIsDispose = True
        Me.Close()
    End Sub
End Class
