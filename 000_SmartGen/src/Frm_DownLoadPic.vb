''' <summary>The window shown while a picture is sent to the module; Common.warnFrmShow pauses the main timer while it is up.</summary>
Public Class Frm_DownLoadPic
    Inherits Form
End Class
