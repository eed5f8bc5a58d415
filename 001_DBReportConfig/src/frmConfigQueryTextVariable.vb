' Edits the settings of one query variable in a modal dialog. LoadFormObj fills the controls with
' defaults or from a list item's sub-items, and CheckFormObj validates the name and data length.
' On success, the OK handler ends the dialog with DialogResult.OK and sets mIsOK. LoadFormObj must
' run before the form is shown, because CheckFormObj relies on the mIsNew and mVariableName values
' it sets.
Option Strict Off
Option Explicit On

<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> Public Class frmConfigQueryTextVariable
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Reset to False in LoadFormObj and set True only when OK passes validation.
	''' </summary>
	Public mIsOK As Boolean

	Private mIsNew As Boolean
	''' <summary>
	''' The item's name when loaded, empty for a new variable, so an unchanged name is not flagged
	''' as a duplicate of its own entry.
	''' </summary>
	Private mVariableName As String
	''' <summary>
	''' The control that failed validation; btnOK_Click moves focus to it.
	''' </summary>
	Private mFocusObj As Object = Nothing
	''' <summary>
	''' The help topic index that both help handlers pass to ShowHtmlHelp.
	''' </summary>
	Private mHelpID As Object = "21" '帮助索引ID 

	Public Sub LoadFormObj(ByVal tmpIsNew As Boolean, Optional ByVal tmpItem As ListViewItem = Nothing, Optional ByVal tmpVariableName As String = "")
		Dim tmpStr As String
		Dim tmpListViewItem As ListViewItem

		mIsOK = False

		mIsNew = tmpIsNew

		' A blank name selects the first combo entry; otherwise the given name is shown and also
		' becomes the group box caption.
		If Len(Trim(tmpVariableName)) = 0 Then
			cmbVariableName.SelectedIndex = 0
		Else
			cmbVariableName.Text = tmpVariableName
			GroupBoxVariableName.Text = tmpVariableName
		End If
		txtPromptText.Text = Space(0)
		cmbDataType.SelectedIndex = 1
		rdoText.Checked = True
		txtInitValue.Text = Space(0)
		txtItemList.Text = Space(0)
		chkIsKeyinValue.Checked = False
		txtEmptyErrorMsg.Text = Space(0)
		txtEmptyErrorMsg.Enabled = chkIsKeyinValue.Checked
		mVariableName = Space(0)
		txtDataLength.Text = 12
		' Sub-items are read in order: name, prompt, data type, length, input style (TEXT means
		' text box, anything else combo box), initial value, item list, required flag (YES) and
		' empty-value message. A missing item keeps the defaults.
		If tmpIsNew = False Then
			If tmpItem Is Nothing Then Exit Sub
			With tmpItem
				mVariableName = .SubItems(0).Text
				cmbVariableName.Text = .SubItems(0).Text
				txtPromptText.Text = .SubItems(1).Text
				cmbDataType.Text = .SubItems(2).Text
				txtDataLength.Text = .SubItems(3).Text
				If UCase(.SubItems(4).Text) = "TEXT" Then
					rdoText.Checked = True
				Else
					rdoComboBox.Checked = True
				End If
				txtInitValue.Text = .SubItems(5).Text
				txtItemList.Text = .SubItems(6).Text
				' The empty-value message is loaded and enabled only when the flag is YES.
				If UCase(.SubItems(7).Text) = "YES" Then
					chkIsKeyinValue.Checked = True
					txtEmptyErrorMsg.Enabled = chkIsKeyinValue.Checked
					txtEmptyErrorMsg.Text = .SubItems(8).Text
				Else
					chkIsKeyinValue.Checked = False
				End If
			End With
		End If
	End Sub
	Public Function CheckFormObj() As Boolean
		Dim tmpMSG As MsgBoxResult
		Dim tmpFlg As Boolean
		Dim tmpStr As String
		Dim tmpListView As ListView
		Dim tmpListViewItem As ListViewItem
		'======
		tmpFlg = False

		mFocusObj = Nothing
		'检查变量名是否重复
		tmpStr = cmbVariableName.Text
		tmpListView = gfrmConfigQuery.lstVariables

		' Names are compared case-sensitively with each entry's Text. A new variable is checked
		' against every entry, but an edited one only when renamed.
		If mIsNew = True Then
			If tmpListView.Items.Count > 0 Then
				For Each tmpListViewItem In tmpListView.Items
					If tmpStr = tmpListViewItem.Text Then
						MLMsgBox(MsgBoxStyle.Critical, "msgVariableNameError", tmpMSG)
						mFocusObj = cmbVariableName
                        ' Skips the length check, so the result stays False.
                        GoTo L0
					End If
				Next
			End If
		Else
			If mVariableName <> tmpStr Then
				If tmpListView.Items.Count > 0 Then
					For Each tmpListViewItem In tmpListView.Items
						If tmpStr = tmpListViewItem.Text Then
							MLMsgBox(MsgBoxStyle.Critical, "msgVariableNameError", tmpMSG)
							mFocusObj = cmbVariableName
                            GoTo L0
						End If
					Next
				End If
			End If
		End If
		tmpListView = Nothing
		'检查数据长度
		If IsNumeric(txtDataLength.Text) = False Then
			MLMsgBox(MsgBoxStyle.Critical, "msgDataLengthError", tmpMSG)
			mFocusObj = txtDataLength
		ElseIf Val(txtDataLength.Text) < 1 Then 
			MLMsgBox(MsgBoxStyle.Critical, "msgDataLengthError", tmpMSG)
			mFocusObj = txtDataLength
		Else
			tmpFlg = True
		End If
L0:
		CheckFormObj = tmpFlg
	End Function
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		If CheckFormObj = True Then
			mIsOK = True
			' Ended through DialogResult rather than closed, so mIsOK and the fields stay readable.
			Me.DialogResult = DialogResult.OK
			' Marks the configuration as changed and enables saving from the main form.
			gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
			If Not mFocusObj Is Nothing Then
				mFocusObj.Focus()
			End If
		End If
	End Sub
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = DialogResult.Cancel
	End Sub

	Private Sub chkIsKeyinValue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIsKeyinValue.Click
		txtEmptyErrorMsg.Enabled = chkIsKeyinValue.Checked
	End Sub

    Private Sub frmConfigQueryTextVariable_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling keeps the form out of its built-in context-help mode once the HTML help is
        ' shown.
        e.Cancel = True
    End Sub

    Private Sub frmConfigQueryTextVariable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
