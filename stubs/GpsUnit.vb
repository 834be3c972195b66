''' <summary>
''' Stand-in for the GPS unit. It sends the lines of a text file as they are, CR+LF, pausing a
''' second after each $GPGGA line; at the end it repeats the last $GPGGA line each second, so the
''' position holds.
''' </summary>
Module GpsUnit
    Sub Run(ByVal nmea_path As String)
        Dim port_out As Stream = Console.OpenStandardOutput()
        Dim last_gga As String = Nothing
        For Each line As String In File.ReadAllLines(nmea_path)
            SendLine(port_out, line)
            If line.StartsWith("$GPGGA") Then
                last_gga = line
                Threading.Thread.Sleep(1000)
            End If
        Next
        If last_gga Is Nothing Then Exit Sub
        Do
            SendLine(port_out, last_gga)
            Threading.Thread.Sleep(1000)
        Loop
    End Sub

    Private Sub SendLine(ByVal port_out As Stream, ByVal line As String)
        Dim data() As Byte = Text.Encoding.ASCII.GetBytes(line & vbCrLf)
        port_out.Write(data, 0, data.Length)
        port_out.Flush()
    End Sub
End Module
