''' <summary>
''' Declares binariz, taking region settings, camera, target slot and image.
''' </summary>
Public Class Img_process
    Public Sub binariz(ByVal img_info As Img_Info, ByVal ID_cam As Integer, ByVal ID_target As Integer, ByRef image As Img_Raw)

    End Sub
End Class
