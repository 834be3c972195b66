Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program keeps its forms as default instances per thread, so every test runs its steps on one
''' thread that started the main window, as the program's own UI thread does. Message boxes are
''' closed there by a timer, and their texts kept in Messages.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Work As String = Environment.GetEnvironmentVariable("PRISATEC_WORK")
    Public Dialog_input As String
    Private typing As Process
    Private ReadOnly queue As New BlockingCollection(Of Action)
    Private ReadOnly ui_thread As Thread = StartThread()

    Private Function StartThread() As Thread
        Dim t As New Thread(Sub()
                                Environment.CurrentDirectory = Work
                                Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler closer.Tick, AddressOf CloseDialogs
                                closer.Start()
                                For Each a As Action In queue.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        queue.Add(Sub() My.MyProject.Forms.frmMain.Show())
        Return t
    End Function

    Private Sub CloseDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Message boxes and file dialogs are the toolkit's own forms; the program's are not.
            If f.GetType().Namespace = "System.Windows.Forms" AndAlso f.Visible Then
                Dim text_field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text_field IsNot Nothing Then
                    Messages.Add(CStr(text_field.GetValue(f)))
                    f.DialogResult = DialogResult.OK
                ElseIf Dialog_input IsNot Nothing Then
                    ' A file dialog: the name is typed into it, then its Open or Save button pressed.
                    typing = Process.Start("xdotool", "type --delay 20 '" & Dialog_input & "'")
                    Dialog_input = Nothing
                ElseIf typing IsNot Nothing AndAlso typing.HasExited Then
                    typing = Nothing
                    For Each b As Button In AllControls(f).OfType(Of Button)()
                        ' Pressed after this tick, so a box the dialog opens gets closed too.
                        If b.Text = "Open" OrElse b.Text = "Save" Then f.BeginInvoke(New Action(AddressOf b.PerformClick))
                    Next
                End If
            End If
        Next
    End Sub

    Private Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Runs the steps on the UI thread and waits for them.</summary>
    Public Sub Run(ByVal action As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim()
        queue.Add(Sub()
                      Try
                          action()
                      Catch ex As TargetInvocationException
                          failure = ExceptionDispatchInfo.Capture(ex.InnerException)
                      Catch ex As Exception
                          failure = ExceptionDispatchInfo.Capture(ex)
                      End Try
                      done.Set()
                  End Sub)
        done.Wait()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Friend Function Forms() As My.MyProject.MyForms
        Return My.MyProject.Forms
    End Function

    ''' <summary>Calls a form's event handler as a click on it would.</summary>
    Public Sub Click(ByVal form As Form, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        Dim m As MethodInfo = form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        m.Invoke(form, New Object() {form, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>On the UI thread: keeps the messages flowing until the condition holds.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If sw.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Writes the controller stand-in's readings: the defaults, with the given changes.</summary>
    Public Sub Readings(ParamArray changes() As String)
        Dim table As New Dictionary(Of String, String) From {
            {"battery", "200"}, {"psd_right", "60"}, {"psd_left", "30"}, {"sonar", "2940"}, {"thermistor", "256"},
            {"accel_x", "512"}, {"accel_y", "500"}, {"accel_z", "700"}, {"touch", "3"}, {"direction", "5"}, {"raw", "100"}}
        For Each change As String In changes
            table(change.Split(","c)(0)) = change.Split(","c)(1)
        Next
        File.WriteAllLines(Path.Combine(Work, "readings.txt"), table.Select(Function(kv) kv.Key & "," & kv.Value))
    End Sub

    ''' <summary>The controller stand-in's log, once it has stopped growing.</summary>
    Private Function LogLines() As String()
        Dim log As String = Path.Combine(Work, "controller.log")
        Dim last As Long = -1
        Do
            Thread.Sleep(150)
            Dim size As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
            If size = last Then Exit Do
            last = size
        Loop
        Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
    End Function

    ''' <summary>The commands the controller stand-in logged while the steps ran.</summary>
    Public Function Sent(ByVal action As Action) As List(Of String)
        Dim before As Integer = LogLines().Length
        Run(action)
        Return LogLines().Skip(before).ToList()
    End Function

    ''' <summary>Default readings, ChA connected (once, as the main window's button does), the move
    ''' window open and the servos back at the neutral positions of prisatec.ini.</summary>
    Public Sub Reset()
        Readings()
        Run(Sub()
                If Not Forms.frmMain.SerialPort1.IsOpen Then Click(Forms.frmMain, "btnComSwitch_Click")
                Dim neutral() As Integer = {1755, 1870, 1555, 1720, 1720, 1720, 1720, 1720}
                For i As Integer = 0 To 7
                    Values.joint_data_org(i) = neutral(i)
                    Values.joint_data_new(i) = neutral(i)
                    Values.joint_data_last(i) = neutral(i)
                Next
                Forms.frmJoint.Visible = True
                Forms.frmJoint.chkTrimRun.Checked = False
                Forms.frmJoint.steering_newtral = neutral(0)
                Forms.frmJoint.txtSteeringNewtral.Text = CStr(neutral(0))
            End Sub)
    End Sub

    ''' <summary>The newest file in the working folder whose name ends so.</summary>
    Public Function Newest(ByVal ending As String) As String
        Return New DirectoryInfo(Work).GetFiles("*" & ending).OrderBy(Function(f) f.LastWriteTimeUtc).Last().FullName
    End Function

End Module

''' <summary>A pty linked as NAME in the working folder with a stand-in of stubs/ on its other end, held
''' open by the test so that it stays when the program closes the port.</summary>
Public Class PortStandIn
    Implements IDisposable
    Private ReadOnly socat As Process
    Private ReadOnly holder As FileStream

    Public Sub New(ByVal name As String, ByVal stand_in_args As String)
        Dim link As String = Path.Combine(Work, name)
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & link & " ""EXEC:mono " & Environment.GetEnvironmentVariable("PRISATEC_STUBS") & " " & stand_in_args & """")
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists(link) OrElse sw.ElapsedMilliseconds > 5000
            Threading.Thread.Sleep(20)
        Loop
        holder = New FileStream(link, FileMode.Open, FileAccess.Read)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        holder.Dispose()
        If Not socat.HasExited Then socat.Kill()
    End Sub
End Class
