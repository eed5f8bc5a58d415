''' <summary>
''' The query objects of the main form's query strips: field filters, text-filter variables and
''' the date-time pickers.
''' </summary>
Public Module QueryForFormUtil

    ''' <summary>
    ''' One field filter: [FieldName] Op FieldData, joined to the others with PrefixOp.
    ''' </summary>
    Public Class QueryFieldDataDef
        Public FieldName As String
        ''' <summary>
        ''' C or TEXT text, D or DATETIME date, anything else numeric.
        ''' </summary>
        Public FieldType As String
        Public DataLength As Integer
        ''' <summary>
        ''' The starting value, or the macro {NewValue}: the field's value in the newest record.
        ''' </summary>
        Public InitValueOrMarco As String
        Public FieldData As String
        Public FieldPromptMsg As String
        Public PrefixOp As String
        Public Op As String
        Public IsEnabled As Boolean
        Public RuntimeDefaultChecked As Boolean
        ''' <summary>
        ''' True ({AutoList}) fills aFieldDataList with the field's distinct values.
        ''' </summary>
        Public bAutoCollectFieldDataList As Boolean
        Public aFieldDataList() As String

        Public Function Copy() As QueryFieldDataDef
            Dim tmpQueryFieldDataDef As New QueryFieldDataDef
            With tmpQueryFieldDataDef
                .FieldName = Me.FieldName
                .FieldType = Me.FieldType
                .DataLength = Me.DataLength
                .InitValueOrMarco = Me.InitValueOrMarco
                .FieldData = Me.FieldData
                .FieldPromptMsg = Me.FieldPromptMsg
                .PrefixOp = Me.PrefixOp
                .Op = Me.Op
                .IsEnabled = Me.IsEnabled
                .RuntimeDefaultChecked = Me.RuntimeDefaultChecked
                .bAutoCollectFieldDataList = Me.bAutoCollectFieldDataList
                If Not IsNothing(Me.aFieldDataList) Then .aFieldDataList = CType(Me.aFieldDataList.Clone(), String())
            End With
            Return tmpQueryFieldDataDef
        End Function

        ''' <summary>
        ''' Sets FieldData from InitValueOrMarco and returns it. {NewValue} reads the field in the
        ''' report's table, ordered by the key date-time field, and takes the last row; with no
        ''' data it gives an empty value (no filter).
        ''' </summary>
        Public Function FindInitFieldData(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport) As String
            Dim tmpDataTable As DataTable
            Dim tmpSQLCommandStr As String

            Me.FieldData = Me.InitValueOrMarco
            If UCase(Trim(Me.InitValueOrMarco)) = "{NEWVALUE}" Then
                Me.FieldData = Space(0)
                tmpSQLCommandStr = "SELECT " & FieldNameStr(tmpReport, Me.FieldName) & " FROM " & TableNameStr(tmpReport)
                If tmpReport.DateTimeDef.KeyDateTimeFieldName.Length > 0 Then
                    tmpSQLCommandStr = tmpSQLCommandStr & " ORDER BY " & FieldNameStr(tmpReport, tmpReport.DateTimeDef.KeyDateTimeFieldName)
                End If
                tmpDataTable = ReadReportDataTable(tmpReport, tmpSQLCommandStr)
                If IsNothing(tmpDataTable) = False AndAlso tmpDataTable.Rows.Count > 0 Then
                    Me.FieldData = FieldValueStr(tmpDataTable.Rows(tmpDataTable.Rows.Count - 1).Item(0))
                End If
            End If
            Return Me.FieldData
        End Function

        ''' <summary>
        ''' With bAutoCollectFieldDataList, replaces aFieldDataList with the distinct values of the
        ''' field in the report's table. A list that cannot be read is left as it was.
        ''' </summary>
        Public Sub mkAutoFieldDataList(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport)
            Dim tmpDataTable As DataTable
            Dim tmpFieldNameStr As String
            Dim i As Integer

            If Me.bAutoCollectFieldDataList = False Then Exit Sub

            tmpFieldNameStr = FieldNameStr(tmpReport, Me.FieldName)
            tmpDataTable = ReadReportDataTable(tmpReport, "SELECT DISTINCT " & tmpFieldNameStr & " FROM " & TableNameStr(tmpReport) & " ORDER BY " & tmpFieldNameStr)
            If IsNothing(tmpDataTable) Then Exit Sub

            ReDim Me.aFieldDataList(tmpDataTable.Rows.Count - 1)
            For i = 0 To tmpDataTable.Rows.Count - 1
                Me.aFieldDataList(i) = FieldValueStr(tmpDataTable.Rows(i).Item(0))
            Next
        End Sub

        ''' <summary>
        ''' Fills field strip tmpIndex (1 to 3): toggle (Tag YES/NO, image 1/0), prompt, operator
        ''' and value list, and shows the strip. The value list starts with the no-filter entry.
        ''' </summary>
        Public Sub mkToolStripQueryFieldDataButtons(ByVal tmpToolStrip As ToolStrip, ByVal tmpIndex As Integer, ByVal tmpImageList As ImageList)
            With tmpToolStrip.Items("chkEnableQueryField" & tmpIndex)
                If Me.IsEnabled = True Then
                    .Image = tmpImageList.Images.Item(1)
                    .Tag = "YES"
                Else
                    .Image = tmpImageList.Images.Item(0)
                    .Tag = "NO"
                End If
            End With

            tmpToolStrip.Items("ToolStriplblQueryFieldPromptMsg" & tmpIndex).Text = Me.FieldPromptMsg

            With CType(tmpToolStrip.Items("ToolStripcmbQueryFieldOp" & tmpIndex), ToolStripComboBox)
                .Items.Clear()
                .Items.AddRange(New String() {"=", "<>", ">", ">=", "<", "<="})
                .Text = Me.Op
            End With

            With CType(tmpToolStrip.Items("ToolStripcmbQueryFieldData" & tmpIndex), ToolStripComboBox)
                .Items.Clear()
                If DBReportGlobal.gLanguage = 1 Then
                    .Items.Add("<無>")
                Else
                    .Items.Add("<NONE>")
                End If
                If Not IsNothing(Me.aFieldDataList) Then .Items.AddRange(Me.aFieldDataList)
                If Me.DataLength > 0 Then .MaxLength = Me.DataLength
                .Text = Me.FieldData
            End With

            tmpToolStrip.Visible = True
        End Sub

        ''' <summary>
        ''' Reads strip tmpIndex back into IsEnabled, Op and FieldData.
        ''' </summary>
        Public Sub SaveToolStripFieldDataButtons(ByVal tmpToolStrip As ToolStrip, ByVal tmpIndex As Integer)
            Me.IsEnabled = (CStr(tmpToolStrip.Items("chkEnableQueryField" & tmpIndex).Tag) = "YES")
            Me.Op = Trim(tmpToolStrip.Items("ToolStripcmbQueryFieldOp" & tmpIndex).Text)
            Me.FieldData = Trim(tmpToolStrip.Items("ToolStripcmbQueryFieldData" & tmpIndex).Text)
        End Sub
    End Class

    ''' <summary>
    ''' One variable {Name} of the text filter; its Content replaces the placeholder.
    ''' </summary>
    Public Class QueryVariable
        Public Name As String
        ''' <summary>
        ''' C text, N number, D or DATETIME date, F field name.
        ''' </summary>
        Public Type As String
        Public InitValue As String
        Public Content As String
        Public Length As Integer
        Public PromptText As String
        ''' <summary>
        ''' TEXT, or COMBOBOX / COMBOX / SIMPLECOMBOBOX for a list.
        ''' </summary>
        Public UIControl As String
        ''' <summary>
        ''' The list items of a combo box, joined with ":".
        ''' </summary>
        Public Style As String
        Public bMustInput As Boolean
        Public EmptyErrorMessage As String
        Public IsDisabled As Boolean

        Private maItemList() As String

        Public Function FindInitFieldData(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport) As String
            If IsNothing(Me.InitValue) Then Return Space(0)
            Return Me.InitValue
        End Function

        Public Sub mkAutoFieldDataList(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport)
            maItemList = Nothing
            If Len(Me.Style) > 0 Then maItemList = Split(Me.Style, ":")
        End Sub

        ''' <summary>
        ''' Fills the combo box with the list items: an editable drop-down, or with
        ''' tmpIsSimpleComboBox a simple combo box.
        ''' </summary>
        Public Sub mkToolStripQueryTextComboBoxButtons(ByVal tmpComboBox As ToolStripComboBox, ByVal tmpIsSimpleComboBox As Boolean)
            tmpComboBox.Items.Clear()
            If Not IsNothing(maItemList) Then tmpComboBox.Items.AddRange(maItemList)
            If tmpIsSimpleComboBox = True Then
                tmpComboBox.DropDownStyle = ComboBoxStyle.Simple
            Else
                tmpComboBox.DropDownStyle = ComboBoxStyle.DropDown
            End If
            If Me.Length > 0 Then tmpComboBox.MaxLength = Me.Length
        End Sub

        Public Sub SaveToolStripQueryTextButtons(ByVal tmpToolStrip As ToolStrip, ByVal tmpItemName As String)
            Me.Content = tmpToolStrip.Items(tmpItemName).Text
        End Sub
    End Class

    ''' <summary>
    ''' Binds a clsQueryDateTimeDef to six combo boxes of a date-time strip. The date combos stand
    ''' at items tmpDateItemIndex, +2 and +4 in DateOrderType's order (0 MM/dd/yyyy, 1
    ''' dd/MM/yyyy, 2 yyyy/MM/dd), the hour, minute and second combos at tmpTimeItemIndex, +2 and
    ''' +4; the item before each combo is its separator. IsTaiwanYear shows the year less 1911.
    ''' </summary>
    Public Class QueryDateTimeDefForForm
        Public Sub mkToolStripQueryDateTimeButtons(ByVal tmpQueryDateTimeDef As clsQueryDateTimeDef, ByVal tmpDateOrderType As Integer, ByVal tmpIsTaiwanYear As Boolean, ByVal tmpToolStrip As ToolStrip, ByVal tmpToolTip As ToolTip, ByVal tmpDateItemIndex As Integer, ByVal tmpTimeItemIndex As Integer)
            Dim tmpaField() As clsQueryDateTimeFieldDef = GetFields(tmpQueryDateTimeDef)
            Dim tmpaPart() As Integer = GetPartOrder(tmpDateOrderType)
            Dim tmpaMin() As Integer = {0, 1, 1, 0, 0, 0}
            Dim tmpaMax() As Integer = {0, 12, 31, 23, 59, 59}
            Dim tmpComboBox As ToolStripComboBox
            Dim tmpItemIndex As Integer
            Dim tmpIsShown As Boolean
            Dim tmpIsAnyShown As Boolean = False
            Dim tmpYearOffset As Integer = IIf(tmpIsTaiwanYear, 1911, 0)
            Dim i As Integer, j As Integer

            For i = 0 To 5
                tmpItemIndex = GetItemIndex(i, tmpDateItemIndex, tmpTimeItemIndex)
                tmpComboBox = CType(tmpToolStrip.Items(tmpItemIndex), ToolStripComboBox)
                With tmpaField(tmpaPart(i))
                    tmpComboBox.Items.Clear()
                    If tmpaPart(i) = 0 Then
                        For j = .Value - 20 To .Value + 10
                            tmpComboBox.Items.Add(CStr(j - tmpYearOffset))
                        Next
                        tmpComboBox.Text = CStr(.Value - tmpYearOffset)
                    Else
                        For j = tmpaMin(tmpaPart(i)) To tmpaMax(tmpaPart(i))
                            tmpComboBox.Items.Add(Format(j, "00"))
                        Next
                        tmpComboBox.Text = Format(.Value, "00")
                    End If
                    tmpIsShown = Not .IsHide
                    tmpComboBox.Visible = tmpIsShown
                    tmpComboBox.Enabled = Not .IsFixed
                End With
                If i > 0 Then tmpToolStrip.Items(tmpItemIndex - 1).Visible = tmpIsShown And tmpIsAnyShown
                tmpIsAnyShown = tmpIsAnyShown Or tmpIsShown
            Next
        End Sub

        ''' <summary>
        ''' Reads the shown combo boxes into the parts' Values; hidden parts keep theirs. Returns
        ''' False, with a message and no part changed, when the text is not a date-time that exists.
        ''' </summary>
        Public Function SaveToolStripQueryDateTimeButtons(ByVal tmpQueryDateTimeDef As clsQueryDateTimeDef, ByVal tmpDateOrderType As Integer, ByVal tmpIsTaiwanYear As Boolean, ByVal tmpToolStrip As ToolStrip, ByVal tmpDateItemIndex As Integer, ByVal tmpTimeItemIndex As Integer) As Boolean
            Dim tmpaField() As clsQueryDateTimeFieldDef = GetFields(tmpQueryDateTimeDef)
            Dim tmpaPart() As Integer = GetPartOrder(tmpDateOrderType)
            Dim tmpaValue(5) As Integer
            Dim tmpText As String
            Dim tmpDateTimeStr As String = Space(0)
            Dim tmpMsgBoxResult As MsgBoxResult
            Dim i As Integer

            For i = 0 To 5
                tmpText = Trim(tmpToolStrip.Items(GetItemIndex(i, tmpDateItemIndex, tmpTimeItemIndex)).Text)
                tmpDateTimeStr = tmpDateTimeStr & tmpText & IIf(i < 5, " ", "")
                If tmpaField(tmpaPart(i)).IsHide Then
                    tmpaValue(tmpaPart(i)) = tmpaField(tmpaPart(i)).Value
                ElseIf Integer.TryParse(tmpText, tmpaValue(tmpaPart(i))) = False Then
                    GoTo InvalidInput
                ElseIf tmpaPart(i) = 0 And tmpIsTaiwanYear Then
                    tmpaValue(0) = tmpaValue(0) + 1911
                End If
            Next

            If tmpaValue(0) < 1 Or tmpaValue(0) > 9999 Or tmpaValue(1) < 1 Or tmpaValue(1) > 12 Then GoTo InvalidInput
            If tmpaValue(2) < 1 Or tmpaValue(2) > Date.DaysInMonth(tmpaValue(0), tmpaValue(1)) Then GoTo InvalidInput
            If tmpaValue(3) < 0 Or tmpaValue(3) > 23 Or tmpaValue(4) < 0 Or tmpaValue(4) > 59 Or tmpaValue(5) < 0 Or tmpaValue(5) > 59 Then GoTo InvalidInput

            For i = 0 To 5
                tmpaField(i).Value = tmpaValue(i)
            Next
            Return True

