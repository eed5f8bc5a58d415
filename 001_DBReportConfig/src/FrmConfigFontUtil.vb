' A dialog for editing a report text attribute: its font, text colour and left, centre or right
' alignment. LoadFormObj copies the incoming attribute into mDBReportConfigTextAttr and shows it
' in the labels, the sample label and the alignment radios. The Set Font handler reads the font
' and brush stored there, opens FontDialog and writes any confirmed choice back to that object.
' The radio handlers only realign the sample, and the alignment letter is written when OK is
' pressed. The dialog ends through DialogResult with mIsOK showing whether OK was pressed, and
' mDBReportConfigTextAttr holds the edited values.
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Partial Public Class frmConfigFontUtil
    Inherits System.Windows.Forms.Form


    Public mDBReportConfigTextAttr As New DBReportConfigClassUtil.DBReportConfigTextAttr
    Public mIsOK As Boolean
    ''' <summary>
    ''' Help topic key passed with the help URL by both help handlers.
    ''' </summary>
    Private mHelpID = "17"

    Public Sub LoadFormObj(ByVal tmpDBReportConfigTextAttr As DBReportConfigClassUtil.DBReportConfigTextAttr)
        Dim msText As String

        mIsOK = False
        mDBReportConfigTextAttr.Font = tmpDBReportConfigTextAttr.Font
        ' A new SolidBrush is made so that later colour changes in the Set Font handler touch only
        ' this dialog's brush, not the caller's.
        mDBReportConfigTextAttr.Brush = New SolidBrush(tmpDBReportConfigTextAttr.Brush.Color)
        mDBReportConfigTextAttr.Alignment = tmpDBReportConfigTextAttr.Alignment

        With Me
            .lblFontName.Text = mDBReportConfigTextAttr.Font.Name
            ' Math.Round rounds halves to even, so a 10.5 point font shows as 10.
            .lblFontSize.Text = Math.Round(mDBReportConfigTextAttr.Font.Size, 0)
            ' The FontStyle flags become their numeric text here, for example "1" for Bold or "3"
            ' for Bold and Italic, which the Select Case below compares as numbers.
            msText = mDBReportConfigTextAttr.Font.Style
            .lblFontColor.BackColor = mDBReportConfigTextAttr.Brush.Color
            .lblSample.Font = mDBReportConfigTextAttr.Font
            .lblSample.ForeColor = mDBReportConfigTextAttr.Brush.Color

            ' The alignment letters are "C", "L" and "R". Any other value leaves the radios as
            ' they were.
            Select Case mDBReportConfigTextAttr.Alignment
                Case "C"
                    rdoMiddle.Checked = True
                Case "L"
                    rdoLeft.Checked = True
                Case "R"
                    rdoRight.Checked = True
            End Select

            ' Only the plain combinations 0 to 3 are translated. A style that includes Underline
            ' or Strikeout, such as 5 for Bold and Underline, matches no case, so the label keeps
            ' the number text.
            Select Case msText
                Case 0
                    msText = MLDNetUtil.MLText("strFontStyle_Regular", False)
                Case 1
                    msText = MLDNetUtil.MLText("strFontStyle_Bold", False)
                Case 2
                    msText = MLDNetUtil.MLText("strFontStyle_Italic", False)
                Case 3
                    msText = MLDNetUtil.MLText("strFontStyle_BoldItalic", False)
            End Select

            .lblFontStyle.Text = msText

        End With

    End Sub

    Private Sub btnSetFont_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        FontDialog.ShowColor = True
        FontDialog.ShowEffects = True
        FontDialog.ShowDialog()

    End Sub

    Public Function CheckFormObj() As Boolean
        Dim ReturnValue As Boolean = True

        CheckFormObj = ReturnValue
    End Function

    Public Sub SaveFormObj()

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub FontDialog1_Apply(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckFormObj() Then

            SaveFormObj()

            mIsOK = True
            Me.Hide()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    Private Sub btnSetFont_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetFont.Click
        Dim msStyle As String

        With FontDialog
            .ShowColor = True
            .ShowHelp = False
            .Font = mDBReportConfigTextAttr.Font
            .Color = mDBReportConfigTextAttr.Brush.Color
            ' Labels and the stored attribute change only when the user confirms the font dialog.
            ' Cancelling it keeps the previous font and colour.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblFontName.Text = .Font.Name

                msStyle = .Font.Style
                Select Case msStyle
                    Case 0
                        msStyle = MLDNetUtil.MLText("strFontStyle_Regular", False)
                    Case 1
                        msStyle = MLDNetUtil.MLText("strFontStyle_Bold", False)
                    Case 2
                        msStyle = MLDNetUtil.MLText("strFontStyle_Italic", False)
                    Case 3
                        msStyle = MLDNetUtil.MLText("strFontStyle_BoldItalic", False)
                End Select

                lblFontStyle.Text = msStyle

                lblFontSize.Text = Math.Round(.Font.Size, 0)
                lblFontColor.BackColor = .Color
                lblSample.Font = .Font
                lblSample.ForeColor = .Color
                mDBReportConfigTextAttr.Font = .Font
                ' This changes the colour of the brush made in LoadFormObj in place rather than
                ' replacing the brush.
                mDBReportConfigTextAttr.Brush.Color = .Color
            End If
        End With
    End Sub

    Private Sub rdoLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoLeft.Click
        SetTextAlign()
    End Sub

    Private Sub rdoMiddle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMiddle.CheckedChanged
        SetTextAlign()
    End Sub

    Private Sub rdoRight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoRight.CheckedChanged
        SetTextAlign()
    End Sub

    Private Sub rdoRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoRight.Click
        SetTextAlign()
    End Sub

    Private Sub rdoMiddle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMiddle.Click
        SetTextAlign()
    End Sub

    ''' <summary>
    ''' Maps the checked radio to a vertically centred TextAlign on the sample. The radios exclude
    ''' each other, so at most one branch applies.
    ''' </summary>
    Sub SetTextAlign()
        If rdoLeft.Checked Then
            lblSample.TextAlign = ContentAlignment.MiddleLeft
        End If
        If rdoMiddle.Checked Then
            lblSample.TextAlign = ContentAlignment.MiddleCenter
        End If
        If rdoRight.Checked Then
            lblSample.TextAlign = ContentAlignment.MiddleRight
        End If
    End Sub

    ''' <summary>
    ''' Writes the letter that LoadFormObj reads back: Left becomes "L", Middle "C" and Right "R".
    ''' If no radio is checked, the loaded alignment is kept. Setting DialogResult ends a modal
    ''' ShowDialog.
    ''' </summary>
    Private Sub btnOK_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdoLeft.Checked Then
            mDBReportConfigTextAttr.Alignment = "L"
        End If
        If rdoMiddle.Checked Then
            mDBReportConfigTextAttr.Alignment = "C"
        End If
        If rdoRight.Checked Then
            mDBReportConfigTextAttr.Alignment = "R"
        End If

        mIsOK = True
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        ' The dialog ends through DialogResult, not closed, so the caller can still read mIsOK and
        ' mDBReportConfigTextAttr.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Setting Cancel stops the form from entering its question-mark help mode, because the help
    ''' page is opened directly instead.
    ''' </summary>
    Private Sub frmConfigFontUtil_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Raised by F1, and it opens the same help topic as the title-bar help button.
    ''' </summary>
    Private Sub frmConfigFontUtil_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub
End Class
