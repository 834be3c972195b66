''' <summary>
''' Stand-in for the capture program that frmVision1's capture button talks to through files. It
''' watches for the request file; on one it copies the frames of a folder (h11c_left.bmp,
''' h11c_right.bmp, h11c_left_bin.bmp, h11c_right_bin.bmp and report.txt, whichever are there) under
''' the names frmVision1 reads, writes an empty report when the folder has none, writes notify.txt
''' inside the watched folder and deletes the request. Recognition itself is not rebuilt: the
''' report is whatever the frames folder holds.
''' </summary>
Module Capture
    Private Const work_dir As String = "C:\Msdevstd\work\"
    Private Const req_fname As String = "C:\Msdevstd\work\req_file.dat"

    Sub Run(ByVal frames_dir As String)
        Do
            If File.Exists(req_fname) Then
                Threading.Thread.Sleep(200)
                For Each name As String In New String() {"h11c_left.bmp", "h11c_right.bmp", "h11c_left_bin.bmp", "h11c_right_bin.bmp", "report.txt"}
                    If File.Exists(Path.Combine(frames_dir, name)) Then
                        File.Copy(Path.Combine(frames_dir, name), work_dir & name, True)
                    ElseIf name = "report.txt" Then
                        File.WriteAllText(work_dir & name, "")
                    End If
                Next
                File.WriteAllText(Path.Combine(work_dir, "notify.txt"), DateTime.Now.ToString())
                File.Delete(req_fname)
            End If
            Threading.Thread.Sleep(200)
        Loop
    End Sub
End Module
