''' <summary>
''' Stand-in for the TDS01V attitude sensor. It answers every CR+LF line with one line: to "29" the
''' heading, pitch and roll read from a file of "name,value" lines (degrees), as three 4-hex-digit
''' fields in tenths of a degree, two's complement; to any other command its echo.
''' </summary>
Module Tds01v
    Sub Run(ByVal angles_path As String)
        Dim port_in As New StreamReader(Console.OpenStandardInput(), Text.Encoding.ASCII)
        Dim port_out As Stream = Console.OpenStandardOutput()
        Do
            Dim command As String = port_in.ReadLine()
            If command Is Nothing Then Exit Do
            command = command.Trim()
            Dim answer As String = command
            If command = "29" Then
                Dim a As Dictionary(Of String, Double) = ReadSettings(angles_path)
                answer = ""
                For Each name As String In New String() {"heading", "pitch", "roll"}
                    Dim tenths As Integer = 0
                    If a.ContainsKey(name) Then tenths = CInt(a(name) * 10)
                    answer &= Hex(tenths And &HFFFF).PadLeft(4, "0"c)
                Next
            End If
            Dim data() As Byte = Text.Encoding.ASCII.GetBytes(answer & vbCrLf)
            port_out.Write(data, 0, data.Length)
            port_out.Flush()
        Loop
    End Sub
End Module
