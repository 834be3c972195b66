''' <summary>
''' Main window of a serial-port control panel: one button toggles port 1, another toggles port 3,
''' and the remaining buttons open other forms or use port 1 for a temperature reading or a move to
''' typed coordinates. The toggle handlers decide from IsOpen whether to open or close, and color
''' their button to match the resulting state. Every action that talks to the device first checks
''' that SerialPort1 is open, and btnJoint only warns. btnTesting fills in frmJoint's speed field
''' and movement limits, then starts its timer and stopwatch.
''' </summary>
Public Class frmMain

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Validate runs validation on the control that has focus, so an edit still in progress is
        ' committed before the form closes.
        Me.Validate()
    End Sub


    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        inits()
    End Sub

   

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' End stops the program at once, so anything needed at exit must run before it.
        ini_fwrite()
        End
    End Sub

    Private Sub btnComSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComSwitch.Click
        Dim tempVal As Double
        Dim buf(64) As Byte
        ' The same button opens or closes the port. The color is set from IsOpen after the Try, so
        ' a failed open or close leaves the color as it was.
        If SerialPort1.IsOpen = False Then
            Try
                SerialPort1.BaudRate = ComboBox1.Text
                SerialPort1.PortName = comboComID.Text
                SerialPort1.Open()
            Catch ex As System.IO.IOException
                MsgBox("エラー！シリアルポートＣｈＡのオープンに失敗しました。", MsgBoxStyle.Information)
            Catch ex As System.UnauthorizedAccessException
                MsgBox("エラー！シリアルポートＣｈＡのオープンに失敗しました。", MsgBoxStyle.Information)
            End Try

            If SerialPort1.IsOpen = True Then
                btnComSwitch.BackColor = active_button_color
                ' After the "M" command, one byte is read back and scaled to 0–10. For example,
                ' byte 204 gives 204/255*5*2 = 8.0. If the read times out, Label_batt keeps its
                ' old text.
                write_command("M"c)

                Try
                    SerialPort1.Read(buf, 0, 1)
                    tempVal = ((buf(0)) / 255) * 5 * 2
                    Label_batt.Text = Format(tempVal, ".0")
                Catch ex As System.TimeoutException
                End Try
            End If
        Else
            Try
                SerialPort1.Close()
            Catch ex As System.IO.IOException
                MsgBox("エラー！シリアルポートＣｈＡのクローズに失敗しました。", MsgBoxStyle.Information)
            End Try
            If SerialPort1.IsOpen = False Then
                btnComSwitch.BackColor = org_back_color
            End If
        End If
    End Sub

    Private Sub btnJoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJoint.Click
        ' The message is only a warning here, so frmJoint is shown even when the port is closed.
        If SerialPort1.IsOpen = False Then
            MsgBox("先に「接続」して下さい")
        End If
        frmJoint.Visible = True
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim tmp As Double
        If SerialPort1.IsOpen = False Then
            MsgBox("先に「接続」して下さい")
            Exit Sub
        End If
        read_thrmo(tmp)
        ' The reading is shown with one decimal, so 23.46 appears as "23.5".
        txtTmpature.Text = Format(tmp, "0.0")

    End Sub

    Private Sub btnComSwitch2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComSwitch2.Click
        Dim buf(64) As Byte
        If SerialPort3.IsOpen = False Then
            Try
                SerialPort3.BaudRate = ComboBox3.Text
                SerialPort3.PortName = comboComID3.Text
                ' CR+LF is the line ending that ReadLine and WriteLine on this port use.
                SerialPort3.NewLine = Chr(13) + Chr(10)
                SerialPort3.Open()
            Catch ex As System.IO.IOException
                MsgBox("エラー！シリアルポートＣｈ３のオープンに失敗しました。", MsgBoxStyle.Information)
            Catch ex As System.UnauthorizedAccessException
                MsgBox("エラー！シリアルポートＣｈ３のオープンに失敗しました。", MsgBoxStyle.Information)
            End Try
            If SerialPort3.IsOpen = True Then
                btnComSwitch2.BackColor = active_button_color
            End If
        Else
            Try
                SerialPort3.Close()
            Catch ex As System.IO.IOException
                MsgBox("エラー！シリアルポートＣｈ３のクローズに失敗しました。", MsgBoxStyle.Information)
            End Try
            If SerialPort3.IsOpen = False Then
                btnComSwitch2.BackColor = org_back_color
            End If
        End If
    End Sub

    Private Sub btnTDS01V_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTDS01V.Click
        frmTDS01a.Visible = True
    End Sub

    Private Sub btnVision_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVision.Click
        frmVision1.Visible = True
    End Sub

    Private Sub btnTesting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTesting.Click
        Dim start_loc(2) As Double
        Dim goal_x, goal_y, zfirst As Double
        Dim s0 As String
        Dim ss() As String
        If SerialPort1.IsOpen = False Then
            MsgBox("先に「接続」して下さい")
            Exit Sub
        End If
        s0 = TextBox1.Text
        ' Input is expected as "x,y", e.g. "10,-5" gives goal_x 10 and goal_y -5. Val reads
        ' non-numeric text as 0, and the comma added here makes a missing y 0 as well.
        ss = (s0 & ",").Split(","c)
        goal_x = Val(ss(0))
        goal_y = Val(ss(1))

        frmJoint.Visible = True
        ' Speed "1"–"5" maps to 1845 down to 1650 in frmJoint.TextBox2. Any other text leaves
        ' TextBox2 unchanged.
        If frmJoint.comboSpeed.Text = "1" Then
            frmJoint.TextBox2.Text = "1845"
        End If
        If frmJoint.comboSpeed.Text = "2" Then
            frmJoint.TextBox2.Text = "1800"
        End If
        If frmJoint.comboSpeed.Text = "3" Then
            frmJoint.TextBox2.Text = "1750"
        End If
        If frmJoint.comboSpeed.Text = "4" Then
            frmJoint.TextBox2.Text = "1700"
        End If
        If frmJoint.comboSpeed.Text = "5" Then
            frmJoint.TextBox2.Text = "1650"
        End If
        go_coo0(goal_x, goal_y, 1, zfirst, start_loc)
        frmJoint.Timer_moving.Start()
        frmJoint.dist_count2 = 0
        ' Each distance value starts one above its combo limit. For example, a limit of "30" gives
        ' 31.
        frmJoint.dist_sonic0 = Val(frmJoint.comboDistlimit.Text) + 1
        frmJoint.dist_PSD0_R = Val(frmJoint.comboDistlimit_PSD.Text) + 1
        frmJoint.dist_PSD0_L = Val(frmJoint.comboDistlimit_PSD.Text) + 1
        ' Reset before Start, so the elapsed time is measured from this command rather than added
        ' to an earlier run.
        frmJoint.stpw.Reset()
        frmJoint.stpw.Start()
    End Sub
End Class
