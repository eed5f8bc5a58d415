Imports System.ComponentModel
Imports VB = Microsoft.VisualBasic
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmConfigSelectWksName
    Public mIsOK As Boolean
    Public mWksName As String
    Private mHelpID As Object = "3"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Lists each subfolder of ..\Project\&lt;project&gt;\cfg as a workstation, using a path
    ''' relative to the current directory. mIsOK and mWksName are reset so a cancelled or closed
    ''' dialog returns no name.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpProjName As String)
        Dim tmpItem As ListViewItem
        Dim tmpWorkStation As String
        lvWksList.SmallImageList = ImageList
        lvWksList.Items.Clear()
        mWksName = Space(0)
        lblWksName.Text = Space(0)
        tmpWorkStation = Dir("..\Project\" & tmpProjName & "\cfg\*.", FileAttribute.Directory)
        ' Dir returns an empty string when no entries remain, so a missing folder leaves the list
        ' empty.
        Do Until Len(tmpWorkStation) = 0
            ' With the Directory attribute, Dir also returns ".", ".." and plain files, which are
            ' not workstations.
            If (Not tmpWorkStation = "." And Not tmpWorkStation = "..") AndAlso _
               (GetAttr("..\Project\" & tmpProjName & "\cfg\" & tmpWorkStation) And FileAttribute.Directory) = FileAttribute.Directory Then
                tmpItem = lvWksList.Items.Add(tmpWorkStation, 0)
            End If
            tmpWorkStation = Dir()  ' Get next entry.
        Loop
        If lvWksList.Items.Count >= 1 Then    'There are Item(s) in the List
            ' Selecting the first item fills the label, so OK works without a click.
            lvWksList.Items(0).Selected = True
            lblWksName.Text = lvWksList.Items(0).Text
        End If

        mIsOK = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' mIsOK turns True only after the check passes. Ending through DialogResult keeps the form alive, so callers can
    ''' still read mIsOK and mWksName.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() Then
            mIsOK = True
            mWksName = Trim(lblWksName.Text)
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    Public Function CheckFormObj() As Boolean
        Dim msgResult As MsgBoxResult
        CheckFormObj = True
        If Len(lblWksName.Text) = 0 Then
            Call MLMsgBox(MsgBoxStyle.Critical, "msgSelectNoWorkStation", msgResult)
            CheckFormObj = False
            Exit Function
        End If
    End Function


    Private Sub lvWksList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvWksList.DoubleClick
        If CheckFormObj() Then
            mIsOK = True
            mWksName = Trim(lblWksName.Text)
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub lvWksList_ItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles lvWksList.ItemSelectionChanged
        If lvWksList.SelectedItems.Count > 0 Then
            lblWksName.Text = lvWksList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub lvWksList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvWksList.SelectedIndexChanged
        If lvWksList.SelectedItems.Count > 0 Then
            lblWksName.Text = lvWksList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub frmConfigSelectWksName_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub

    Private Sub frmConfigSelectWksName_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
