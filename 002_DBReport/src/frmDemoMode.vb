' Shows a localized demo-mode notice and limits the session. LoadFormObj fills the captions from
' text resources and starts a timer whose tick ends the whole application. OK only hides the form,
' so the timer keeps running after the notice is dismissed.
Imports System.ComponentModel

Public Class frmDemoMode

    Private mHelpID = "6"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub LoadFormObj()
        '*************************************************************************
        '* Purpose: Initialize this Form, load data, and put control properly
        '*************************************************************************
        Me.Text = MLDNetUtil.MLText("strDemoCaption", False)
        Me.lblMsg.Text = MLDNetUtil.MLText("strDemoMsg", False)
        Me.btnOK.Text = MLDNetUtil.MLText("strDemoButton", False)

        Me.MaximizeBox = False
        Me.MinimizeBox = False

        With Me.TimerEvaluation
            ' 3600000 ms is 60 × 60 × 1000, so the tick comes one hour after LoadFormObj starts
            ' the timer.
            .Interval = 3600000 '1 hour
            .Start()
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' End terminates the process immediately, without raising form closing events.
    ''' </summary>
    Private Sub TimerEvaluation_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerEvaluation.Tick
        End
    End Sub

    Private Sub frmDemoMode_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub

    Private Sub frmDemoMode_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Call DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub
End Class
