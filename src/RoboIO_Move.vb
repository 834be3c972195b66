''' <summary>
''' Plans and drives the vehicle's moves by setting steering and drive servo values and handing them
''' to SIO.start_moving. go_coo1 and go_coo0 treat the target as a point relative to the vehicle.
''' They return a turn along a circle of radius turn_r followed by a straight leg, and go_coo0 also
''' drives both legs. It calls turn0, waits through frmGPSTest.wait_running, and checks
''' frmJoint.flg_running before calling go_foward. go_foward, back0 and turn0 turn metres or radians
''' into pulse counts and record the servo values they send in Values.joint_data_last. avoid picks a
''' direction from an ultrasonic scan, and avoid2 backs up and then turns right.
''' </summary>
Public Class RoboIO_Move


    Public Shared Sub go_coo1(target_x As Double, target_y As Double, turn_r As Double, ByRef turn_q As Double, ByRef end_of_arc() As Double, ByRef dist2go As Double)

        Dim center(1, 1), w1(1, 1), w2(1, 1), ww1, ww2 As Double
        Dim arc(1) As Double
        Dim start_arc_dist, end_arc_dist As Double


        '中心の設定
        arc(0) = turn_r
        ' The turning circle is centred at (0, ±turn_r) on the side where the target lies, and a
        ' target with y exactly 0 is put on the negative side.
        If target_y <= 0 Then
            center(0, 0) = 0
            center(0, 1) = -arc(0)
        Else
            center(0, 0) = 0
            center(0, 1) = arc(0)
        End If
        '目標点となす角
        w1(0, 0) = center(0, 0)
        w1(0, 1) = center(0, 1)
        w1(1, 0) = target_x
        w1(1, 1) = target_y
        ' ww1 is the distance from the turning centre to the target. Halving it in arc(1) gives a
        ' circle on that segment as its diameter, whose crossings with the turning circle are the
        ' tangent points. The two circles meet only when ww1 is at least turn_r.
        ww1 = Calc_2D.dist2points(w1)
        '中心との２点の中点
        arc(1) = ww1 / 2
        center(1, 0) = (target_x - center(0, 0)) / 2 + center(0, 0)
        center(1, 1) = (target_y - center(0, 1)) / 2 + center(0, 1)
        '２つの中心で円の交点
        Calc_2D.crcir(center, arc, w2)

        '２つの交点のうち、Ｘｃからの距離が円の半径に近いほうを選ぶ
        start_arc_dist = (w2(0, 0) ^ 2 + w2(0, 1) ^ 2) ^ 0.5
        end_arc_dist = (w2(1, 0) ^ 2 + w2(1, 1) ^ 2) ^ 0.5
        ' For a target ahead (x >= 0) the tangent point nearer the vehicle is taken, and for a
        ' target behind the farther one. Example with turn_r 1 and target (2, 1): the crossings
        ' are (0.5, 0.134) and (0.5, 1.866), at distances 0.518 and 1.93, so (0.5, 0.134) is
        ' taken.
        If target_x >= 0 Then
            If start_arc_dist <= end_arc_dist Then
                end_of_arc(0) = w2(0, 0)
                end_of_arc(1) = w2(0, 1)
            Else
                end_of_arc(0) = w2(1, 0)
                end_of_arc(1) = w2(1, 1)
            End If
        Else
            ' x<0
            If start_arc_dist >= end_arc_dist Then
                end_of_arc(0) = w2(0, 0)
                end_of_arc(1) = w2(0, 1)
            Else
                end_of_arc(0) = w2(1, 0)
                end_of_arc(1) = w2(1, 1)
            End If
        End If


        '回転角度の算出
        If target_y > 0 Then
            ' Continuing the example, Atan2(0.5, 1 - 0.134) gives turn_q ≈ 0.524 rad (30 degrees).
            ww1 = -end_of_arc(1) + arc(0)
            ww2 = end_of_arc(0)
            turn_q = Math.Atan2(ww2, ww1)
        Else
            ww1 = -end_of_arc(1) - arc(0)
            ww2 = end_of_arc(0)
            turn_q = -(Math.PI - Math.Atan2(ww2, ww1))
        End If

        '残りの距離の算出
        w1(0, 0) = end_of_arc(0)
        w1(0, 1) = end_of_arc(1)
        w1(1, 0) = target_x
        w1(1, 1) = target_y
        ' The remaining distance in the example is sqrt(1.5^2 + 0.866^2) ≈ 1.732. That equals
        ' sqrt(ww1^2 - turn_r^2), as expected for a tangent.
        dist2go = Calc_2D.dist2points(w1)
    End Sub


    ''' <summary>
    ''' Uses the same arc geometry as go_coo1 but keeps the results to itself and drives them. The
    ''' turn and the forward run both use power 3 and abort check 1.
    ''' </summary>
    Public Shared Sub go_coo0(target_x As Double, target_y As Double, turn_r As Double, ByRef turn_q As Double, ByRef end_of_arc() As Double)

        Dim center(1, 1), w1(1, 1), w2(1, 1), ww1, ww2 As Double
        Dim arc(1) As Double
        Dim start_arc_dist, end_arc_dist As Double
        Dim dist2run_m As Double
        Dim dist_run_puls As Int32

        '中心の設定
        arc(0) = turn_r
        If target_y <= 0 Then
            center(0, 0) = 0
            center(0, 1) = -arc(0)
        Else
            center(0, 0) = 0
            center(0, 1) = arc(0)
        End If
        '目標点となす角
        w1(0, 0) = center(0, 0)
        w1(0, 1) = center(0, 1)
        w1(1, 0) = target_x
        w1(1, 1) = target_y
        ww1 = Calc_2D.dist2points(w1)
        '中心との２点の中点
        arc(1) = ww1 / 2
        center(1, 0) = (target_x - center(0, 0)) / 2 + center(0, 0)
        center(1, 1) = (target_y - center(0, 1)) / 2 + center(0, 1)
        '２つの中心で円の交点
        Calc_2D.crcir(center, arc, w2)

        '２つの交点のうち、Ｘｃからの距離が円の半径に近いほうを選ぶ
        start_arc_dist = (w2(0, 0) ^ 2 + w2(0, 1) ^ 2) ^ 0.5
        end_arc_dist = (w2(1, 0) ^ 2 + w2(1, 1) ^ 2) ^ 0.5
        If target_x >= 0 Then
            If start_arc_dist <= end_arc_dist Then
                end_of_arc(0) = w2(0, 0)
                end_of_arc(1) = w2(0, 1)
            Else
                end_of_arc(0) = w2(1, 0)
                end_of_arc(1) = w2(1, 1)
            End If
        Else
            ' x<0
            If start_arc_dist >= end_arc_dist Then
                end_of_arc(0) = w2(0, 0)
                end_of_arc(1) = w2(0, 1)
            Else
                end_of_arc(0) = w2(1, 0)
                end_of_arc(1) = w2(1, 1)
            End If
        End If

        '回転角度の算出
        If target_y > 0 Then
            ww1 = -end_of_arc(1) + arc(0)
            ww2 = end_of_arc(0)
            turn_q = Math.Atan2(ww2, ww1)
        Else
            ww1 = -end_of_arc(1) - arc(0)
            ww2 = end_of_arc(0)
            turn_q = -(Math.PI - Math.Atan2(ww2, ww1))
        End If

        '残りの距離の算出
        w1(0, 0) = end_of_arc(0)
        w1(0, 1) = end_of_arc(1)
        w1(1, 0) = target_x
        w1(1, 1) = target_y
        dist2run_m = Calc_2D.dist2points(w1)

        '回転角度を回る
        turn0(turn_q, 3, 1, dist_run_puls, False)
        '回頭完了を待つ
        Call frmGPSTest.wait_running()
        ' A non-zero flg_running after the wait is treated as an obstacle stop. The straight leg
        ' is then skipped, so the vehicle stays at the end of the arc.
        If frmJoint.flg_running <> 0 Then
            MsgBox("障害物を検出しました。走行を中断します。(go_coo0)")
        Else

            go_foward(dist2run_m, 3, 1)
            '回頭完了を待つ
            Call frmGPSTest.wait_running()
            If frmJoint.flg_running <> 0 Then
                MsgBox("障害物を検出しました。走行を中断します。(go_coo0)")
            End If
        End If


    End Sub


    Public Shared Sub go_foward(dist_run_m As Double, power_code As Int32, abort_check As Int32)
        Dim dist2run_puls As Int32
        Dim turn_servo_new, dist_servo_new As Int32
        ' Assigning to Int32 rounds the pulse count. For example, 3 m gives 3000 / 94.2478 ≈ 31.8,
        ' which becomes 32 pulses.
        dist2run_puls = dist_run_m * 1000 / 94.24777960769379
        turn_servo_new = Values.joint_data_org(0) '中立位置保持
        ' A higher power_code gives a lower drive value: 3 gives 1795 and 4 gives 1770.
        dist_servo_new = 1870 - power_code * 25
        '移動方向にハンドルを切る。車速設定
        Values.joint_data_last(0) = turn_servo_new
        Values.joint_data_last(1) = dist_servo_new
        ' joint_data_last is updated before the move starts, so it holds the values of the move in
        ' progress.
        SIO.start_moving(abort_check, dist2run_puls, turn_servo_new, dist_servo_new)
    End Sub
    Public Shared Sub back0(dist_run_m As Double, power_code As Int32, abort_check As Int32)

        Dim short_run_puls As Int32
        Dim dist_servo_new, turn_servo_new As Int32
        Dim dist2run_puls As Int32

        ' In this order, a 100 ms run of short_run_puls (8) pulses, a stop, and
        ' another 100 ms pause all come before the real reverse run.
        short_run_puls = 8
        dist_servo_new = frmJoint.accel_newtral + frmJoint.back_plm
        turn_servo_new = Values.joint_data_org(0)
        Call SIO.start_moving(abort_check, short_run_puls, turn_servo_new, dist_servo_new)
        Threading.Thread.Sleep(100)
        Call SIO.stop_moving()

        Threading.Thread.Sleep(100)
        dist2run_puls = dist_run_m * 1000 / 94.24777960769379
        ' The main reverse run starts from joint_data_org(1), while the short first nudge starts
        ' from frmJoint.accel_newtral.
        dist_servo_new = Values.joint_data_org(1) + frmJoint.back_plm
        turn_servo_new = Values.joint_data_org(0)
        Values.joint_data_last(0) = turn_servo_new
        Values.joint_data_last(1) = dist_servo_new
        SIO.start_moving(abort_check, dist2run_puls, turn_servo_new, dist_servo_new)
    End Sub

    Public Shared Sub turn0(direction As Double, power_code As Int32, touch_abort As Int32, ByRef dist_run_puls As Int32, high_resolution As Boolean)

        Dim dist_L, dist_R As Double
        Dim turn_servo_new, dist_servo_new As Int32
        Dim turn_direction As Double
        Dim turn_servo_list(6) As Double
        Dim turn_servo_newtral, turn_servo_range As Int32
        Dim dist_servo_power As Int32

        ' High resolution uses the second pair of turn counts and a steering offset of 125*2 = 250
        ' from neutral. Otherwise it uses the first pair and an offset of 125*5 = 625.
        If high_resolution = True Then
            dist_L = Values.turn_count_L2
            dist_R = Values.turn_count_R2
            turn_servo_range = 2
        Else
            dist_L = Values.turn_count_L1
            dist_R = Values.turn_count_R1
            turn_servo_range = 5
        End If

        ' turn_servo_list holds (angle, servo value) pairs for angles -45, 0 and 45, and is passed
        ' to angle2servo.
        turn_servo_newtral = Values.joint_data_org(0)
        turn_servo_list(0) = -45
        turn_servo_list(1) = 630
        turn_servo_list(2) = 0
        turn_servo_list(3) = 1555
        turn_servo_list(4) = 45
        turn_servo_list(5) = 2505


        If direction > 0 Then
            '右回し
            turn_servo_new = turn_servo_newtral + 125 * turn_servo_range
            ' The pulse count is the fraction of a full turn times the turn count. For example,
            ' 0.79 rad is about 0.126 of the count. A direction of exactly 0 falls into the left
            ' branch and gives 0 pulses.
            dist_run_puls = Int(Math.Abs(direction) / 2 / Math.PI * dist_L)
            turn_direction = 35
        Else
            '左回し
            turn_servo_new = turn_servo_newtral - 125 * turn_servo_range
            dist_run_puls = Int(Math.Abs(direction) / 2 / Math.PI * dist_R)
            turn_direction = -35
        End If

        Values.joint_data_new(0) = turn_servo_new

        ' The ±35 degree angle is mapped through the table into joint 2, and the servo move is
        ' sent before driving starts.
        dist_servo_new = frmSonicScan.angle2servo(turn_direction, turn_servo_list)
        Values.joint_data_new(2) = dist_servo_new

        Call SIO.move_servo(25, Values.joint_data_new, Values.joint_data_last)
        ' The 200 ms pause comes between moving the servos and starting the drive.
        Threading.Thread.Sleep(200)

        dist_servo_power = 1870 - power_code * 25

        Values.joint_data_last(1) = dist_servo_power

        SIO.start_moving(touch_abort, dist_run_puls, turn_servo_new, dist_servo_power)

    End Sub

    Public Shared Sub avoid(ByRef dx As Double, ByRef dy As Double, ByRef dq As Double, ByRef ret_flg As Int32)
        '超音波センサーの前数ｍの範囲を探知し、方角と距離を割り出す。
        'それをもとに回避動作を行う。

        Dim block_sum(2), block_result(2), distance_long, direction_rng, b_result, Delta_direction, n_bl, Bl_size As Int32
        Dim bl_start, max_sum As Int32
        '中心となる角度は０、方向は正(右)。毎回指定範囲は３２個の均等配置とする。
        Dim block_us(32) As Int32


        'ミリ単位、角度単位
        distance_long = 70
        Delta_direction = 7

        ' With 70 and 7, direction_rng is 10.
        direction_rng = distance_long / Delta_direction

        'スキャン動作
        Call frmSonicScan.scan_Sonic(distance_long, direction_rng, block_us)

        'ブロックは小さい順に３分割する。
        Bl_size = Delta_direction * 2 / 3

        'ブロックの設定
        block_sum(0) = 0
        ' Each block size is rounded when stored in Int32: 7*2/3 = 4.67 becomes 5, so block 0 sums
        ' block_us(0) to block_us(4).
        For n_bl = 0 To Bl_size - 1
            block_sum(0) = block_sum(0) + block_us(n_bl)
        Next n_bl
        ' Every block average divides by 4.67, even though block 1 holds 4 readings and blocks 0
        ' and 2 hold 5.
        block_result(0) = block_sum(0) / (Delta_direction * 2 / 3)

        '１のブロックは、中心を中心とする width 近い値を与える
        bl_start = n_bl
        ' The size 9.33 rounds to 9, so block 1 sums indices 5 to 8, starting where the previous
        ' loop left n_bl.
        Bl_size = Delta_direction * 2 / 3 * 2
        block_sum(1) = 0
        For n_bl = bl_start To Bl_size - 1
            block_sum(1) = block_sum(1) + block_us(n_bl)
        Next n_bl
        block_result(1) = block_sum(1) / (Delta_direction * 2 / 3)

        '2のブロックは、中心から width までの値を与える
        bl_start = n_bl
        ' Block 2 sums indices 9 to 13, so only block_us(0) to block_us(13) of the scan are used.
        Bl_size = Delta_direction * 2
        block_sum(2) = 0
        For n_bl = bl_start To Bl_size - 1
            block_sum(2) = block_sum(2) + block_us(n_bl)
        Next n_bl
        block_result(2) = block_sum(2) / (Delta_direction * 2 / 3)

        'avoid: 超音波で障害物を検出して回避行動をする。

        '初期化
        max_sum = 0
        b_result = 0

        ' 最も大きい値とブロックナンバーを得る
        For n_bl = 0 To 2
            ' The strict < keeps the lower block number on ties, and block 0 when no sum is above 0.
            If max_sum < block_sum(n_bl) Then
                max_sum = block_sum(n_bl)
                b_result = n_bl
            End If
        Next

        ' The block is chosen by its raw sum but tested by its average. Below 2500, ret_flg
        ' becomes -1 and the vehicle does not move.
        If block_result(b_result) < 2500 Then
            '遠すぎる
            ret_flg = -1
        Else
            '移動パワーをスローにして移動する。
            ' 最大値の距離が遠い場合、そちらに向けて移動する。

            Dim power_slow, touch_abort, dist_run_puls, PSD_minlim As Int32
            Const PSD_mm As Int32 = 300
            power_slow = 4
            Call SIO.PSD_mm2raw(PSD_mm, PSD_minlim)
            touch_abort = 1

            frmJoint.dist_count2 = 0
            ' Block 0 gives a left turn of -0.79 rad, block 2 a right turn of +0.79 rad, and block
            ' 1 a 3 m forward run. All three use power 4 with touch abort on.
            If b_result = 0 Or b_result = 2 Then
                If b_result = 0 Then
                    dq = -0.79
                Else
                    dq = 0.79
                End If
                turn0(dq, power_slow, touch_abort, dist_run_puls, False)
            Else
                If b_result = 1 Then dq = 0
                Dim dist2run As Double = 3
                go_foward(dist2run, power_slow, touch_abort)
            End If


            '回頭完了を待つ
            Call frmGPSTest.wait_running()
            '回避を完了する。
            ret_flg = 1

        End If

    End Sub

    Public Shared Sub avoid2(ByRef dx As Double, ByRef dy As Double, ByRef dq As Double, ByRef ret_flg As Int32)
        Dim dist_run_puls As Int32
        Dim power_slow, touch_abort As Int32

        ' The moving timer is stopped before the reverse run starts.
        frmJoint.Timer_moving.Stop()


        'バック（１．５ｍ）
        back0(1.5, 0, 0)
        ' Reversing 1.5 m at power 0 with no abort check is followed by a fixed 2 s pause and then
        ' the usual wait.
        System.Threading.Thread.Sleep(2000)
        '回頭完了を待つ
        Call frmGPSTest.wait_running()

        '回転する
        frmJoint.Timer_moving.Stop()
        power_slow = 4
        touch_abort = 1

        frmJoint.dist_count2 = 0

        ' The fixed π/4 (45 degree) positive direction is a right turn in turn0.
        dq = Math.PI / 4
        turn0(dq, power_slow, touch_abort, dist_run_puls, False)

        '回頭完了を待つ
        Call frmGPSTest.wait_running()
        '回避し終わり
        ret_flg = 1

    End Sub

End Class
