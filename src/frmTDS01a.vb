''' <summary>
''' Reads the TDS01V attitude sensor once on demand. The read button sends "29" over frmMain's
''' SerialPort3, which must already be open, reads one reply line and decodes it into heading, pitch
''' and roll text boxes; the other button only hides the window.
''' </summary>
Public Class frmTDS01a

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Visible = False
    End Sub

    ''' <summary>TDS01Vに"29"を送り、方位・ピッチ・ロールを1回読み取って表示する</summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim comp_data As String
        Dim str_temp As String
        Dim angle(2) As Double
        Dim i As Integer

        If frmMain.SerialPort3.IsOpen = False Then
            MsgBox("先に「接続」して下さい")
            Exit Sub
        End If

        Try
            frmMain.SerialPort3.WriteLine("29")
            comp_data = frmMain.SerialPort3.ReadLine()
        Catch ex As System.TimeoutException
            MsgBox("通信エラーです。TDS01Vが規定時間以内に応答しません")
            Exit Sub
        End Try

        ' 4桁の16進数で0.1°単位、先頭がFなら負の値
        For i = 0 To 2
            str_temp = Mid(comp_data, i * 4 + 1, 4)
            If Mid(str_temp, 1, 1) = "F" Then
                ' A field that starts with F is taken as a negative 16-bit value: "FF85" is 65413,
                ' and 65413 - 65536 = -123, shown as -12.3.
                angle(i) = (-65536.0 + Convert.ToInt32(str_temp, 16)) / 10.0
            Else
                angle(i) = Val("&h" & str_temp) / 10.0
            End If
        Next
        txtHeading.Text = Format(angle(0), "0.0")
        txtPitch.Text = Format(angle(1), "0.0")
        txtRoll.Text = Format(angle(2), "0.0")
    End Sub

End Class
