Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts each test from default settings, in English, on a bus file of its own with two DS18B20
''' sensors and one device of another family, and answers the dialogs the program opens.
''' </summary>
Public MustInherit Class FormMainTest
    Implements IDisposable

    Protected Const SensorA As String = "E1000002AB12CD28"
    Protected Const SensorB As String = "7C000002AB34EF28"
    Protected ReadOnly Bus As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>The texts of the message boxes shown so far, each closed as it showed.</summary>
    Protected ReadOnly Messages As New List(Of String)

    Private ReadOnly answers As New Dictionary(Of Type, Action(Of Form))
    Private WithEvents poll As New Timer With {.Interval = 50, .Enabled = True}

    Friend Shared ReadOnly Property Settings As Global.TEMPer1W.My.MySettings
        Get
            Return Global.TEMPer1W.My.MySettings.Default
        End Get
    End Property

    Public Sub New()
        Settings.Reset()
        Settings.firstRunProgramer = False
        LanguageSwitch.WriteDefaultLanguage("en")
        Environment.SetEnvironmentVariable("ONEWIRE_BUS", Bus)
        WriteBus(SensorA & " 23.5 30 10", SensorB & " 27.25 26 15", "5A00000123456701")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        poll.Stop()
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
        File.Delete(Bus)
    End Sub

    Protected Sub WriteBus(ParamArray lines() As String)
        File.WriteAllLines(Bus, lines)
    End Sub

    ''' <summary>
    ''' Opens the main window as My.Application does. Its timers are then left to the test, which
    ''' ticks them through <see cref="Tick"/>.
    ''' </summary>
    Protected Shared Function Start() As FormMain
        Dim form As FormMain = Global.TEMPer1W.My.MyProject.Forms.FormMain
        form.Show()
        form.TimerReadTemperatrue.Enabled = False
        form.timSaveFileAndAlarm.Enabled = False
        Return form
    End Function

    ''' <summary>Closes the main window, then opens it again on the settings it saved.</summary>
    Protected Shared Function Restart(ByVal form As FormMain) As FormMain
        form.Close()
        Settings.Reload()
        Return Start()
    End Function

    Protected Shared Sub Tick(ByVal timer As Timer, Optional ByVal times As Integer = 1)
        For i As Integer = 1 To times
            GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(timer, {EventArgs.Empty})
        Next
    End Sub

    Protected Shared Function Cells(ByVal form As FormMain, ByVal row As Integer) As String()
        Return form.lvwMain.Items(row).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(cell) cell.Text).ToArray()
    End Function

    ''' <summary>Selects a sensor's row, fills in its settings and presses OK.</summary>
    Protected Shared Sub EditSensor(ByVal form As FormMain, ByVal row As Integer, ByVal calibration As String, ByVal upper As String, ByVal lower As String, ByVal nickName As String)
        form.lvwMain.Items(row).Selected = True
        form.txtCalibration.Text = calibration
        form.txtUpper.Text = upper
        form.txtLower.Text = lower
        form.txtNickName.Text = nickName
        form.btnUpdateOK.PerformClick()
    End Sub

    ''' <summary>Answers the next dialog of type T with the given action once it shows.</summary>
    Protected Sub Answer(Of T As Form)(ByVal action As Action(Of T))
        answers(GetType(T)) = Sub(dialog) action(DirectCast(dialog, T))
    End Sub

    ''' <summary>Answers the next file dialog with the given file name and its OK button.</summary>
    Protected Sub AnswerFile(ByVal fileName As String)
        Answer(Of Form)(Sub(dialog)
                            Dim nameBox As ComboBox = dialog.Controls.OfType(Of ComboBox)().Last(Function(box) box.GetType() Is GetType(ComboBox))
                            nameBox.Text = fileName
                            dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "Open" OrElse button.Text = "OK").PerformClick()
                        End Sub)
    End Sub

    ''' <summary>
    ''' Mono shows a message box as its MessageBoxForm, whose text is in msgbox_text, and a file or
    ''' folder dialog as CommonDialog's DialogForm.
    ''' </summary>
    Private Sub poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles poll.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim kind As Type = If(dialog.GetType().Name = "DialogForm", GetType(Form), dialog.GetType())
            If dialog.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                dialog.Close()
            ElseIf dialog.Visible AndAlso answers.ContainsKey(kind) Then
                Dim action As Action(Of Form) = answers(kind)
                answers.Remove(kind)
                action(dialog)
            End If
        Next
    End Sub

    ''' <summary>Waits, answering dialogs, until the condition holds or five seconds pass.</summary>
    Protected Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(5)
        While Not condition() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' An SMTP server on this machine's port 25 that takes every mail without sign-in and keeps its
    ''' data, for the e-mail alarms.
    ''' </summary>
    Protected Class MailServer
        Implements IDisposable

        Public ReadOnly Mails As New List(Of String)
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 25)

        Public Sub New()
            listener.Start()
            Dim serve As New Threading.Thread(AddressOf Accept) With {.IsBackground = True}
            serve.Start()
        End Sub

        Private Sub Accept()
            Try
                While True
                    Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                        Dim reader As New StreamReader(stream)
                        Dim writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                        writer.WriteLine("220 localhost")
                        Dim line As String = reader.ReadLine()
                        While line IsNot Nothing AndAlso Not line.StartsWith("QUIT")
                            If line.StartsWith("DATA") Then
                                writer.WriteLine("354 go on")
                                Dim data As New Text.StringBuilder
                                line = reader.ReadLine()
                                While line <> "."
                                    data.AppendLine(line)
                                    line = reader.ReadLine()
                                End While
                                SyncLock Mails
                                    Mails.Add(data.ToString())
                                End SyncLock
                            End If
                            writer.WriteLine("250 ok")
                            line = reader.ReadLine()
                        End While
                        writer.WriteLine("221 bye")
                    End Using
                End While
            Catch ex As Exception
                ' The listener was stopped.
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
        End Sub
    End Class
End Class