InvalidInput:
            MLDNetUtil.MLMsgBox(MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "msgInvalidDateTime", tmpMsgBoxResult, Trim(tmpDateTimeStr))
            Return False
        End Function

        Private Function GetFields(ByVal tmpQueryDateTimeDef As clsQueryDateTimeDef) As clsQueryDateTimeFieldDef()
            With tmpQueryDateTimeDef
                Return New clsQueryDateTimeFieldDef() {.Year, .Month, .Day, .Hour, .Miniute, .Second}
            End With
        End Function

        ''' <summary>
        ''' The part (0 year … 5 second) shown in each of the six combo boxes.
        ''' </summary>
        Private Function GetPartOrder(ByVal tmpDateOrderType As Integer) As Integer()
            Select Case tmpDateOrderType
                Case 1
                    Return New Integer() {2, 1, 0, 3, 4, 5}
                Case 2
                    Return New Integer() {0, 1, 2, 3, 4, 5}
                Case Else
                    Return New Integer() {1, 2, 0, 3, 4, 5}
            End Select
        End Function

        Private Function GetItemIndex(ByVal i As Integer, ByVal tmpDateItemIndex As Integer, ByVal tmpTimeItemIndex As Integer) As Integer
            If i < 3 Then Return tmpDateItemIndex + 2 * i
            Return tmpTimeItemIndex + 2 * (i - 3)
        End Function
    End Class

    Private Function FieldNameStr(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpFieldName As String) As String
        If tmpReport.DataSource.IsNoFieldNameDelimiter Then Return tmpFieldName
        Return "[" & tmpFieldName & "]"
    End Function

    Private Function TableNameStr(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport) As String
        If tmpReport.DataSource.IsNoTableNameDelimiter Then Return tmpReport.DataSource.SelectFromStr
        Return "[" & tmpReport.DataSource.SelectFromStr & "]"
    End Function

    ''' <summary>
    ''' A date as yyyy/MM/dd HH:mm:ss, the form the filters read; other values as text.
    ''' </summary>
    Private Function FieldValueStr(ByVal tmpValue As Object) As String
        If TypeOf tmpValue Is Date Then Return CDate(tmpValue).ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Return tmpValue.ToString()
    End Function

    ''' <summary>
    ''' Runs a SELECT on the report's data source, through a connection of its own that the fill
    ''' opens and closes. Nothing when the command fails.
    ''' </summary>
    Private Function ReadReportDataTable(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpSQLCommandStr As String) As DataTable
        Dim tmpDataTable As New DataTable

        Try
            Dim tmpOleDbDataAdapter As New OleDb.OleDbDataAdapter(tmpSQLCommandStr, New OleDb.OleDbConnection(tmpReport.DataSource.ConnectString))
            tmpOleDbDataAdapter.Fill(tmpDataTable)
        Catch ex As Exception
            Return Nothing
        End Try
        Return tmpDataTable
    End Function
End Module
