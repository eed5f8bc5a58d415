''' <summary>
''' Dialog for entering a scale's minimum, maximum, major tick interval and minor tick interval. The
''' caller fills the boxes with LoadFormObj, shows the form, then reads mIsOK and the boxes. OK runs
''' CheckFormObj and ends the dialog only when every check passes; otherwise it focuses the box that
''' the failing check recorded in mFocusObj. The help button and F1 both open help topic mHelpID.
''' </summary>
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmConfigUserDefineTick
    ''' <summary>
    ''' True only after OK passes CheckFormObj; callers read it once the dialog has ended.
    ''' </summary>
    Public mIsOK As Boolean
    Dim mFocusObj As Object
    Dim mHelpID As Object = "23"
    ''' <summary>
    ''' Clears mIsOK so a reused instance does not report an earlier OK. With no arguments the boxes
    ''' show 0, 100, 5 and 4.
    ''' </summary>
    Public Sub LoadFormObj(Optional ByVal tmpMin As Decimal = 0, Optional ByVal tmpMax As Decimal = 100, Optional ByVal tmpMajorTickInterval As Decimal = 5, Optional ByVal tmpMinorTickInterval As Decimal = 4)
        mIsOK = False
        With Me
            .txtMin.Text = tmpMin
            .txtMax.Text = tmpMax
            .txtMajorTickInterval.Text = tmpMajorTickInterval
            .txtMinorTickInterval.Text = tmpMinorTickInterval
        End With
    End Sub
    Public Function CheckFormObj() As Boolean
        Dim mResult As Boolean = False
        ' Reset so that a box left over from an earlier failed check is not focused after this
        ' check passes.
        mFocusObj = Nothing
        Dim mMSgResult As MsgBoxResult
        ' Checks run in this order and stop at the first failure, so each click shows at most one
        ' message.
        If IsNumeric(Me.txtMin.Text) = False Then
            MLMsgBox(MsgBoxStyle.Critical, "msgMinError", mMSgResult)
            mFocusObj = Me.txtMin
        ElseIf IsNumeric(Me.txtMax.Text) = False Then
            MLMsgBox(MsgBoxStyle.Critical, "msgMaxError", mMSgResult)
            mFocusObj = Me.txtMax
        ElseIf Val(Me.txtMax.Text) <= Val(Me.txtMin.Text) Then
            MLMsgBox(MsgBoxStyle.Critical, "msgMinMaxError", mMSgResult)
            mFocusObj = Me.txtMin
        ElseIf IsNumeric(Me.txtMajorTickInterval.Text) = False Then
            MLMsgBox(MsgBoxStyle.Critical, "msgMajorTickIntervalError", mMSgResult)
            mFocusObj = Me.txtMajorTickInterval
        ElseIf IsNumeric(Me.txtMinorTickInterval.Text) = False Then
            MLMsgBox(MsgBoxStyle.Critical, "msgMinorTickIntervalError", mMSgResult)
            mFocusObj = Me.txtMinorTickInterval
        Else
            mResult = True
        End If
        Return mResult
    End Function
    Public Sub SaveFormObj()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() = True Then
            SaveFormObj()
            mIsOK = True
            ' Ending the dialog through DialogResult, not Close, keeps the form and its boxes
            ' readable by the caller.
            Me.DialogResult = DialogResult.OK
        Else
            If mFocusObj IsNot Nothing Then
                mFocusObj.Focus()
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmConfigUserDefineTick_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling stops the form from switching into its own click-for-help mode after the
        ' topic opens.
        e.Cancel = True
    End Sub

    Private Sub frmConfigUserDefineTick_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
