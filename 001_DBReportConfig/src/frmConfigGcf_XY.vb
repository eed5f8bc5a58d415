Imports System.ComponentModel
''' <summary>
''' Settings of an XY chart: its one data series (X and Y columns, symbol, line, data label) and the
''' Y and X axes. Tab 0 is the series, 1 the Y axis and 2 the X axis. Nothing reaches the report
''' before OK.
''' </summary>
Public Class frmConfigGcf_XY
    ''' <summary>
    ''' Set to True only by btnOK_Click, after the checks pass and the settings are written back.
    ''' LoadFormObj resets it to False, so a caller can read it after ShowDialog to learn whether
    ''' the report changed.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' This and mReportIndex locate the report in gDBReportConfig.aGroup(...).aDBReport(...).
    ''' LoadFormObj sets them, and SaveFormObj and both field-list reads depend on them, so
    ''' LoadFormObj must run before the form is shown.
    ''' </summary>
    Dim mGroupIndex As Integer
    Dim mReportIndex As Integer
    ''' <summary>
    ''' Holds the control behind the first failed check. CheckFormObj clears it on entry and sets it
    ''' on failure, btnOK_Click focuses it, and the axis loop in CheckFormObj also treats a
    ''' non-Nothing value as its failure signal.
    ''' </summary>
    Dim mFocusObj As Object
    ''' <summary>
    ''' Help topic passed to ShowHtmlHelp by both help handlers at the end of the class.
    ''' </summary>
    Dim mHelpID As Object = "18"
    ''' <summary>
    ''' Working copy of the data label's font, colour and alignment. The font dialog edits only this
    ''' copy, and it reaches the report label only in SaveFormObj.
    ''' </summary>
    Dim mDataLabelAttr As DBReportConfigClassUtil.DBReportConfigTextAttr
    ''' <summary>
    ''' Index 0 is the Y axis and 1 the X axis, in every array below.
    ''' </summary>
    Dim mTitleAttr(1) As DBReportConfigClassUtil.DBReportConfigTextAttr
    ''' <summary>
    ''' Working copies of the tick label text attributes, one per axis, indexed like mTitleAttr.
    ''' </summary>
    Dim mTickLabelAttr(1) As DBReportConfigClassUtil.DBReportConfigTextAttr
    ''' <summary>
    ''' Min, Max, major and minor tick interval of each axis, as the tick dialog left them.
    ''' </summary>
    Dim mTick(1, 3) As Decimal
    ''' <summary>
    ''' These control arrays hold the Y control at index 0 and the X control at index 1. LoadAxis,
    ''' SaveAxis, ShowTextAttr, CheckFormObj and RefreshFormObj can then serve both axes with one
    ''' index.
    ''' </summary>
    Dim mtxtTitle(), mtxtLineWidth(), mtxtGridLineWidth(), mtxtTickLabelFormat() As TextBox
    Dim mlblTitleAttr(), mlblTitleColor(), mlblLineColor(), mlblGridLineColor(), mlblTickLabelAttr(), mlblTickLabelColor() As Label
    Dim mrdoAutoScale(), mrdoUserDefine() As RadioButton
    Dim mchkGridLine(), mchkTickLabel() As CheckBox
    Dim mbtnCalcTick() As Button

    ''' <summary>
    ''' The arrays are built after InitializeComponent because the controls exist only after that
    ''' call. Each array must list the Y control before the X control, or settings would be loaded
    ''' into and saved from the wrong axis.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        mtxtTitle = New TextBox() {txtAxisYTitle, txtAxisXTitle}
        mtxtLineWidth = New TextBox() {txtAxisYLineWidth, txtAxisXLineWidth}
        mtxtGridLineWidth = New TextBox() {txtAxisYGridLineWidth, txtAxisXGridLineWidth}
        mtxtTickLabelFormat = New TextBox() {txtAxisYTickLabelFormat, txtAxisXTickLabelFormat}
        mlblTitleAttr = New Label() {lblAxisYTitleAttr, lblAxisXTitleAttr}
        mlblTitleColor = New Label() {lblAxisYTitleColor, lblAxisXTitleColor}
        mlblLineColor = New Label() {lblAxisYLineColor, lblAxisXLineColor}
        mlblGridLineColor = New Label() {lblAxisYGridLineColor, lblAxisXGridLineColor}
        mlblTickLabelAttr = New Label() {lblAxisYTickLabelAttr, lblAxisXTickLabelAttr}
        mlblTickLabelColor = New Label() {lblAxisYTickLabelColor, lblAxisXTickLabelColor}
        mrdoAutoScale = New RadioButton() {rdoAxisYAutoScale, rdoAxisXAutoScale}
        mrdoUserDefine = New RadioButton() {rdoAxisYUserDefine, rdoAxisXUserDefine}
        mchkGridLine = New CheckBox() {chkAxisYGridLine, chkAxisXGridLine}
        mchkTickLabel = New CheckBox() {chkAxisYTickLabel, chkAxisXTickLabel}
        mbtnCalcTick = New Button() {btnAxisYCalcTick, btnAxisXCalcTick}
    End Sub

    ''' <summary>
    ''' Copies one report's chart settings into the controls and working copies, then opens on the
    ''' tab given by tmpSelectedTabPageIndex (0 series, 1 Y axis, 2 X axis). Nothing is written back
    ''' here.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, _
                           ByVal tmpReportIndex As Integer, _
                           ByVal tmpSelectedTabPageIndex As Integer)
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil

        mIsOK = False
        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex

        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigGcf
            LoadAxis(.AxisY, 0)
            LoadAxis(.AxisX, 1)
            ' The field lists come first: reading them picks the first field for a column not
            ' chosen yet.
            cmbXFieldName.Text = Space(0)
            cmbYFieldName.Text = Space(0)
            tmpDBReportConfigUtil.ReadNumericFields2ComboBox(mGroupIndex, mReportIndex, cmbXFieldName)
            tmpDBReportConfigUtil.ReadNumericFields2ComboBox(mGroupIndex, mReportIndex, cmbYFieldName)
            ' A saved column name replaces the field the list read picked. If the saved name is
            ' empty, the list's pick stays as the default.
            If Len(.XYDataSeriesDef.XDataColumnName) > 0 Then cmbXFieldName.Text = .XYDataSeriesDef.XDataColumnName
            If Len(.XYDataSeriesDef.YDataColumnName) > 0 Then cmbYFieldName.Text = .XYDataSeriesDef.YDataColumnName
            With .XYDataSeriesDef
                ' ShapeID is used directly as the combo index, and SaveFormObj stores the index
                ' back. So the combo's item order must match the shape IDs, and CheckFormObj skips
                ' the size check at index 0.
                cmbSymbolShape.SelectedIndex = .Symbol.ShapeID
                txtSymbolSize.Text = .Symbol.Size
                chkFillColor.Checked = .Symbol.bFill
                lblFillColor.BackColor = .Symbol.Brush.Color
                chkBorder.Checked = .Symbol.bBolder
                lblBorderColor.BackColor = .Symbol.Pen.Color
                chkIsLine.Checked = .bLine
                txtLineWidth.Text = .LinePen.Width
                lblLineColor.BackColor = .LinePen.Color
                chkDataLabel.Checked = .bDataLabel
                ' Converted to a separate working copy so that edits in the font dialog leave the
                ' report's label untouched until OK.
                mDataLabelAttr = Label2TextAttr(.DataLabel)
                txtDataLabelFormat.Text = .DataLabel.FormatStyle
            End With
        End With
        ' Runs after all five text attributes are loaded, because it reads every one of them.
        ShowTextAttr()

        ' RefreshFormObj comes last so that the enabled states follow the loaded check boxes and
        ' radio buttons.
        TabControlMain.SelectedIndex = tmpSelectedTabPageIndex
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Fills one axis's controls (i = 0 for Y, 1 for X). Min, Max and the tick intervals go into
    ''' mTick rather than into any control, since only the tick dialog edits them.
    ''' </summary>
    Sub LoadAxis(ByVal tmpAxis As ChartReport.Axis, ByVal i As Integer)
        With tmpAxis
            mtxtTitle(i).Text = .Title.Text
            mTitleAttr(i) = Label2TextAttr(.Title)
            mtxtLineWidth(i).Text = .Pen.Width
            mlblLineColor(i).BackColor = .Pen.Color
            ' Any non-zero AutoScaleMode selects auto scale, and only 0 selects user-defined. For
            ' example, a stored 2 shows as auto, and SaveAxis then writes it back as 1.
            mrdoAutoScale(i).Checked = (.AutoScaleMode <> 0)
            mrdoUserDefine(i).Checked = (.AutoScaleMode = 0)
            mTick(i, 0) = .Min
            mTick(i, 1) = .Max
            mTick(i, 2) = .MajorTickInterval
            mTick(i, 3) = .MinorTickInterval
            mchkGridLine(i).Checked = .bGridLine
            mtxtGridLineWidth(i).Text = .GridPen.Width
            mlblGridLineColor(i).BackColor = .GridPen.Color
            mchkTickLabel(i).Checked = .bTickLabel
            mtxtTickLabelFormat(i).Text = .TickLabel.FormatStyle
            mTickLabelAttr(i) = Label2TextAttr(.TickLabel)
        End With
    End Sub

    ''' <summary>
    ''' Reverse of LoadAxis for axis i. It builds new Pen objects from the swatch colour and the
    ''' width text. Val turns non-numeric text into 0, and CheckFormObj checks the grid width only
    ''' when the grid line is on.
    ''' </summary>
    Sub SaveAxis(ByVal tmpAxis As ChartReport.Axis, ByVal i As Integer)
        With tmpAxis
            .Title.Text = mtxtTitle(i).Text
            TextAttr2Label(mTitleAttr(i), .Title)
            .Pen = New Pen(mlblLineColor(i).BackColor, CSng(Val(mtxtLineWidth(i).Text)))
            .AutoScaleMode = IIf(mrdoAutoScale(i).Checked, 1, 0)
            ' The tick values are written even when auto scale is selected, so a user-defined
            ' range survives a switch to auto and back.
            .Min = mTick(i, 0)
            .Max = mTick(i, 1)
            .MajorTickInterval = mTick(i, 2)
            .MinorTickInterval = mTick(i, 3)
            .bGridLine = mchkGridLine(i).Checked
            .GridPen = New Pen(mlblGridLineColor(i).BackColor, CSng(Val(mtxtGridLineWidth(i).Text)))
            .bTickLabel = mchkTickLabel(i).Checked
            .TickLabel.FormatStyle = Trim(mtxtTickLabelFormat(i).Text)
            TextAttr2Label(mTickLabelAttr(i), .TickLabel)
        End With
    End Sub

    ''' <summary>
    ''' A label's font, colour and alignment as the font dialog edits them, with a brush of its own
    ''' so that Cancel leaves the report's colour alone.
    ''' </summary>
    Function Label2TextAttr(ByVal tmpLabel As DrawUtil.Label) As DBReportConfigClassUtil.DBReportConfigTextAttr
        ' The alignment is turned into a letter by frmConfigDataSeries.AlignmentLetter and back by
        ' GetFontAlignment in TextAttr2Label. The two must stay inverse, or alignment would change
        ' on every OK.
        Label2TextAttr = New DBReportConfigClassUtil.DBReportConfigTextAttr
        With Label2TextAttr
            .Font = tmpLabel.Font
            .Brush = New SolidBrush(tmpLabel.Brush.Color)
            .Alignment = frmConfigDataSeries.AlignmentLetter(tmpLabel.Alignment)
        End With
    End Function

    ''' <summary>
    ''' Writes a working copy into the report's label. A fresh brush is created so that later edits
    ''' to the working copy cannot change the saved colour.
    ''' </summary>
    Sub TextAttr2Label(ByVal tmpTextAttr As DBReportConfigClassUtil.DBReportConfigTextAttr, ByVal tmpLabel As DrawUtil.Label)
        Dim tmpClassUtil As New DBReportConfigClassUtil
        tmpLabel.Font = tmpTextAttr.Font
        tmpLabel.Brush = New SolidBrush(tmpTextAttr.Brush.Color)
        tmpLabel.Alignment = tmpClassUtil.GetFontAlignment(tmpTextAttr.Alignment)
    End Sub

    ''' <summary>
    ''' Redraws the description text and colour swatch of all five text attributes from the working
    ''' copies. It runs after loading and after every font-dialog edit.
    ''' </summary>
    Sub ShowTextAttr()
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim i As Integer
        For i = 0 To 1
            mlblTitleAttr(i).Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mTitleAttr(i))
            mlblTitleColor(i).BackColor = mTitleAttr(i).Brush.Color
            mlblTickLabelAttr(i).Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mTickLabelAttr(i))
            mlblTickLabelColor(i).BackColor = mTickLabelAttr(i).Brush.Color
        Next
        lblDataLabelAttr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mDataLabelAttr)
        lblDataLabelColor.BackColor = mDataLabelAttr.Brush.Color
    End Sub

    ''' <summary>
    ''' Both columns are required and must differ; line and grid widths of at least 1, a symbol size
    ''' of at least 1 and, for a user-defined scale, a maximum above the minimum.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpMsgResult As MsgBoxResult
        Dim i As Integer
        Dim tmpAxisKey() As String = {"AxisY", "AxisX"}

        ' Checks run in tab order: series, then Y axis, then X axis. The first failure shows its
        ' message, switches to the tab holding the bad value, records the control in mFocusObj and
        ' returns False.
        CheckFormObj = False
        mFocusObj = Nothing
        If Len(Trim(cmbXFieldName.Text)) = 0 Or Len(Trim(cmbYFieldName.Text)) = 0 Then
            MLMsgBox(MsgBoxStyle.Critical, "msgReportAxisFieldNameIsEmpty", tmpMsgResult)
            TabControlMain.SelectedIndex = 0
            ' When both columns are empty, X is reported first.
            mFocusObj = IIf(Len(Trim(cmbXFieldName.Text)) = 0, cmbXFieldName, cmbYFieldName)
            Exit Function
        End If
        ' The comparison trims and ignores case, so " Price" and "PRICE" count as the same column.
        If UCase(Trim(cmbXFieldName.Text)) = UCase(Trim(cmbYFieldName.Text)) Then
            MLMsgBox(MsgBoxStyle.Critical, "msgReportAxisXYFieldNameIsSame", tmpMsgResult)
            TabControlMain.SelectedIndex = 0
            mFocusObj = cmbYFieldName
            Exit Function
        End If
        ' IsNumeric is tested first so that text like "3abc", which Val would read as 3, is
        ' rejected. Sizes below 1, such as "0.5", fail too.
        If cmbSymbolShape.SelectedIndex > 0 AndAlso (Not IsNumeric(txtSymbolSize.Text) OrElse Val(txtSymbolSize.Text) < 1) Then
            MLMsgBox(MsgBoxStyle.Critical, "msgSymbolSizeError", tmpMsgResult)
            TabControlMain.SelectedIndex = 0
            mFocusObj = txtSymbolSize
            Exit Function
        End If
        ' The line width matters only when a connecting line is drawn, so it is checked only then.
        If chkIsLine.Checked AndAlso (Not IsNumeric(txtLineWidth.Text) OrElse Val(txtLineWidth.Text) < 1) Then
            MLMsgBox(MsgBoxStyle.Critical, "msgLineWidthError", tmpMsgResult)
            TabControlMain.SelectedIndex = 0
            mFocusObj = txtLineWidth
            Exit Function
        End If
        ' The ElseIf chain reports at most one problem per axis. The message key is built from the
        ' axis name, for example "msgAxisXLineWidthError", and tab i + 1 maps Y to tab 1 and X to
        ' tab 2.
        For i = 0 To 1
            If Not IsNumeric(mtxtLineWidth(i).Text) OrElse Val(mtxtLineWidth(i).Text) < 1 Then
                MLMsgBox(MsgBoxStyle.Critical, "msg" & tmpAxisKey(i) & "LineWidthError", tmpMsgResult)
                mFocusObj = mtxtLineWidth(i)
            ElseIf mchkGridLine(i).Checked AndAlso (Not IsNumeric(mtxtGridLineWidth(i).Text) OrElse Val(mtxtGridLineWidth(i).Text) < 1) Then
                MLMsgBox(MsgBoxStyle.Critical, "msg" & tmpAxisKey(i) & "TickLineWidthError", tmpMsgResult)
                mFocusObj = mtxtGridLineWidth(i)
            ElseIf mrdoUserDefine(i).Checked AndAlso mTick(i, 1) <= mTick(i, 0) Then
                MLMsgBox(MsgBoxStyle.Critical, "msgMinMaxError", tmpMsgResult)
                mFocusObj = mbtnCalcTick(i)
            End If
            If mFocusObj IsNot Nothing Then
                TabControlMain.SelectedIndex = i + 1
                Exit Function
            End If
        Next
        CheckFormObj = True
    End Function

    ''' <summary>
    ''' Writes every control and working copy into the report without validating anything, so
    ''' CheckFormObj must pass first, as btnOK_Click ensures. Column names are stored trimmed.
    ''' </summary>
    Public Sub SaveFormObj()
        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigGcf
            SaveAxis(.AxisY, 0)
            SaveAxis(.AxisX, 1)
            With .XYDataSeriesDef
                .XDataColumnName = Trim(cmbXFieldName.Text)
                .YDataColumnName = Trim(cmbYFieldName.Text)
                .Symbol.ShapeID = cmbSymbolShape.SelectedIndex
                .Symbol.Size = Val(txtSymbolSize.Text)
                .Symbol.bFill = chkFillColor.Checked
                .Symbol.Brush = New SolidBrush(lblFillColor.BackColor)
                .Symbol.bBolder = chkBorder.Checked
                ' The border pen keeps its current width; this form edits only its colour.
                .Symbol.Pen = New Pen(lblBorderColor.BackColor, .Symbol.Pen.Width)
                .bLine = chkIsLine.Checked
                ' A disabled width box is still saved. Val returns 0 for text that isn't a number,
                ' and that is accepted here because the check runs only when the line is on.
                .LinePen = New Pen(lblLineColor.BackColor, CSng(Val(txtLineWidth.Text)))
                .bDataLabel = chkDataLabel.Checked
                TextAttr2Label(mDataLabelAttr, .DataLabel)
                .DataLabel.FormatStyle = Trim(txtDataLabelFormat.Text)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Enables each dependent control only while its check box or user-defined radio is on. The
    ''' values of disabled controls are kept and still saved.
    ''' </summary>
    Sub RefreshFormObj()
        Dim i As Integer
        btnFillColor.Enabled = chkFillColor.Checked
        btnBorderColor.Enabled = chkBorder.Checked
        txtLineWidth.Enabled = chkIsLine.Checked
        btnLineColor.Enabled = chkIsLine.Checked
        btnDataLabelAttr.Enabled = chkDataLabel.Checked
        txtDataLabelFormat.Enabled = chkDataLabel.Checked
        btnDataLabelFormat.Enabled = chkDataLabel.Checked
        For i = 0 To 1
            mbtnCalcTick(i).Enabled = mrdoUserDefine(i).Checked
            mtxtGridLineWidth(i).Enabled = mchkGridLine(i).Checked
            mtxtTickLabelFormat(i).Enabled = mchkTickLabel(i).Checked
        Next
        btnAxisYGridLineColor.Enabled = chkAxisYGridLine.Checked
        btnAxisXGridLineColor.Enabled = chkAxisXGridLine.Checked
        btnAxisYTickLabelFormat.Enabled = chkAxisYTickLabel.Checked
        btnAxisXTickLabelFormat.Enabled = chkAxisXTickLabel.Checked
        btnAxisYTickLabelAttr.Enabled = chkAxisYTickLabel.Checked
        btnAxisXTickLabelAttr.Enabled = chkAxisXTickLabel.Checked
    End Sub

    ''' <summary>
    ''' Re-evaluates the enabled states whenever one of the listed check boxes or user-defined
    ''' radios changes.
    ''' </summary>
    Private Sub Settings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFillColor.CheckedChanged, chkBorder.CheckedChanged, chkIsLine.CheckedChanged, chkDataLabel.CheckedChanged, _
            chkAxisYGridLine.CheckedChanged, chkAxisXGridLine.CheckedChanged, chkAxisYTickLabel.CheckedChanged, chkAxisXTickLabel.CheckedChanged, rdoAxisYUserDefine.CheckedChanged, rdoAxisXUserDefine.CheckedChanged
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Re-reads the numeric field lists into both combos. Unlike LoadFormObj, it does not blank
    ''' their text first.
    ''' </summary>
    Private Sub btnSelectField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectField.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        tmpDBReportConfigUtil.ReadNumericFields2ComboBox(mGroupIndex, mReportIndex, cmbXFieldName)
        tmpDBReportConfigUtil.ReadNumericFields2ComboBox(mGroupIndex, mReportIndex, cmbYFieldName)
    End Sub

    ''' <summary>
    ''' Each colour lives only in its swatch label's BackColor until SaveFormObj reads it. Case Else
    ''' catches the X grid button, so any button added to Handles without its own case would edit
    ''' that swatch. Cancelling the dialog leaves the swatch unchanged.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFillColor.Click, btnBorderColor.Click, btnLineColor.Click, _
            btnAxisYLineColor.Click, btnAxisXLineColor.Click, btnAxisYGridLineColor.Click, btnAxisXGridLineColor.Click
        Dim tmpLabel As Label
        Select Case True
            Case sender Is btnFillColor : tmpLabel = lblFillColor
            Case sender Is btnBorderColor : tmpLabel = lblBorderColor
            Case sender Is btnLineColor : tmpLabel = lblLineColor
            Case sender Is btnAxisYLineColor : tmpLabel = lblAxisYLineColor
            Case sender Is btnAxisXLineColor : tmpLabel = lblAxisXLineColor
            Case sender Is btnAxisYGridLineColor : tmpLabel = lblAxisYGridLineColor
            Case Else : tmpLabel = lblAxisXGridLineColor
        End Select
        ColorDialog1.Color = tmpLabel.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then tmpLabel.BackColor = ColorDialog1.Color
    End Sub

    ''' <summary>
    ''' The working copy chosen by the sender is edited, and ShowTextAttr then redraws all five
    ''' descriptions. Case Else stands for the X tick label button.
    ''' </summary>
    Private Sub btnTextAttr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataLabelAttr.Click, _
            btnAxisYTitleAttr.Click, btnAxisXTitleAttr.Click, btnAxisYTickLabelAttr.Click, btnAxisXTickLabelAttr.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Select Case True
            Case sender Is btnDataLabelAttr : tmpDBReportConfigUtil.EditTextAtrr(mDataLabelAttr)
            Case sender Is btnAxisYTitleAttr : tmpDBReportConfigUtil.EditTextAtrr(mTitleAttr(0))
            Case sender Is btnAxisXTitleAttr : tmpDBReportConfigUtil.EditTextAtrr(mTitleAttr(1))
            Case sender Is btnAxisYTickLabelAttr : tmpDBReportConfigUtil.EditTextAtrr(mTickLabelAttr(0))
            Case Else : tmpDBReportConfigUtil.EditTextAtrr(mTickLabelAttr(1))
        End Select
        ShowTextAttr()
    End Sub

    Private Sub btnFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataLabelFormat.Click, btnAxisYTickLabelFormat.Click, btnAxisXTickLabelFormat.Click
        ' Defaults to the data label format box; the two If lines switch to an axis box for the
        ' axis buttons.
        Dim tmpTextBox As TextBox = txtDataLabelFormat
        Dim tmpfrmSelectFormat As New frmSelectFormat
        If sender Is btnAxisYTickLabelFormat Then tmpTextBox = txtAxisYTickLabelFormat
        If sender Is btnAxisXTickLabelFormat Then tmpTextBox = txtAxisXTickLabelFormat
        With tmpfrmSelectFormat
            ' The format dialog opens on the "Numeric" category with the current trimmed code, and
            ' the box changes only if that dialog reports OK.
            .LoadFormObj("Numeric", Trim(tmpTextBox.Text))
            .ShowDialog()
            If .mIsOK Then tmpTextBox.Text = .lblFormatCode.Text
        End With
    End Sub

    Private Sub btnCalcTick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAxisYCalcTick.Click, btnAxisXCalcTick.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        ' Index 0 is the Y axis and 1 the X axis. EditTick works on the four mTick entries of that
        ' axis, and they reach the report only through SaveAxis.
        Dim i As Integer = IIf(sender Is btnAxisYCalcTick, 0, 1)
        tmpDBReportConfigUtil.EditTick(mTick(i, 0), mTick(i, 1), mTick(i, 2), mTick(i, 3))
    End Sub

    ''' <summary>
    ''' On success it marks the whole configuration modified and enables the Save menu. On failure
    ''' DialogResult stays unset, so the form remains open with focus on the offending control.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() Then
            SaveFormObj()
            mIsOK = True
            Me.DialogResult = DialogResult.OK
            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
            If mFocusObj IsNot Nothing Then mFocusObj.Focus()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No settings are written, and the working copies and control values are simply dropped.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmConfigGcf_XY_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling the event stops the default help behaviour of the title-bar help button after
        ' the topic is shown.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Pressing F1 opens the same help topic as the title-bar button.
    ''' </summary>
    Private Sub frmConfigGcf_XY_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
