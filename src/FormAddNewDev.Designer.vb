<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddNewDev
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labDeviceAddress = New System.Windows.Forms.Label
        Me.cboAddList = New System.Windows.Forms.ComboBox
        Me.btnConnect = New System.Windows.Forms.Button
        Me.labMsg = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'labDeviceAddress
        '
        Me.labDeviceAddress.AutoSize = True
        Me.labDeviceAddress.Location = New System.Drawing.Point(12, 23)
        Me.labDeviceAddress.Name = "labDeviceAddress"
        Me.labDeviceAddress.Size = New System.Drawing.Size(53, 12)
        Me.labDeviceAddress.TabIndex = 0
        Me.labDeviceAddress.Text = "Address:"
        '
        'cboAddList
        '
        Me.cboAddList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddList.FormattingEnabled = True
        Me.cboAddList.Location = New System.Drawing.Point(71, 20)
        Me.cboAddList.Name = "cboAddList"
        Me.cboAddList.Size = New System.Drawing.Size(73, 20)
        Me.cboAddList.TabIndex = 1
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(174, 20)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(69, 20)
        Me.btnConnect.TabIndex = 2
        Me.btnConnect.Text = "&Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'labMsg
        '
        Me.labMsg.AutoSize = True
        Me.labMsg.Location = New System.Drawing.Point(69, 55)
        Me.labMsg.Name = "labMsg"
        Me.labMsg.Size = New System.Drawing.Size(41, 12)
        Me.labMsg.TabIndex = 3
        Me.labMsg.Text = "Label1"
        '
        'FormAddNewDev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(283, 76)
        Me.Controls.Add(Me.labMsg)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.cboAddList)
        Me.Controls.Add(Me.labDeviceAddress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FormAddNewDev"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add new device"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labDeviceAddress As System.Windows.Forms.Label
    Friend WithEvents cboAddList As System.Windows.Forms.ComboBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents labMsg As System.Windows.Forms.Label
End Class
