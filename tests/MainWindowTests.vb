''' <summary>
''' Drives the main window through its own event handlers on the single UI thread: each test queues
''' its steps with Run, fires handlers by name with Click, and checks the controls, the message-box
''' texts gathered in Messages, or the controller commands that Sent collects from controller.log.
''' Tests that need a connected controller call Reset first, which writes the default readings,
''' opens the first port once and puts the servos at neutral. The forms are shared default instances
''' and tests never run in parallel, so a test that changes a port or port name sets it back before
''' it ends. Tests that need a board that answers late or never make their own pty with socat and
''' kill it afterwards.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub Start_reads_prisatec_ini()
        Run(Sub()
                ' The window was shown when the UI thread started, before any test queued steps,
                ' and the two values come from prisatec.ini in the working folder.
                Assert.True(Forms.frmMain.Visible)
                Assert.Equal(100.0, Values.turn_count_L1)
                Assert.Equal(1.0, Values.turn_diameter_L2)
            End Sub)
    End Sub

    <Fact>
    Public Sub Connect_shows_battery_voltage()
        Reset()
        ' Reset writes a battery reading of 200 and opens the port, and 7.8 is what the window
        ' shows for that default reading.
        Run(Sub() Assert.Equal("7.8", Forms.frmMain.Label_batt.Text))
    End Sub

    <Fact>
    Public Sub A_silent_board_times_out_with_a_message()
        ' No board on the port: the other end only answers "M", five seconds late.
        Dim link As String = Path.Combine(Work, "COM19")
        ' socat links a pty as COM19 in the working folder; its other end stays silent for five
        ' seconds, sends one "M", then idles so the pty stays open while the program waits.
        Dim board As Process = Process.Start("socat", "pty,raw,echo=0,link=" & link & " ""SYSTEM:sleep 5; printf M; sleep 30""")
        ' The program can only open COM19 once the link exists, so the test waits up to five
        ' seconds for it.
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(link), 5000))
        Messages.Clear()
        Run(Sub()
                Dim m As frmMain = Forms.frmMain
                ' btnComSwitch toggles the port, so a port left open by an earlier Reset is closed
                ' first to make the next click open COM19.
                If m.SerialPort1.IsOpen Then Click(m, "btnComSwitch_Click")
                m.comboComID.Text = "COM19"
                Dim waited As Stopwatch = Stopwatch.StartNew()
                ' Only the connecting click is timed: 1000 to 4000 ms shows that it waited for an
                ' answer but gave up before the five-second "M" arrived.
                Click(m, "btnComSwitch_Click")
                waited.Stop()
                ' The second click closes COM19, and the name goes back to COM15 so that a later
                ' Reset reconnects to the usual port.
                Click(m, "btnComSwitch_Click")
                m.comboComID.Text = "COM15"
                Assert.InRange(waited.ElapsedMilliseconds, 1000, 4000)
            End Sub)
        board.Kill()
        ' The box was closed by the UI thread's timer during the click, which added its text to
        ' Messages.
        Assert.Contains("通信エラーです。ロボットが規定時間以内に応答しません", Messages)
    End Sub

    <Fact>
    Public Sub Temperature_comes_through_sensor_table()
        Reset()
        Run(Sub()
                ' Button3 reads the default thermistor value of 256, which the sensor table maps
                ' to 25.0, as RuleTests also checks.
                Click(Forms.frmMain, "Button3_Click")
                Assert.Equal("25.0", Forms.frmMain.txtTmpature.Text)
            End Sub)
    End Sub
End Class

Public Class MainWindowJobTests

    <Fact>
    Public Sub TDS01V_port_connects_reads_and_disconnects()
        ' Each line of angles.txt is name,value, and the read is expected to put these three
        ' values in the heading, pitch and roll boxes.
        File.WriteAllLines(Path.Combine(Work, "angles.txt"), {"heading,123.4", "pitch,-5.0", "roll,2.5"})
        Messages.Clear()
        Run(Sub()
                Dim m As frmMain = Forms.frmMain
                ' The port is closed first so that the first read meets the not-connected case.
                If m.SerialPort3.IsOpen Then Click(m, "btnComSwitch2_Click")
                Click(m, "btnTDS01V_Click")
                Assert.True(Forms.frmTDS01a.Visible)
                Click(Forms.frmTDS01a, "btnRead_Click")
                ' Reading before connecting only raises a box, which the timer closes and records.
                Assert.Contains("先に「接続」して下さい", Messages)
                Click(m, "btnComSwitch2_Click")
                Assert.True(m.SerialPort3.IsOpen)
                ' The button's colour follows the port's state: active colour when open, original
                ' colour when closed.
                Assert.Equal(Values.active_button_color, m.btnComSwitch2.BackColor)
                Click(Forms.frmTDS01a, "btnRead_Click")
                Assert.Equal({"123.4", "-5.0", "2.5"}, {Forms.frmTDS01a.txtHeading.Text, Forms.frmTDS01a.txtPitch.Text, Forms.frmTDS01a.txtRoll.Text})
                Click(Forms.frmTDS01a, "Button1_Click")
                Assert.False(Forms.frmTDS01a.Visible)
                ' The port is closed again, so later tests start with SerialPort3 shut.
                Click(m, "btnComSwitch2_Click")
                Assert.False(m.SerialPort3.IsOpen)
                Assert.Equal(Values.org_back_color, m.btnComSwitch2.BackColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub Opens_the_move_and_vision_windows()
        Reset()
        Run(Sub()
                Click(Forms.frmMain, "btnJoint_Click")
                Assert.True(Forms.frmJoint.Visible)
                Click(Forms.frmMain, "btnVision_Click")
                Assert.True(Forms.frmVision1.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Testing_drives_to_the_point()
        Reset()
        ' Sent notes the log's length, runs the steps, and waits until the log stops growing, so
        ' lines holds only the commands from this click.
        Dim lines As List(Of String) = Sent(Sub()
                                                Forms.frmMain.TextBox1.Text = "2,-2"
                                                Click(Forms.frmMain, "btnTesting_Click")
                                                ' WaitFor pumps messages, so the move timer can tick
                                                ' until it stops itself, for up to 30 seconds.
                                                Assert.True(WaitFor(Function() Not Forms.frmJoint.Timer_moving.Enabled, 30))
                                            End Sub)
        ' Only the lines starting with "1," are counted as runs; any other commands sent along the
        ' way are ignored.
        Dim runs As List(Of String) = lines.Where(Function(l) l.StartsWith("1,")).ToList()
        ' First the turn to the left (steering neutral - 625), then the straight leg.
        Assert.Equal(2, runs.Count)
        ' 1130 is the neutral of 1755 minus 625, and 1755 in the second run is the steering back
        ' at neutral.
        Assert.StartsWith("1,1,", runs(0)) : Assert.EndsWith(",1130,1795", runs(0))
        Assert.StartsWith("1,1,", runs(1)) : Assert.EndsWith(",1755,1795", runs(1))
        ' A goal with no comma is x alone, and y is 0 as Val reads the missing part.
        lines = Sent(Sub()
                         Forms.frmMain.TextBox1.Text = "2"
                         Click(Forms.frmMain, "btnTesting_Click")
                         Assert.True(WaitFor(Function() Not Forms.frmJoint.Timer_moving.Enabled, 30))
                     End Sub)
        ' With y at 0 the target lies straight ahead, so only the straight run at neutral steering
        ' is expected.
        Assert.Contains("1,1,21,1755,1795", lines)
    End Sub
End Class
