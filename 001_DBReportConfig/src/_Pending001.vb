' SCRATCH: placeholders for the four missing dialogs so the build gets through; forms001 writes the real ones.
Public Class frmConfigBasic
    Inherits System.Windows.Forms.Form
    Public mIsOK As Boolean
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer)
        mIsOK = False
    End Sub
End Class

Public Class frmConfigTcfColumnList
    Inherits System.Windows.Forms.Form
    Public mIsOK As Boolean
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer, ByVal tmpSelectedTabPageIndex As Integer)
        mIsOK = False
    End Sub
End Class
