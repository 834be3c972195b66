''' <summary>
''' Copies a 16385-byte image between Img_Raw's working array org, its saved slots and a text file.
''' store_buff and restore_buff copy org into or out of one camera's slot, and copy_buff copies one
''' slot into another of the same camera. save and load both use file number 1.
''' </summary>
Public Class Img_Handle
    Public Sub store_buff(ByVal ID_cam As Integer, ByVal ID_dest As Integer, ByRef image As Img_Raw)
        Dim i As Integer
        ' Indexes 0 through 16384 inclusive fit inside org and each slot's 16401 bytes.
        For i = 0 To 16384 Step 1
            image.buff(ID_cam, ID_dest, i) = image.org(i)
        Next
    End Sub
    Public Sub restore_buff(ByVal ID_cam As Integer, ByVal ID_dest As Integer, ByRef image As Img_Raw)
        Dim i As Integer
        For i = 0 To 16384 Step 1
            image.org(i) = image.buff(ID_cam, ID_dest, i)
        Next
    End Sub
    Public Sub copy_buff(ByVal ID_cam As Integer, ByVal ID_src As Integer, ByVal ID_dest As Integer, ByRef image As Img_Raw)
        Dim i As Integer
        For i = 0 To 16384 Step 1
            image.buff(ID_cam, ID_dest, i) = image.buff(ID_cam, ID_src, i)
        Next
    End Sub
    Public Sub save(ByVal filename As String, ByRef image As Img_Raw)
        Dim i As Integer
        FileOpen(1, filename, OpenMode.Output)
        For i = 0 To 16384 Step 1
            Print(1, image.org(i))
        Next i
        FileClose(1)
    End Sub
    Public Sub load(ByVal filename As String, ByRef image As Img_Raw)
        Dim i As Integer
        FileOpen(1, filename, OpenMode.Input)
        i = 0
        ' The number of values read is set by the file's content.
        While Not EOF(1)
            Input(1, image.org(i))
            i = i + 1
        End While
        FileClose(1)
    End Sub
End Class
