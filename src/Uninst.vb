Public Class Uninst
    ' The Ranger install folder that UninstScripts appends "Ranger\..." to, so it ends in a backslash.
    Public Shared _RangerLocal As String = If(MainForm._Is64BitOperatingSystem(), "C:\Program Files (x86)\Silver Bullet Technology\", "C:\Program Files\Silver Bullet Technology\")

End Class
