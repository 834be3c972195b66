''' <summary>
''' Remote-control window that turns arrow and Enter keys pressed in txtMoveChr into servo
''' positions. Element 1 of joint_data_new is the accelerator and element 0 is the steering. Each
''' key edits the shared joint_data_new array and the notch counters held on frmJoint. It then sends
''' the array through move_servo together with joint_data_last and mirrors the new values into
''' frmJoint's text boxes.
''' </summary>
Public Class frmRemocon

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only hides the window, so the key handler can be reached again when it is shown.
        Me.Visible = False

    End Sub

    Private Sub txtMoveChr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMoveChr.KeyDown
        ' In trim mode each steering press moves by the amount typed in txtTrimPtch instead of the
        ' fixed step of 125.
        If frmJoint.chkTrimRun.Checked Then
            frmJoint.steering_unit = Val(frmJoint.txtTrimPtch.Text)
        Else
            frmJoint.steering_unit = 125
        End If

        If e.KeyCode = Keys.Up Then
            ' Lower accelerator values mean faster forward travel. A step of accel_unit is taken
            ' only if the result stays at or below neutral and not under accel_min. Otherwise the
            ' value is still in the reverse zone above neutral and drops back by back_plm.
            If joint_data_new(1) - frmJoint.accel_unit <= frmJoint.accel_newtral Then
                If joint_data_new(1) - frmJoint.accel_unit >= frmJoint.accel_min Then        '最大値以上の場合
                    frmJoint.accel_notch = frmJoint.accel_notch + 1
                    joint_data_new(1) = joint_data_new(1) - frmJoint.accel_unit
                    txtMoveChr.Text = "スピードアップ"
                End If
            Else
                frmJoint.accel_notch = frmJoint.accel_notch + 1
                joint_data_new(1) = joint_data_new(1) - frmJoint.back_plm
            End If
            frmJoint.TextBox2.Text = Format(joint_data_new(1), "")
            Call move_servo(joint_data_new, joint_data_last)
        ElseIf e.KeyCode = Keys.Down Then
            ' Down adds accel_unit while the result stays at or below neutral, and only one
            ' back_plm step is allowed past neutral. With neutral 1500, accel_unit 50 and back_plm
            ' 100, a value of 1500 goes to 1600. A second Down does nothing, since 1700 exceeds
            ' 1600, and Up from 1600 returns it to 1500.
            If joint_data_new(1) + frmJoint.accel_unit <= frmJoint.accel_newtral Then
                frmJoint.accel_notch = frmJoint.accel_notch - 1
                joint_data_new(1) = joint_data_new(1) + frmJoint.accel_unit
                txtMoveChr.Text = "スピードダウン"
            ElseIf joint_data_new(1) + frmJoint.accel_unit > frmJoint.accel_newtral And _
                    joint_data_new(1) + frmJoint.back_plm <= frmJoint.accel_newtral + frmJoint.back_plm * 1 Then
                '現在位置が中立より大きく中立+1パルス以下の時
                frmJoint.accel_notch = frmJoint.accel_notch - 1
                joint_data_new(1) = joint_data_new(1) + frmJoint.back_plm
                txtMoveChr.Text = "ブレーキ／後進"
            End If
            frmJoint.TextBox2.Text = Format(joint_data_new(1), "")
            Call move_servo(joint_data_new, joint_data_last)
        ElseIf e.KeyCode = Keys.Enter Then
            txtMoveChr.Text = "停止"
            ' Enter recentres both channels and zeroes both notch counters before sending.
            frmJoint.accel_notch = 0 : frmJoint.steering_notch = 0
            joint_data_new(0) = frmJoint.steering_newtral
            joint_data_new(1) = frmJoint.accel_newtral
            Call move_servo(joint_data_new, joint_data_last)
            frmJoint.TextBox1.Text = Format(joint_data_new(0), "")
            frmJoint.TextBox2.Text = Format(joint_data_new(1), "")
        ElseIf e.KeyCode = Keys.Left Then
            ' The bound is checked against the displayed TextBox1 value, which this handler keeps
            ' equal to joint_data_new(0); steering stays within 1045 to 2445.
            If Val(frmJoint.TextBox1.Text) + frmJoint.steering_unit <= 2445 Then
                joint_data_new(0) = joint_data_new(0) + frmJoint.steering_unit
                frmJoint.TextBox1.Text = Format(joint_data_new(0), "")
                Call move_servo(joint_data_new, joint_data_last)
                txtMoveChr.Text = "ハンドル左"
                If frmJoint.chkTrimRun.Checked = False Then
                    frmJoint.steering_notch = frmJoint.steering_notch + 1
                Else
                    ' In trim mode the new position becomes the steering neutral, in both frmJoint
                    ' and joint_data_org(0), so the notch count is left unchanged.
                    frmJoint.txtSteeringNewtral.Text = Format(joint_data_new(0), "")
                    joint_data_org(0) = joint_data_new(0)
                    frmJoint.steering_newtral = joint_data_new(0)
                End If
            Else
                txtMoveChr.Text = "左Ｍａｘ"
            End If
        ElseIf e.KeyCode = Keys.Right Then
            If Val(frmJoint.TextBox1.Text) - frmJoint.steering_unit >= 1045 Then
                joint_data_new(0) = joint_data_new(0) - frmJoint.steering_unit
                frmJoint.TextBox1.Text = Format(joint_data_new(0), "")
                Call move_servo(joint_data_new, joint_data_last)
                txtMoveChr.Text = "ハンドル右"
                If frmJoint.chkTrimRun.Checked = False Then
                    frmJoint.steering_notch = frmJoint.steering_notch - 1
                Else
                    frmJoint.txtSteeringNewtral.Text = Format(joint_data_new(0), "")
                    joint_data_org(0) = joint_data_new(0)
                    frmJoint.steering_newtral = joint_data_new(0)
                End If
            Else
                txtMoveChr.Text = "右Ｍａｘ"
            End If
        End If
        ' Marks the key handled so the text box does not process it itself. The notch displays are
        ' refreshed after every key, including keys not handled above.
        e.Handled = True
        frmJoint.txtAccelNotch.Text = frmJoint.accel_notch
        frmJoint.txtSteeringNotch.Text = frmJoint.steering_notch
    End Sub

End Class
