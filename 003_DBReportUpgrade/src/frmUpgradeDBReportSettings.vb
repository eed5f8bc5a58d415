' Collects a project name, workstation name, group name and .cat file path for upgrading DBReport
' settings. LoadFormObj seeds the boxes from the global project, workstation and group values. OK
' copies the trimmed boxes into the fields, and CheckFormObj validates them against the relative
' ..\Project folder tree. On success the values go back to the globals, mIsOK is set and the form
' hides. On failure the offending box, kept in mFocusObj, gets focus, and the browse buttons fill
' boxes through child dialogs or a file dialog.
Imports System.IO
Imports DBReport
Imports DBReportExport
Imports DBReportExport.ClsXMLModify
Imports System.Xml.XPath
Imports DBReportConfig.ExportDefineUtil
Imports DBReportConfig
Imports DBReportConfig.ClsXMLElementWriter
Imports DBReportUI
Imports Microsoft.VisualBasic.FileIO
Imports DBReportLicense
Public Class frmUpgradeDBReportSettings

    ''' <summary>
    ''' Set True only when OK passes validation, so the caller can tell whether the globals were
    ''' updated after the form hides.
    ''' </summary>
    Public mIsOK As Boolean
    Private mProjectName As String
    Private mWksName As String
    ''' <summary>
    ''' Holds the text box tied to the failed check so btnOK_Click can focus it; cleared at the
    ''' start of each validation.
    ''' </summary>
    Private mFocusObj As Object

    Public Sub LoadFormObj()

        Dim szCurGroupName As String

        ' Resets the result and path so a form that was only hidden, not closed, does not carry a
        ' previous run's outcome.
        mIsOK = False
        mCatFilePath = Space(0)

        txtProjectName.Text = gProjectName
        txtWksName.Text = gWksName
        szCurGroupName = gCurGroupName

        ' An empty global group name falls back to "DBReportGroup1" as the suggested group.
        If Len(szCurGroupName) = 0 Then
            szCurGroupName = "DBReportGroup1"
        End If

        txtCatFilePath.Text = Space(0)

        mProjectName = gProjectName
        mWksName = gWksName

        txtGroupName.Text = szCurGroupName

        mFocusObj = Nothing
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mProjectName = Trim(txtProjectName.Text)
        mWksName = Trim(txtWksName.Text)
        mCatFilePath = Trim(txtCatFilePath.Text)

        If CheckFormObj() Then
            mIsOK = True
            gProjectName = mProjectName
            gWksName = mWksName
            gCurGroupName = Trim(txtGroupName.Text)

            ' Hide rather than Close keeps the form and its fields readable by the caller.
            Me.Hide()
        Else
            If Not (mFocusObj Is Nothing) Then
                mFocusObj.Focus()
            End If
        End If

    End Sub


    Public Function CheckFormObj() As Boolean
        ' Checks run in a fixed order: .cat path, project, workstation, then group. The first
        ' failure shows a message looked up by its key, records the control and returns False.
        CheckFormObj = False

        Dim szRplFilePath As String
        Dim szGroupName As String
        Dim nStyle As MsgBoxStyle
        Dim nResult As MsgBoxResult

        mFocusObj = Nothing
        ' Built before the names are checked but used only by the group test, after both folders
        ' are known to exist. Example: project "P1" and workstation "W1" give
        ' ..\Project\P1\cfg\W1\DBReport.rpl.
        szRplFilePath = "..\Project\" + mProjectName + "\cfg\" + mWksName + "\DBReport.rpl"

        If Len(mCatFilePath) = 0 Then
            mFocusObj = txtCatFilePath
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgCatFilePathEmpty", nResult)

            Exit Function
        ElseIf Not IO.File.Exists(mCatFilePath) Then
            mFocusObj = txtCatFilePath
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgCatFilePathNotExist", nResult)

            Exit Function
        ElseIf Len(mProjectName) = 0 Then
            mFocusObj = txtProjectName
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgProjectNameEmpty", nResult)

            Exit Function
        End If

        ' These relative paths resolve from the current directory, which
        ' btnSelectCatFilePath_Click resets to gAppDir.
        Dim szProjPath As String = "..\Project\" + mProjectName
        If Not Directory.Exists(szProjPath) Then
            mFocusObj = txtProjectName
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgProjectNameNotExist", nResult)
            Exit Function
        ElseIf Len(mWksName) = 0 Then
            mFocusObj = txtWksName
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgWorkStationNameEmpty", nResult)
            Exit Function
        End If

        szProjPath = "..\Project\" + mProjectName + "\cfg\" + mWksName
        If Not Directory.Exists(szProjPath) Then
            mFocusObj = txtWksName
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgWorkStationNameNotExist", nResult)
            Exit Function
        End If

        szGroupName = Trim(txtGroupName.Text)

        If Len(szGroupName) = 0 Then
            mFocusObj = txtGroupName
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgGroupNameEmpty", nResult)
            Exit Function
        ElseIf UpgradeDBReportSettingsUtil.IsGroupNameExist(szRplFilePath, szGroupName) Then
            mFocusObj = txtGroupName
            nStyle = MsgBoxStyle.Critical
            MLMsgBox(nStyle, "msgGroupNameExist", nResult, szGroupName)
            Exit Function
        End If

        CheckFormObj = True

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Hide()
    End Sub


    Private Sub btnSelectProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectProject.Click
        Dim frmConfigOpenProject As New frmConfigOpenProject()

        With frmConfigOpenProject
            .LoadFormObj()
            .ShowDialog()

            If .mIsOK = True Then
                txtProjectName.Text = .mProjName
            End If
        End With

    End Sub

    Private Sub btnSelectWks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectWks.Click
        ' The workstation list follows the project typed in the box, which may differ from the
        ' global gProjectName.
        Dim szCurProject As String = Trim(txtProjectName.Text)

        Dim frmConfigSelectWksName As New frmConfigSelectWksName()
        With frmConfigSelectWksName
            .LoadFormObj(szCurProject)
            .ShowDialog()

            If .mIsOK = True Then
                txtWksName.Text = .mWksName
            End If
        End With
    End Sub

    Public mCatFilePath As String
    Private Sub btnSelectCatFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCatFilePath.Click

        Dim szProjPath As String
        Dim operationResult As DialogResult = New DialogResult()
        ' The starting folder comes from the global gProjectName, not from the project box.
        szProjPath = "..\Project\" & gProjectName

        With OpenFileDialog
            .InitialDirectory = szProjPath
            .Filter = "DBReport Config Setting File(*.cat)|*.cat|All File(*.*)|*.*"
            .CheckFileExists = True
            operationResult = .ShowDialog()

            If operationResult = Windows.Forms.DialogResult.OK Then
                txtCatFilePath.Text = .FileName
            End If
        End With

        ' The file dialog can change the current directory. Restoring gAppDir keeps the relative
        ' ..\Project paths in CheckFormObj resolving from the same place.
        ChDir(gAppDir)

    End Sub
End Class
