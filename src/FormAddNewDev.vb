''' <summary>
''' Finds a device at a chosen address. Load takes the captions from FormMain.indexHtValueText and
''' lists every byte value 0 to 255 as an address. Each click passes the selected address to
''' FormMain.addNewDevice and shows a found or no-response message. Closing the form sets
''' FormMain.isSearchOver.
''' </summary>
Public Class FormAddNewDev

    Private Sub FormAddNewDev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = FormMain.indexHtValueText("FormAddNewDevText")
        labDeviceAddress.Text = FormMain.indexHtValueText("labDeviceAddress")
        btnConnect.Text = FormMain.indexHtValueText("btnConnect")

        cboAddList.Items.Clear()
        For i As Integer = 0 To 255 Step 1
            cboAddList.Items.Add(i)
        Next
        cboAddList.SelectedIndex = 0


        labMsg.Text = ""
    End Sub


    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        ' Val parses the combo text, so choosing 17 probes byte 17, and the message begins with
        ' that same text.
        If FormMain.addNewDevice(CByte(Val(cboAddList.Text))) Then
            labMsg.Text = cboAddList.Text + FormMain.indexHtValueText("IsFind")
        Else
            labMsg.Text = cboAddList.Text + FormMain.indexHtValueText("IsNOResponse")

        End If

    End Sub

    Private Sub FormAddNewDev_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        FormMain.isSearchOver = True
    End Sub
End Class
