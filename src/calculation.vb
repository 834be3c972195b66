' Calc_2D provides shared plane-geometry helpers that take points as array rows, with x in column
' 0 and y in column 1. crcir intersects two circles and returns -1 when they have no common point,
' 0 otherwise. When both centres share an x coordinate it writes the two points back into
' center(); otherwise it writes them into cross_point. dist2points gives the distance between the
' two rows of its array.
Imports System.Math
Public Class Calc_2D
    Public Shared Function crcir(ByVal center(,) As Double, ByVal R() As Double, ByRef cross_point(,) As Double) As Integer
        'クロソイドパラメータが交差するときの円同士の交点座標を返す
        'R()には円の半径、R(0)を~方の円としてcenter(0,0)にその中心
        '座標が入っているとする。center(0,0)とcenter(1,0)が等しければ
        '交点座標はcenter()に入る。先行する~向きで2つの円をすり合わせ、
        'その交点座標を返す。
        'center( ( , ) )がdouble型しか受け付けないようになっている...
        Dim delta(0 To 1), unit(0 To 1), normal(0 To 1) As Double
        Dim dist As Double
        ' Aligned centres are solved in y alone. dist is signed here, so q still points toward the
        ' second centre when that centre lies below the first.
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
            dist = center(1, 1) - center(0, 1)
            ' q is the offset from the first centre to the common chord and p becomes the half
            ' chord. For example, centres (0,0),(0,4) with radii 3,3 give q 2 and p √5, so the
            ' points are (-√5,2) and (√5,2).
            q = (R(0) * R(0) - R(1) * R(1) + dist * dist) / (2 * dist)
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


        Dim shift As Double
        Dim x_a1 As Double
        Dim y_a1 As Double
        Dim x_t1 As Double
        Dim y_t1 As Double
        Dim R0 As Double
        Dim R1 As Double
        Dim R_sum As Double
        ' Adding the same shift to every coordinate moves the circles without changing where they
        ' cross, and the shift is undone at the end. For example, radii 1 and 2 with lowest
        ' coordinate -5 give 6+5 = 11.
        shift = (R(0) + R(1)) * 2 - cp_min
        x_a1 = center(0, 0) + shift
        y_a1 = center(0, 1) + shift
        x_t1 = center(1, 0) + shift
        y_t1 = center(1, 1) + shift
        R0 = R(0)
        R1 = R(1)
        R_sum = R0 + R1
        delta(0) = x_t1 - x_a1
        delta(1) = y_t1 - y_a1
        dist = (delta(0) * delta(0) + delta(1) * delta(1)) ^ 0.5
        ' Touching circles pass this test and give sin_ = 0, so both returned points coincide.
        If dist > R_sum Or dist < Abs(R0 - R1) Then
            '2円は接していないのでプログラム中断
            Return -1
        End If

        Dim cos_ As Double
        Dim sin_ As Double
        cos_ = (dist * dist + R0 * R0 - R1 * R1) / (2 * dist * R0)
        sin_ = (1 - cos_ * cos_) ^ 0.5

        unit(0) = delta(0) / dist
        unit(1) = delta(1) / dist
        normal(0) = -unit(1)
        normal(1) = unit(0)

        Dim x_cr1 As Double
        Dim y_cr1 As Double
        ' Centres (0,0),(4,0) with radii 3,3 give cos_ 2/3, sin_ √5/3, unit (1,0) and normal
        ' (0,1). The first point is therefore (2, 2.236), to the left of the line between the
        ' centres.
        x_cr1 = R0 * cos_ * unit(0) + R0 * sin_ * normal(0) + x_a1
        y_cr1 = R0 * cos_ * unit(1) + R0 * sin_ * normal(1) + y_a1
        cross_point(0, 0) = x_cr1 - shift
        cross_point(0, 1) = y_cr1 - shift

        '以下は2つめの交点座標を求める
        Dim p1 As Double

        Dim half_chord As Double
        Dim y_cr2 As Double
        Dim x_cr2 As Double
        Dim x_foot As Double
        Dim q1 As Double
        Dim y_foot As Double

        ' The second point mirrors the first across the centre line, through the foot of the
        ' perpendicular from the first point, R0 * cos_ along that line.
        x_foot = R0 * cos_ * unit(0) + x_a1
        y_foot = R0 * cos_ * unit(1) + y_a1
        p1 = x_foot - x_cr1
        q1 = y_foot - y_cr1
        half_chord = (p1 * p1 + q1 * q1) ^ 0.5
        ' half_chord equals R0 * sin_, so two steps of it against normal reach the second point,
        ' (2, -2.236) in that example.
        x_cr2 = -normal(0) * 2 * half_chord + x_cr1
        y_cr2 = -normal(1) * 2 * half_chord + y_cr1
        cross_point(1, 0) = x_cr2 - shift
        cross_point(1, 1) = y_cr2 - shift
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
