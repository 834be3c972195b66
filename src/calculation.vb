Imports System.Math
Public Class Calc_2D
    ''' <summary>
    ''' Returns 0 when the circles meet and -1 when they do not. Arrays are references, so the
    ''' equal-x results overwrite the caller's center.
    ''' </summary>
    Public Shared Function crcir(ByVal center(,) As Double, ByVal R() As Double, ByRef cross_point(,) As Double) As Integer
        'クロソイドパラメータが交差するときの円同士の交点座標を返す
        'R()には円の半径、R(0)を~方の円としてcenter(0,0)にその中心
        '座標が入っているとする。center(0,0)とcenter(1,0)が等しければ
        '交点座標はcenter()に入る。先行する~向きで2つの円をすり合わせ、
        'その交点座標を返す。
        'center( ( , ) )がdouble型しか受け付けないようになっている...
        Dim temp(0 To 1), xyero1(0 To 1), xyero2(0 To 1) As Double
        Dim max_ As Double
        If center(0, 0) = center(1, 0) Then
            '2つの円の中心のx座標が等しい場合
            Dim p As Double
            Dim q As Double
            Dim x_0 As Double
            Dim y_0 As Double
            Dim x_1 As Double
            Dim y_1 As Double
            x_0 = center(0, 0) : y_0 = center(0, 1)
            x_1 = center(1, 0) : y_1 = center(1, 1)
            max_ = center(1, 1) - center(0, 1)
            ' q is the y offset from the first centre to the chord. For example, with radii 5 and
            ' 5 and centres 6 apart, q=3, p=16, and the points are x0±4, y0+3.
            q = (R(0) * R(0) - R(1) * R(1) + max_ * max_) / (2 * max_)
            p = R(0) * R(0) - q * q
            If p < 0 Then
                '解なしならプログラム中断
                Return -1
            End If
            p = p ^ 0.5
            center(0, 0) = x_0 - p
            center(0, 1) = y_0 + q
            center(1, 0) = x_0 + p
            center(1, 1) = y_0 + q
            Return 0
        End If

        Dim cp_min As Double = 0
        Dim i, j As Integer
        For i = 0 To 1
            For j = 0 To 1
                If center(i, j) < cp_min Then
                    cp_min = center(i, j)
                End If
            Next j
        Next i


        Dim R_max As Double
        Dim x_a1 As Double
        Dim y_a1 As Double
        Dim x_t1 As Double
        Dim y_t1 As Double
        Dim max_ab As Double
        Dim max_a As Double
        Dim max_t As Double
        ' This offset is added to every coordinate and subtracted from the results, so the outputs
        ' stay in the caller's frame.
        R_max = (R(0) + R(1)) * 2 - cp_min
        x_a1 = center(0, 0) + R_max
        y_a1 = center(0, 1) + R_max
        x_t1 = center(1, 0) + R_max
        y_t1 = center(1, 1) + R_max
        max_ab = R(0)
        max_a = R(1)
        max_t = max_ab + max_a
        temp(0) = x_t1 - x_a1
        temp(1) = y_t1 - y_a1
        max_ = (temp(0) * temp(0) + temp(1) * temp(1)) ^ 0.5
        If max_ > max_t Or max_ < Abs(max_ab - max_a) Then
            '2円は接していないのでプログラム中断
            Return -1
        End If

        Dim cos_ As Double
        Dim sin_ As Double
        ' Law of cosines at the first centre. With the example above, cos is 0.6 and sin is 0.8.
        cos_ = (max_ * max_ + max_ab * max_ab - max_a * max_a) / (2 * max_ * max_ab)
        sin_ = (1 - cos_ * cos_) ^ 0.5

        xyero1(0) = temp(0) / max_
        xyero1(1) = temp(1) / max_
        ' The normal is the unit vector turned 90 degrees anticlockwise.
        xyero2(0) = -xyero1(1)
        xyero2(1) = xyero1(0)

        Dim x_cr1 As Double
        Dim y_cr1 As Double
        x_cr1 = max_ab * cos_ * xyero1(0) + max_ab * sin_ * xyero2(0) + x_a1
        y_cr1 = max_ab * cos_ * xyero1(1) + max_ab * sin_ * xyero2(1) + y_a1
        cross_point(0, 0) = x_cr1 - R_max
        cross_point(0, 1) = y_cr1 - R_max

        '以下は2つめの交点座標を求める
        Dim p1 As Double

        Dim x_cr2 As Double
        Dim y_cr2 As Double
        Dim x_cr3 As Double
        Dim a0 As Double
        Dim q1 As Double
        Dim b1 As Double

        ' The second point mirrors the first across the centre line, through the foot of the
        ' perpendicular from the first point, max_ab * cos_ along that line.
        a0 = max_ab * cos_ * xyero1(0) + x_a1
        b1 = max_ab * cos_ * xyero1(1) + y_a1
        p1 = a0 - x_cr1
        q1 = b1 - y_cr1
        x_cr2 = (p1 * p1 + q1 * q1) ^ 0.5
        x_cr3 = -xyero2(0) * 2 * x_cr2 + x_cr1
        y_cr2 = -xyero2(1) * 2 * x_cr2 + y_cr1
        cross_point(1, 0) = x_cr3 - R_max
        cross_point(1, 1) = y_cr2 - R_max
        Return 0
    End Function
    Public Shared Function dist2points(ByVal coo(,) As Double) As Double
        'coo(0 to 1,0 to 1)にx,y座標が入っている
        'coo(0,0) coo(0,1)が~方　これらの2点間の距離を求める
        Return (((coo(0, 0) - coo(1, 0)) ^ 2 + (coo(0, 1) - coo(1, 1)) ^ 2) ^ 0.5)
    End Function

End Class
Public Class fio
End Class
