' Collects and validates a name for a new group or report and returns it to the caller. The caller
' runs LoadFormObj with the type ("GROUP" or "REPORT"), a starting name and, for reports, the
' owning group, then shows the form and reads mIsOK and mName. Clicking OK runs CheckFormObj,
' which trims the text and rejects empty or already existing names. On success btnOK_Click stores
' the name, flags the configuration as modified and enables Save in the main window. Both the help
' button and F1 open a help topic chosen by the add type.
Imports System.ComponentModel
Imports DBReportConfig.DBReportConfigClassUtil
Imports DBReportConfig.DBReportConfigUtil
Imports DBReportConfig.DBReportRuntimeGlobal

<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmConfigAddNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Topic identifiers passed to ShowHtmlHelp; the help handlers pick one by mAddType.
    ''' </summary>
    Private mHelpGroupID As Object = "9"
    Private mHelpReportID As Object = "10"

    ''' <summary>
    ''' Drives captions, validation messages, duplicate checks and help; a value other than GROUP or
    ''' REPORT skips all of them.
    ''' </summary>
    Private mAddType As String
    ''' <summary>
    ''' Read only in the REPORT case, so duplicate report names are checked within this group.
    ''' </summary>
    Private mGroupName As String
    Public mIsOK As Boolean
    Public mName As String
    ''' <summary>
    ''' Set by CheckFormObj to the control holding bad input so btnOK_Click can focus it; stays
    ''' Nothing when validation passes.
    ''' </summary>
    Private mFocusObj As Object

    Public Sub New()
        MyBase.New()

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Resets the result fields on every call, because the dialog ends rather than closes and
    ''' may be reused. Call this before showing the form. The type is matched case-insensitively,
    ''' and a type other than GROUP or REPORT leaves the captions unchanged.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpAddType As String, ByVal tmpName As String, Optional ByVal tmpGroupName As String = "")
        mAddType = tmpAddType
        mGroupName = tmpGroupName
        mIsOK = False
        mName = Space(0)

        Select Case UCase(tmpAddType)
            Case "GROUP"
                lblName.Text = MLText("strGroupName", False)
                Me.Text = MLText("strAddNewGroup", False)
            Case "REPORT"
                lblName.Text = MLText("strReportName", False)
                Me.Text = MLText("strAddNewReport", False)
        End Select

        txtName.Text = tmpName
    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty trimmed name that DBReportConfigUtil does not report as
    ''' existing. For GROUP the whole name set is checked, and for REPORT only the names inside
    ''' mGroupName. For any other type, a non-empty name passes unchecked, and an empty one fails
    ''' without a message. Example: "  abc " is trimmed to "abc" before the duplicate check.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim fResult As MsgBoxResult
        Dim tmpBool As Boolean
        Dim tmpUtil As New DBReportConfigUtil

        tmpBool = False

        Dim tmpName As String = Trim(txtName.Text)

        ' Cleared first so a control left over from an earlier failed check is not focused.
        mFocusObj = Nothing

        'Data validation
        If Len(tmpName) = 0 Then
            Select Case UCase(mAddType)
                Case "GROUP"
                    MLMsgBox(MsgBoxStyle.Critical, "msgGroupNameEmpty", fResult)
                Case "REPORT"
                    MLMsgBox(MsgBoxStyle.Critical, "msgReportNameEmpty", fResult)
            End Select
            mFocusObj = txtName
            ' Leaving early returns the function's default value, False.
            Exit Function
        Else
            Select Case UCase(mAddType)
                Case "GROUP"
                    If tmpUtil.IsGroupNameExist(tmpName) = True Then
                        MLMsgBox(MsgBoxStyle.Critical, "msgGroupNameExist", fResult, tmpName)
                        mFocusObj = txtName
                        Exit Function
                    End If
                Case "REPORT"
                    If tmpUtil.IsReportNameExist(mGroupName, tmpName) = True Then
                        MLMsgBox(MsgBoxStyle.Critical, "msgReportNameExist", fResult, tmpName)
                        mFocusObj = txtName
                        Exit Function
                    End If
            End Select
        End If

        'No error
        tmpBool = True
        Return tmpBool
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' On failure DialogResult is left unset, so the form stays open for correction.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() = True Then
            ' The dialog ends through DialogResult, not closed, so the caller can still read mIsOK and mName
            ' afterwards.
            mName = Trim(txtName.Text)
            mIsOK = True
            Me.DialogResult = DialogResult.OK
            ' Any successful add marks the loaded configuration as unsaved.
            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
            If mFocusObj Is Nothing = False Then
                mFocusObj.Focus()
            End If
        End If
    End Sub

    Private Sub frmConfigAddNew_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Select Case Microsoft.VisualBasic.UCase(mAddType)
            Case "GROUP"
                ShowHtmlHelp(Me, gHtmlUrl, mHelpGroupID)
            Case "REPORT"
                ShowHtmlHelp(Me, gHtmlUrl, mHelpReportID)
        End Select
        ' Cancelling stops the form from entering its default context-help mode after the topic
        ' opens.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' F1 opens the same topic as the title-bar help button.
    ''' </summary>
    Private Sub frmConfigAddNew_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Select Case Microsoft.VisualBasic.UCase(mAddType)
            Case "GROUP"
                ShowHtmlHelp(Me, gHtmlUrl, mHelpGroupID)
            Case "REPORT"
                ShowHtmlHelp(Me, gHtmlUrl, mHelpReportID)
        End Select
    End Sub

    Private Sub frmConfigAddNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
