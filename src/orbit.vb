''' <summary>
''' Builds points for number_line1b: with n points and length L, each step adds L/n*(1-cos(k*2π/n))
''' to X and stores that increment as Y. For example, n 4 and L 8 give (0,0), (2,2), (6,4), (8,2).
''' </summary>
Public Class orbit

    ''' <summary>
    ''' Returns point_num; coo needs at least point_num rows and two columns.
    ''' </summary>
    Public Shared Function number_line1b(ByRef coo(,) As Double, ByVal point_num As Integer, ByVal length As Double) As Integer

        Dim buff As Double
        Dim dia As Double
        Dim angle_unit As Double
        Dim i As Integer
        Dim PI As Double = 3.1415926
        Dim angle As Double
        Dim delta As Double


        ''' 円の直径を求める
        dia = length
        ''' 部分円軌道の点数を代入
        number_line1b = point_num
        ''' 一点当たりの部分円軌道の角度を求める
        angle_unit = 2 * PI / point_num
        angle = angle_unit
        ''' 一点当たりの部分円軌道の弦の長さを求める
        buff = dia / point_num

        ''' 部分円軌道の座標を決定する
        ''' 部分円軌道の始点は(0,0)
        coo(0, 0) = 0
        coo(0, 1) = 0

        For i = 1 To (number_line1b - 1) Step 1
            ''' 一つ前の点から直径分だけ移動するたの増分座標のY座標を求める
            delta = -(buff * Math.Cos(angle)) + buff
            ''' 部分円軌道の任意の座標に一つ前の点からの増分座標を与える
            coo(i, 0) = coo(i - 1, 0) + delta
            coo(i, 1) = delta
            angle = angle + angle_unit
        Next

    End Function


End Class
