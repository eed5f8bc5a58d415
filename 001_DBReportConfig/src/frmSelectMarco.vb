''' <summary>
''' Dialog for choosing one report title macro from a fixed list. The caller first calls LoadFormObj
''' with the current macro name. That fills the combo box and preselects the matching entry. The OK
''' button maps the selected index back to a macro name in mMarcoName and sets mString to "OK".
''' Cancel only clears mString. The item order in mkcmbReportTitleMarco and the index cases in
''' LoadFormObj and btnOK_Click must stay aligned.
''' </summary>
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmSelectMarco
    ''' <summary>
    ''' Set only by OK: "" for the blank entry, otherwise a macro name. Cancel leaves it unchanged.
    ''' </summary>
    Public mMarcoName As String
    ''' <summary>
    ''' "OK" after OK; empty after Cancel or LoadFormObj, so callers can test it to see whether a
    ''' choice was confirmed.
    ''' </summary>
    Public mString As String
    ''' <summary>
    ''' Help topic passed to ShowHtmlHelp by both help handlers.
    ''' </summary>
    Private mHelpID = "27"
    Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears mString but leaves mMarcoName untouched.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mString = Space(0)
        Me.DialogResult = DialogResult.Cancel
    End Sub
    
    ''' <summary>
    ''' Must run before the dialog is used, because the items are only added here. For example,
    ''' "REPORTDATE" selects index 7, while any unlisted name, including the default "", selects the
    ''' blank index 0.
    ''' </summary>
    Sub LoadFormObj(Optional ByVal tmpMarcoName As String = "")
        ' 1.載入區域報表定義中，定義的標題巨集
        Call mkcmbReportTitleMarco()
        ' 2.自動選取傳入的標題巨集欄位
        Select Case tmpMarcoName
            Case "QUERYDSC"
                Me.cmbMarco.SelectedIndex = 1
            Case "QUERYFIELDDATADSC"
                Me.cmbMarco.SelectedIndex = 2
            Case "QUERYTEXTDSC"
                Me.cmbMarco.SelectedIndex = 3
            Case "QUERYSTARTDATETIMEDSC"
                Me.cmbMarco.SelectedIndex = 4
            Case "QUERYENDDATETIMEDSC"
                Me.cmbMarco.SelectedIndex = 5
            Case "REPORTDATETIME"
                Me.cmbMarco.SelectedIndex = 6
            Case "REPORTDATE"
                Me.cmbMarco.SelectedIndex = 7
            Case "REPORTTIME"
                Me.cmbMarco.SelectedIndex = 8
            Case Else
                Me.cmbMarco.SelectedIndex = 0
        End Select
        ' Resets mString so an "OK" left from an earlier use of the form does not carry over.
        mString = Space(0)
    End Sub

    ''' <summary>
    ''' The item positions are the indexes used in LoadFormObj and btnOK_Click, so inserting or
    ''' reordering items shifts every mapping.
    ''' </summary>
    Public Sub mkcmbReportTitleMarco()
        Dim mCTRL As System.Windows.Forms.ComboBox
        mCTRL = Me.cmbMarco
        mCTRL.Items.Clear()
        ' 將宣告之標題巨集置入
        mCTRL.Items.Add(Space(0))
        mCTRL.Items.Add(MLText("strMacroQueryDsc", False))
        mCTRL.Items.Add(MLText("strMacroQueryFieldDataDsc", False))
        mCTRL.Items.Add(MLText("strMacroQueryTextDsc", False))
        mCTRL.Items.Add(MLText("strMacroQueryStartDateTimeDsc", False))
        mCTRL.Items.Add(MLText("strMacroQueryEndDateTimeDsc", False))
        mCTRL.Items.Add(MLText("strMacroQueryReportDateTime", False))
        mCTRL.Items.Add(MLText("strMacroQueryReportDate", False))
        mCTRL.Items.Add(MLText("strMacroQueryReportTime", False))
        mCTRL = Nothing
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' 設定標題(值)
        mString = "OK"
        ' If nothing is selected (index -1), no case matches and mMarcoName keeps its previous
        ' value.
        Select Case Me.cmbMarco.SelectedIndex
            Case 0 ' 空白
                mMarcoName = ""
            Case 1 ' 查詢代號
                mMarcoName = "QUERYDSC"
            Case 2 ' 查詢欄位資料代號
                mMarcoName = "QUERYFIELDDATADSC"
            Case 3 ' 檢索條件
                mMarcoName = "QUERYTEXTDSC"
            Case 4 ' 查詢開始日期
                mMarcoName = "QUERYSTARTDATETIMEDSC"
            Case 5 ' 查詢結束日期
                mMarcoName = "QUERYENDDATETIMEDSC"
            Case 6 ' 報表日期時間
                mMarcoName = "REPORTDATETIME"
            Case 7 ' 報表日期
                mMarcoName = "REPORTDATE"
            Case 8 ' 報表時間
                mMarcoName = "REPORTTIME"
        End Select
        ' The dialog ends through DialogResult, not closed, so the caller can still read the public fields.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmSelectMarco_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling the event suppresses the standard context-help mode, so only the HTML help
        ' page appears.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles help requests such as F1, opening the same topic as the title-bar help button.
    ''' </summary>
    Private Sub frmSelectMarco_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
