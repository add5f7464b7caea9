' Lets the user choose the serial port for the 1-Wire adapter. On load it collects the port names
' of adapters named {DS9097U_DS9480}, preselects the port saved in settings, and on OK saves the
' chosen port. The combo box item at index 0 acts as a non-port entry, since load selects it and
' OK ignores it.
Imports com.dalsemi.onewire
Imports com.dalsemi.onewire.adapter
Imports System.IO.Ports
Imports java.util
Public Class FormSelectPort

    Private Sub FormSelectPort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboPort.SelectedIndex = 0
        getAdapter()

    End Sub

    Sub GetPortName()
        For i As Integer = 0 To SerialPort.GetPortNames.Length
            Dim strPort As String
            Try
                strPort = SerialPort.GetPortNames(i)
                cboPort.Items.Add(strPort)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' If enumerating adapters throws, the method exits and the combo box keeps only its existing
    ''' items; whenever a matching adapter is found, its name is also stored in settings.
    ''' </summary>
    Sub getAdapter()
        Dim adapters As Enumeration
        Dim isHasDS9097U As Boolean = False
        Dim adapterList As Vector = New Vector()
        Try
            adapters = OneWireAccessProvider.enumerateAllAdapters()
        Catch ex As Exception
            Exit Sub
        End Try
        While adapters.hasMoreElements '①先尝试遍历所有的一PortAdapter
            Dim adapterItem As Object = adapters.nextElement()
            If TypeOf adapterItem Is DSPortAdapter Then
                '标识包含DS9907适配器
                isHasDS9097U = True
            End If
            adapterList.addElement(adapterItem)
        End While
        For i As Integer = 0 To adapterList.size - 1 '②先尝试遍历DS9907
            Dim portAdapter As DSPortAdapter = CType(adapterList.elementAt(i), DSPortAdapter)
            Dim adapterName As String = portAdapter.getAdapterName()
            If adapterName.Equals("{DS9097U_DS9480}") And isHasDS9097U Then
                '找到一个DS9907适配器
                My.Settings.Adapter_Name = adapterName
                Dim en As Enumeration = portAdapter.getPortNames()
                While en.hasMoreElements
                    Me.cboPort.Items.Add(en.nextElement().ToString())
                End While
            End If
        Next
        ' The saved port is selected only when a found adapter still offers it; otherwise index 0
        ' stays selected.
        If Me.cboPort.Items.Contains(My.Settings.Adapter_Port) Then
            Me.cboPort.SelectedItem = My.Settings.Adapter_Port
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With index 0 selected, the form stays open and nothing is saved.
        If Me.cboPort.SelectedIndex <> 0 Then
            My.Settings.Adapter_Port = Me.cboPort.SelectedItem.ToString
            My.Settings.Save()
            Me.Close()
        End If
    End Sub
End Class
