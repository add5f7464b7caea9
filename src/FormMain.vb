' Declares the state of the main Windows Forms window: the designer-created controls, counters and
' settings fields, a 1-Wire DeviceMonitor reference from the dalsemi library, and the disposal
' path. The constructor builds the controls, and Dispose releases the designer's component
' container before the base form tears down. All fields start at their declared values when the
' form is constructed.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports java.util
Imports com.dalsemi.onewire.container
Imports com.dalsemi.onewire.utils
Imports com.dalsemi.onewire.application.monitor
Imports com.dalsemi.onewire.adapter
Imports com.dalsemi.onewire
Imports System.Threading
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Dim turnNO As Integer = 0
    Dim deviceNO As Integer = 0
    Dim btns As New ArrayList
    Dim saveFileDirectroy As String = "c:\USB9097"
    Dim saveFileInterval As Integer = 1
    Dim saveFileTimeCount As Integer = 1

    Dim ListNo As Long
    Dim sendMailCount As Integer = 0
    Dim MailSuccess As Integer = 0
    Dim readTimeCount As Integer = 1


    Dim ChartxA As Long = 0

    Dim isFormLoadOver As Boolean = False

    Dim readThreadAlive As Boolean = False

    Dim arrDevice As New ArrayList

    Dim reciveBufferIndex As Integer = 0
    Dim timerReciveSwitch As Boolean
    Dim dataFileName As String = String.Empty
    ''' <summary>
    ''' The &amp; suffix makes 0&amp; a Long literal; it converts to Byte here, which works only
    ''' because zero fits in a Byte's 0 to 255 range.
    ''' </summary>
    Dim usingIn As Byte = 0&
    ''' <summary>
    ''' Public, unlike the other state fields, so code outside this class can read and set it.
    ''' </summary>
    Public isTimerClosed As Boolean = False

    ''' <summary>
    ''' InitializeComponent creates the WithEvents controls and hooks their handlers, so those
    ''' fields stay Nothing until this call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call and only if it exists,
            ' because a form that has no designer components leaves it Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Holds the designer-created non-visual components, which are freed together in Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnPerItemsAFile As System.Windows.Forms.Button
    Friend WithEvents TimerAfterSearchRead As System.Windows.Forms.Timer
    Friend WithEvents eProviderEmail As System.Windows.Forms.ErrorProvider
    Friend WithEvents labErorrMsg As System.Windows.Forms.Label
    Friend WithEvents labVision As System.Windows.Forms.Label
    Friend WithEvents btnClearSeries As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents gboxReadControl As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents rabStopRead As System.Windows.Forms.RadioButton
    Friend WithEvents gboxDisplayMode As System.Windows.Forms.GroupBox
    Friend WithEvents rabAlarming As System.Windows.Forms.RadioButton
    Friend WithEvents TabControlRealData As System.Windows.Forms.TabControl
    Friend WithEvents tabTempAndHUM As System.Windows.Forms.TabPage
    Public WithEvents lvwMain As System.Windows.Forms.ListView
    Friend WithEvents ANO As System.Windows.Forms.ColumnHeader
    Friend WithEvents gboxTempShow As System.Windows.Forms.GroupBox
    Friend WithEvents txtNickName As System.Windows.Forms.TextBox
    Friend WithEvents labNickName As System.Windows.Forms.Label
    Friend WithEvents btnUpdateOK As System.Windows.Forms.Button
    Friend WithEvents labCalibration As System.Windows.Forms.Label
    Friend WithEvents txtCalibration As System.Windows.Forms.TextBox
    Friend WithEvents labATemp As System.Windows.Forms.Label
    Friend WithEvents txtTemp As System.Windows.Forms.TextBox
    Friend WithEvents labUpper As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents labAddress As System.Windows.Forms.Label
    Friend WithEvents labLower As System.Windows.Forms.Label
    Friend WithEvents txtNO As System.Windows.Forms.TextBox
    Friend WithEvents txtLower As System.Windows.Forms.TextBox
    Friend WithEvents labANO As System.Windows.Forms.Label
    Friend WithEvents txtUpper As System.Windows.Forms.TextBox
    Friend WithEvents AxTCmdA As Steema.TeeChart.ChartController
    Friend WithEvents FastLine1 As Steema.TeeChart.Styles.FastLine
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
#End Region


    Dim deviceMonitor As com.dalsemi.onewire.application.monitor.DeviceMonitor
    Dim isAlarming As Boolean
    Dim frmLoading As FormSearchDevice
    Dim Unit_COrF As Boolean = True '" ℃"

    Dim readVoltCount As Integer = 0

    Public lastCurveNO As Integer = 0
    ''' <summary>
    ''' Declared as Object but starting as a Boolean, so any read gets a boxed value that must be
    ''' converted before it can be used as True or False.
    ''' </summary>
    Public frmLoadingIsDispose As Object = False
End Class
