''' <summary>
''' Stand-ins for what this machine lacks, one program with one mode each. Each device mode talks
''' on its standard input and output, which the start script joins to the program's serial port
''' through a socat pty:
'''   stubs controller READINGS LOG   the robot's controller board (ChA)
'''   stubs gps NMEA_FILE             the GPS unit
'''   stubs tds01v ANGLES             the TDS01V attitude sensor
'''   stubs capture FRAMES_DIR        the capture program that frmVision1 talks to through files
''' </summary>
Module Program
    Function Main(ByVal args() As String) As Integer
        Select Case args(0)
            Case "controller" : Controller.Run(args(1), args(2))
            Case "gps" : GpsUnit.Run(args(1))
            Case "tds01v" : Tds01v.Run(args(1))
            Case "capture" : Capture.Run(args(1))
            Case Else : Return 2
        End Select
        Return 0
    End Function

    ''' <summary>Reads "name,value" lines into a table, again on every call so edits take effect at once.</summary>
    Function ReadSettings(ByVal path As String) As Dictionary(Of String, Double)
        Dim table As New Dictionary(Of String, Double)
        If File.Exists(path) Then
            For Each line As String In File.ReadAllLines(path)
                Dim f() As String = line.Split(","c)
                If f.Length >= 2 Then table(f(0).Trim()) = Val(f(1))
            Next
        End If
        Return table
    End Function
End Module
