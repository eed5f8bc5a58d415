''' <summary>
''' About box showing the product name and the running application's version. The title-bar help
''' button and F1 both open help topic mHelpID.
''' </summary>
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmDBReportConfigAbout
    Dim mHelpID As Object = "24"
    Private Sub frmDBReportConfigAbout_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelled so the form does not enter its own click-for-help mode after the topic opens.
        e.Cancel = True
    End Sub

    Private Sub frmDBReportConfigAbout_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MinimizeBox = False
        Me.MaximizeBox = False

        Me.lblProductName.Text = "DBReportConfig"
        ' ProductVersion is read at each load, so the label follows the version of the built
        ' assembly.
        Me.lblVersion.Text = "Version: " & Application.ProductVersion
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Ended through DialogResult rather than closed, so the instance stays usable.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
