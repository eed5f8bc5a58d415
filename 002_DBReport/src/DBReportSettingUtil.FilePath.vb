Partial Public Class DBReportSettingUtil

    ''' <summary>
    ''' A path stored relative to the programs' folder, as Transfer2RelativeFilePath keeps it
    ''' ("..\Project\&lt;project&gt;\..."), becomes a full path under gAppDir with this system's
    ''' separators. Any other path, a server name or an empty text is returned as it is.
    ''' </summary>
    Public Function GetRealFilePath(ByVal tmpPath As String) As String
        If Left(tmpPath, 2) <> ".." Then Return tmpPath
        Return IO.Path.GetFullPath(IO.Path.Combine(DBReportGlobal.gAppDir, tmpPath.Replace("\"c, IO.Path.DirectorySeparatorChar)))
    End Function

End Class
