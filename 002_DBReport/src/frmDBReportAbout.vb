Imports System.ComponentModel

<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmDBReportAbout

    Private mHelpID = "5"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmDBReportAbout_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        ' Cancelling stops the form from switching to the context-help cursor.
        e.Cancel = True
    End Sub

    Private Sub frmDBReportAbout_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Call DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub


    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MinimizeBox = False
        MaximizeBox = False

        lblProductName.Text = "DBReport"
        ' The version is the running application's ProductVersion, not a value kept here.
        lblVersion.Text = "Version: " & System.Windows.Forms.Application.ProductVersion
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Close ends the modal dialog without disposing it, so the caller can show the same instance again.
        Me.Close()
    End Sub
End Class
