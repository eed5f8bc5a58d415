Public Class frmInitMsg

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub LoadFormObj()
        Me.Text = MLDNetUtil.MLText("strDBReportStartCaption", False)
        Me.lblMessage.Text = MLDNetUtil.MLText("strDBReportStartMessage", False)
        System.Windows.Forms.Application.DoEvents()
        ' Non-modal Show returns at once, so startup continues while this window stays open.
        Me.Show()
    End Sub

End Class
