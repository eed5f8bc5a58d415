' Builds the label/value rows that show a report's settings, and handles the form's File, Help,
' data-column and data-series menu commands. The two mk...ToDataTable functions read the report
' picked by mSelectedGroupIndex and mSelectedReportIndex from the shared gDBReportConfig tree.
' They emit each setting through AddNewRowInItemValueDataTable, so the caller's table must already
' have "Item" and "Value" columns. The File handlers share one pattern: if gIsModified is set, ask
' whether to save first, and let Cancel abort the command. The data-column and data-series
' handlers call a DBReportConfigUtil editor and, when it reports success, rebuild the tree nodes
' under mSelectedNode.
Option Strict Off
Option Explicit On

Imports System.Resources
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 把報表的所有 Query 設定放入指定的 DataTable
    ''' </summary>
    Public Function mkReportQuerySettingsByReportToDataTable(ByRef tmpDataTable As DataTable, Optional ByVal tmpQueryType As String = "ALL") As Boolean
        Dim tmpADataTable As New DataTable
        Dim tmpAQueryTextVariableDef As DBReportConfigClassUtil.QueryTextVariableDef
        Dim i As Integer
        Dim tmpAItem As String

        ' The New DataTable created in the declaration is dropped here: all later rows go into the
        ' caller's own table object, and only its rows are replaced, not its columns.
        tmpADataTable = tmpDataTable
        ' Clear removes the previous rows but keeps the column schema, so the "Item"/"Value"
        ' columns the caller set up survive repeated calls.
        tmpADataTable.Clear()
        Dim tmpAReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo
        ' Both selection indexes must point at an existing group and report; nothing in this
        ' function checks them before indexing.
        tmpAReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(mSelectedGroupIndex).aDBReport(mSelectedReportIndex)

        ' Header rows such as "DateTimeQuery" carry an empty value and appear only for "ALL"; a
        ' single-section request such as "FIELDQUERY2" returns that section's rows with no header.
        ' The comparison uses UCase, so the type argument is case-insensitive, and an unrecognised
        ' type leaves the table empty while still returning True.
        If UCase(tmpQueryType) = "ALL" Then
            AddNewRowInItemValueDataTable(tmpADataTable, "DateTimeQuery", "")
        End If
        If UCase(tmpQueryType) = "ALL" Or UCase(tmpQueryType) = "DATETIMEQUERY" Then
            ' The mode number is appended to a text key, so mode 1 looks up
            ' "strfdDateTimeQuery_1"; adding a new mode needs a matching text entry.
            AddNewRowInItemValueDataTable(tmpADataTable, "DateTimeQueryMode", MLText("strfdDateTimeQuery_" & tmpAReportInfo.DateTimeQueryMode, False))
            ' Exactly one style row holds a value for each mode: neither for 0, From/To for 1,
            ' Select for 2. Both rows are still emitted for 0 to 2 so the section has a fixed
            ' shape; any other mode value emits neither style row.
            Select Case tmpAReportInfo.DateTimeQueryMode
                Case 0  '無
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeFromToStyle", "")
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeSelectStyle", "")
                Case 1  '起迄
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeFromToStyle", MLText("strValFromToStyle_" & tmpAReportInfo.QueryDateTimeFromToStyle, False))
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeSelectStyle", "")
                Case 2  '點選
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeFromToStyle", "")
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeSelectStyle", MLText("strValSelectStyle_" & tmpAReportInfo.QueryDateTimeSelectStyle, False))
            End Select
            ' With Option Strict Off, non-string members such as the init mode are converted
            ' implicitly to String when passed as the value argument.
            AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeInitValueMode", tmpAReportInfo.QueryDateTimeInitValueMode)
            AddNewRowInItemValueDataTable(tmpADataTable, "QueryDateTimeFieldName", tmpAReportInfo.QueryDateTimeFieldName)
        End If
        If UCase(tmpQueryType) = "ALL" Then
            AddNewRowInItemValueDataTable(tmpADataTable, "FieldQuery", "")
        End If
        ' The three field-query sections map to QueryaDataField elements 0, 1 and 2 in turn, each
        ' producing one heading row plus six field rows.
        If UCase(tmpQueryType) = "ALL" Or UCase(tmpQueryType) = "FIELDQUERY1" Then
            AddNewRowInItemValueDataTable(tmpADataTable, "FieldQuery1", "")
            ' A missing array and a missing element both produce the same six rows with empty
            ' values, so the row layout does not depend on how much of the array is filled.
            If tmpAReportInfo.QueryaDataField Is Nothing Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            ElseIf tmpAReportInfo.QueryaDataField(0) Is Nothing Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            Else
                ' Numeric and Boolean members are turned into text by implicit conversion here, so
                ' a Boolean flag shows as "True" or "False".
                With tmpAReportInfo.QueryaDataField(0)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", .FieldName)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", .FieldType)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", .DataLength)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", .InitValueOrMarco)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", .FieldPromptMsg)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", .bAutoCollectFieldDataList)
                End With
            End If
        End If
        If UCase(tmpQueryType) = "ALL" Or UCase(tmpQueryType) = "FIELDQUERY2" Then
            AddNewRowInItemValueDataTable(tmpADataTable, "FieldQuery2", "")
            If tmpAReportInfo.QueryaDataField Is Nothing Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            ElseIf tmpAReportInfo.QueryaDataField.Length < 2 Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            ElseIf tmpAReportInfo.QueryaDataField(1) Is Nothing Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            Else
                With tmpAReportInfo.QueryaDataField(1)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", .FieldName)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", .FieldType)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", .DataLength)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", .InitValueOrMarco)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", .FieldPromptMsg)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", .bAutoCollectFieldDataList)
                End With
            End If
        End If

        If UCase(tmpQueryType) = "ALL" Or UCase(tmpQueryType) = "FIELDQUERY3" Then
            AddNewRowInItemValueDataTable(tmpADataTable, "FieldQuery3", "")
            If tmpAReportInfo.QueryaDataField Is Nothing Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            ElseIf tmpAReportInfo.QueryaDataField.Length < 3 Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            ElseIf tmpAReportInfo.QueryaDataField(2) Is Nothing Then
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", "")
                AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", "")
            Else
                With tmpAReportInfo.QueryaDataField(2)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldName", .FieldName)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldType", .FieldType)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldInputFieldWidth", .DataLength)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldDefaultValue", .InitValueOrMarco)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldPromptText", .FieldPromptMsg)
                    AddNewRowInItemValueDataTable(tmpADataTable, "QueryFieldAutoCollectFieldDataList", .bAutoCollectFieldDataList)
                End With
            End If
        End If
        If UCase(tmpQueryType) = "ALL" Then
            AddNewRowInItemValueDataTable(tmpADataTable, "TextQuery", "")
        End If
        ' For "ALL" with a date mode of 0 to 2, the row count is 1+5 (date) + 1+3×7 (fields) +
        ' 1+1+4×9 (text) = 66.
        If UCase(tmpQueryType) = "ALL" Or UCase(tmpQueryType) = "TEXTQUERY" Then
            AddNewRowInItemValueDataTable(tmpADataTable, "TextQueryString", tmpAReportInfo.QueryTextFilterStr)
            ' Exactly four text-query variables are always listed, whatever the length of
            ' aQueryTextVariableDef; entries beyond the fourth are never shown.
            For i = 1 To 4
                ' The variable row's value is the placeholder text, so i = 3 gives "{3}", while
                ' the definition for it is read from index i - 1 = 2.
                AddNewRowInItemValueDataTable(tmpADataTable, "VariableName", "{" & CStr(i) & "}")
                If tmpAReportInfo.aQueryTextVariableDef Is Nothing Then
                    tmpAItem = ""
                    AddNewRowInItemValueDataTable(tmpADataTable, "PromptText", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "DataType", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "Length", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "UIControl", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "InitValue", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "ListItems", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "IsMustKeyIn", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "ErrorMessage", tmpAItem)
                ElseIf tmpAReportInfo.aQueryTextVariableDef.Length < i Then
                    tmpAItem = ""
                    AddNewRowInItemValueDataTable(tmpADataTable, "PromptText", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "DataType", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "Length", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "UIControl", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "InitValue", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "ListItems", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "IsMustKeyIn", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "ErrorMessage", tmpAItem)
                ElseIf tmpAReportInfo.aQueryTextVariableDef(i - 1) Is Nothing Then
                    tmpAItem = ""
                    AddNewRowInItemValueDataTable(tmpADataTable, "PromptText", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "DataType", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "Length", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "UIControl", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "InitValue", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "ListItems", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "IsMustKeyIn", tmpAItem)
                    AddNewRowInItemValueDataTable(tmpADataTable, "ErrorMessage", tmpAItem)
                Else
                    ' The definition is copied to a local variable first so the With block can
                    ' reach both its own members and the nested QueryFieldDataDef members.
                    tmpAQueryTextVariableDef = tmpAReportInfo.aQueryTextVariableDef(i - 1)
                    With tmpAQueryTextVariableDef
                        AddNewRowInItemValueDataTable(tmpADataTable, "PromptText", .QueryFieldDataDef.FieldPromptMsg)
                        AddNewRowInItemValueDataTable(tmpADataTable, "DataType", .QueryFieldDataDef.FieldType)
                        AddNewRowInItemValueDataTable(tmpADataTable, "Length", .QueryFieldDataDef.DataLength)
                        AddNewRowInItemValueDataTable(tmpADataTable, "UIControl", .UIControl)
                        AddNewRowInItemValueDataTable(tmpADataTable, "InitValue", .QueryFieldDataDef.InitValueOrMarco)
                        ' The "ListItems" row is filled from the definition's Style member.
                        AddNewRowInItemValueDataTable(tmpADataTable, "ListItems", .Style)
                        AddNewRowInItemValueDataTable(tmpADataTable, "IsMustKeyIn", .bMustInput)
                        AddNewRowInItemValueDataTable(tmpADataTable, "ErrorMessage", .EmptyErrorMessage)
                    End With
                End If
            Next
        End If
        ' This assignment hands back the same object the caller passed in, since tmpADataTable
        ' already refers to it.
        tmpDataTable = tmpADataTable
        ' No path returns False; the result is True whenever the function completes without an
        ' exception.
        Return True
    End Function

    ''' <summary>
    ''' 把報表明細資料放入指定的 DataTable
    ''' </summary>
    Public Function mkReportDetailByReportToDataTable(ByRef tmpDataTable As DataTable) As Boolean
        Dim tmpADataTable As New DataTable
        ' A fresh DBReportConfigUtil instance is used only to turn the title text attributes into
        ' display strings.
        Dim tmpADBReportConfigUtil As New DBReportConfigUtil
        Dim tmpPrtLandscape As String

        ' As in the query function, the caller's table is reused, so it must already have "Item"
        ' and "Value" columns.
        tmpADataTable = tmpDataTable
        tmpADataTable.Clear()
        Dim tmpAReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo
        tmpAReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(mSelectedGroupIndex).aDBReport(mSelectedReportIndex)

        ' Rows follow a fixed order: titles, date format, connection settings, then page layout.
        ' Anything that reads the table by position depends on this order.
        AddNewRowInItemValueDataTable(tmpADataTable, "ReportTitle1", tmpAReportInfo.ReportTitle1.Text)
        ' Each title yields two rows: its text, and its attribute set turned into one string by
        ' GenTextAttrStringByTextAttr.
        AddNewRowInItemValueDataTable(tmpADataTable, "ReportTitle1Attr", tmpADBReportConfigUtil.GenTextAttrStringByTextAttr(tmpAReportInfo.ReportTitle1.Attr))
        AddNewRowInItemValueDataTable(tmpADataTable, "ReportTitle2", tmpAReportInfo.ReportTitle2.Text)
        AddNewRowInItemValueDataTable(tmpADataTable, "ReportTitle2Attr", tmpADBReportConfigUtil.GenTextAttrStringByTextAttr(tmpAReportInfo.ReportTitle2.Attr))
        AddNewRowInItemValueDataTable(tmpADataTable, "DateOrderType", tmpAReportInfo.DateOrderType)
        AddNewRowInItemValueDataTable(tmpADataTable, "IsTaiwanYear", tmpAReportInfo.IsTaiwanYear)
        ' The connection settings are copied as stored, including the user ID and the password
        ' value, into rows the caller will display.
        AddNewRowInItemValueDataTable(tmpADataTable, "DataBaseType", tmpAReportInfo.DataBaseInfo.dbDBType)
        AddNewRowInItemValueDataTable(tmpADataTable, "Provider", tmpAReportInfo.DataBaseInfo.dbProvider)
        AddNewRowInItemValueDataTable(tmpADataTable, "FilePath", tmpAReportInfo.DataBaseInfo.dbFilePath)
        AddNewRowInItemValueDataTable(tmpADataTable, "TableName", tmpAReportInfo.DataBaseInfo.dbTableName)
        AddNewRowInItemValueDataTable(tmpADataTable, "DataSource", tmpAReportInfo.DataBaseInfo.dbDataSource)
        AddNewRowInItemValueDataTable(tmpADataTable, "InitialCatalog", tmpAReportInfo.DataBaseInfo.dbInitialCatalog)
        AddNewRowInItemValueDataTable(tmpADataTable, "UseID", tmpAReportInfo.DataBaseInfo.dbUserID)
        AddNewRowInItemValueDataTable(tmpADataTable, "Password", tmpAReportInfo.DataBaseInfo.dbPassword)
        AddNewRowInItemValueDataTable(tmpADataTable, "DateFunctionName", tmpAReportInfo.DataBaseInfo.dbDateFunctionName)
        AddNewRowInItemValueDataTable(tmpADataTable, "NoFieldNameDelimiter", tmpAReportInfo.DataBaseInfo.dbNoFieldNameDelimiter)
        ' Each item name is joined to "strfd" to form a text key, so these names must stay spelled
        ' exactly as the text entries expect.
        AddNewRowInItemValueDataTable(tmpADataTable, "NoTableNmaeDelimiter", tmpAReportInfo.DataBaseInfo.dbNoTableNameDelimiter)
        AddNewRowInItemValueDataTable(tmpADataTable, "PersistSecuryityInfo", tmpAReportInfo.DataBaseInfo.dbPersistSecurityInfo)
        ' Landscape False means portrait, shown with the "strVertical" text; True shows
        ' "strHorizontal".
        If tmpAReportInfo.PrinterPageSetting.Landscape = False Then 'PrinterPageSetting.Landscape 設定為 true 時為橫向
            tmpPrtLandscape = "strVertical"
        Else
            tmpPrtLandscape = "strHorizontal"
        End If
        AddNewRowInItemValueDataTable(tmpADataTable, "Landscape", MLText(tmpPrtLandscape, False))
        ' Margins are passed as numbers and converted to text implicitly on the way into the
        ' String parameter.
        AddNewRowInItemValueDataTable(tmpADataTable, "LeftMargin", tmpAReportInfo.PrinterPageSetting.Margins.Left)
        AddNewRowInItemValueDataTable(tmpADataTable, "RightMargin", tmpAReportInfo.PrinterPageSetting.Margins.Right)
        AddNewRowInItemValueDataTable(tmpADataTable, "TopMargin", tmpAReportInfo.PrinterPageSetting.Margins.Top)
        AddNewRowInItemValueDataTable(tmpADataTable, "BottomMargin", tmpAReportInfo.PrinterPageSetting.Margins.Bottom)
        tmpDataTable = tmpADataTable
        Return True
    End Function

    ''' <summary>
    ''' 在設定資料的 DataTable 中增加新設定項目列
    ''' </summary>
    Public Function AddNewRowInItemValueDataTable(ByRef tmpDataTable As DataTable, ByVal tmpItemContent As String, ByVal tmpValueContent As String) As Boolean
        Dim tmpADataTable As DataTable
        Dim tmpADataRow As DataRow

        ' The local alias and the parameter refer to the same table, so the added row lands in the
        ' caller's table.
        tmpADataTable = tmpDataTable
        ' NewRow builds the row from the table's current schema, so it fails if the table has no
        ' "Item" or "Value" column.
        tmpADataRow = tmpDataTable.NewRow
        ' The Item column receives the looked-up label, not the item code, so a reader cannot find
        ' a row by its code; rows are told apart by their position.
        tmpADataRow.Item("Item") = MLText("strfd" & tmpItemContent, False) '把項目代碼變成項目說明
        tmpADataRow.Item("Value") = tmpValueContent
        tmpADataTable.Rows.Add(tmpADataRow)
        ' Setting the local to Nothing releases only this alias; the caller's table and its rows
        ' are unaffected.
        tmpADataTable = Nothing

        ' Returns True on every completed call; failures show up only as exceptions from NewRow or
        ' Rows.Add.
        Return True
    End Function

    Private Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil
        Dim tmpAnswer As MsgBoxResult

        ' The save prompt appears only when gIsModified is True; an unmodified project closes at
        ' once.
        If gIsModified = True Then
            ' The user's choice comes back through tmpAnswer, which the Select Case below reads.
            MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton1, "msgIsSaveProject", tmpAnswer, MLText("strProjCloseCaption", False), gProjectName, MLText("strProjCloseCaption", False))
            Select Case tmpAnswer
                Case MsgBoxResult.Yes '是
                    ' Yes saves first and then falls through to close, so the close below runs for
                    ' both Yes and No.
                    Call tmpADBReportConfigUtil.SaveDBSetting2MDB()
                Case MsgBoxResult.No '否
                    '不作任何動作
                Case MsgBoxResult.Cancel '取消
                    ' Cancel leaves the handler before CloseProject, so the project stays open and
                    ' unsaved changes remain.
                    Exit Sub
            End Select
        End If

        ' Closing runs for Yes, No, and the unmodified case; only Cancel skips it.
        Call tmpADBReportConfigUtil.CloseProject()
    End Sub

    Private Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil
        Dim tmpAnswer As MsgBoxResult

        ' Uses the same save/discard/cancel prompt as closing, with the open-project caption.
        If gIsModified = True Then
            MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton1, "msgIsSaveProject", tmpAnswer, MLText("strProjOpenCaption", False), gProjectName, MLText("strProjOpenCaption", False))
            Select Case tmpAnswer
                Case MsgBoxResult.Yes '是
                    Call tmpADBReportConfigUtil.SaveDBSetting2MDB()
                Case MsgBoxResult.No '否
                    '不作任何動作
                Case MsgBoxResult.Cancel '取消
                    Exit Sub
            End Select
        End If

        ' The current project is closed before OpenProject runs, so the open always starts from a
        ' closed state.
        Call tmpADBReportConfigUtil.CloseProject()
        '開新檔
        Call tmpADBReportConfigUtil.OpenProject()
    End Sub


    Private Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil
        Dim tmpAnswer As MsgBoxResult

        ' The exit prompt uses a separate action text, but Yes, No and Cancel work the same way as
        ' in the close and open handlers.
        If gIsModified = True Then
            MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton1, "msgIsSaveProject", tmpAnswer, MLText("strSysExitCaption", False), gProjectName, MLText("strSysExitAction", False))
            Select Case tmpAnswer
                Case MsgBoxResult.Yes '是
                    Call tmpADBReportConfigUtil.SaveDBSetting2MDB()
                Case MsgBoxResult.No '否
                    '不作任何動作
                Case MsgBoxResult.Cancel '取消
                    Exit Sub
            End Select
        End If

        ' sysExit is reached after saving, after choosing not to save, or when nothing was
        ' modified.
        Call sysExit()
    End Sub

    Public Sub RefreshFormObj()
        ' If no node is remembered, the tree keeps its current selection and only the list view
        ' content is rebuilt.
        If Not mSelectedNode Is Nothing Then tvDBReport.SelectedNode = mSelectedNode

        Call mklvNodeContent()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        ' The Using block disposes the About form once its modal ShowDialog returns.
        Using frmDBReportConfigAboutDialog As New frmDBReportConfigAbout
            frmDBReportConfigAboutDialog.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Returns the first node whose Tag equals tmpTag, or Nothing when none matches.
    ''' </summary>
    Public Function LocateNode(ByVal tmpTreeView As TreeView, ByVal tmpTag As String) As TreeNode
        Dim tmpTN As TreeNode
        Dim tmpFound As Boolean
        tmpFound = False

        LocateNode = Nothing
        ' Only the tree's top-level Nodes collection is scanned; child nodes are never compared,
        ' so tags on deeper nodes are not found.
        For Each tmpTN In tmpTreeView.Nodes
            ' Under Option Strict Off the Object Tag is compared with the string late-bound.
            If tmpTN.Tag = tmpTag Then
                tmpFound = True
                LocateNode = tmpTN
                Exit For
            End If
        Next
        If tmpFound = False Then
            LocateNode = Nothing
        End If
    End Function

    Private Sub mnuDataColumnAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDataColumnAddNew.Click
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil
        Dim tmpIsAggregationChecked, tmpIsRegressionChecked As Boolean

        ' The aggregation checkbox state is taken from the selected report's aggregation setting,
        ' while regression always starts unchecked for a new column.
        tmpIsAggregationChecked = gDBReportConfig.aGroup(mSelectedGroupIndex).aDBReport(mSelectedReportIndex).DBReportConfigTcf.AggregationDef.bIsEnabled
        tmpIsRegressionChecked = False
        ' The True first argument, together with an empty name and index -1, asks the editor for a
        ' new column. The tree under mSelectedNode is rebuilt only when the editor returns True.
        If tmpADBReportConfigUtil.EditTextReportDataColumn(True, mSelectedGroupIndex, mSelectedReportIndex, tmpIsAggregationChecked, tmpIsRegressionChecked, "", -1, True) = True Then
            Call mktvDataColumnsNodes(mSelectedNode)
        End If
    End Sub

    Private Sub mnuDataColumnModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDataColumnModify.Click
        Dim tmpANodeTagArray(6) As Object
        Dim tmpANodeTagI As Integer
        Dim tmpANodeTagS As String
        Dim tmpIsAggregationChecked, tmpIsRegressionChecked As Boolean
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil

        If mSelectedNode Is Nothing Then
            Exit Sub
        End If
        ' The column is identified by two things: its display name from the node text, and the
        ' index stored in the node tag.
        tmpANodeTagS = mSelectedNode.Text
        ' The tag is split on ":" into a seven-slot array (indexes 0 to 6), and slot 6 holds the
        ' column index.
        Call tmpADBReportConfigUtil.ParseNodeTag(CStr(mSelectedNode.Tag), tmpANodeTagArray, ":")
        tmpANodeTagI = CInt(tmpANodeTagArray(6))
        tmpIsAggregationChecked = gDBReportConfig.aGroup(mSelectedGroupIndex).aDBReport(mSelectedReportIndex).DBReportConfigTcf.AggregationDef.bIsEnabled
        ' The column index from the tag selects the matching regression entry, so the tag must
        ' stay in step with aColumnRegressDef.
        tmpIsRegressionChecked = gDBReportConfig.aGroup(mSelectedGroupIndex).aDBReport(mSelectedReportIndex).DBReportConfigTcf.RegressionDef.aColumnRegressDef(tmpANodeTagI).bIsEnabled
        ' False means edit an existing column, so the parsed name and index are passed instead of
        ' "" and -1.
        If tmpADBReportConfigUtil.EditTextReportDataColumn(False, mSelectedGroupIndex, mSelectedReportIndex, tmpIsAggregationChecked, tmpIsRegressionChecked, tmpANodeTagS, tmpANodeTagI, True) = True Then
            Call mktvDataColumnsNodes(mSelectedNode)
        End If
    End Sub

    Private Sub mnuDataColumnDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDataColumnDelete.Click
        Dim tmpANodeTagArray(6) As Object
        Dim tmpANodeTagI As Integer
        Dim tmpANodeTagS As String
        Dim tmpAnswer As MsgBoxResult
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil

        If mSelectedNode Is Nothing Then
            Exit Sub
        End If
        ' Name and index are parsed the same way as in the modify handler so the deletion targets
        ' the same column entry.
        tmpANodeTagS = mSelectedNode.Text
        Call tmpADBReportConfigUtil.ParseNodeTag(CStr(mSelectedNode.Tag), tmpANodeTagArray, ":")
        tmpANodeTagI = CInt(tmpANodeTagArray(6))
        ' The column name is passed into the confirmation message; only Yes goes on to delete.
        MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "msgTextDataColumnDelete", tmpAnswer, tmpANodeTagS)
        If tmpAnswer = MsgBoxResult.Yes Then
            ' The tree is rebuilt and the project marked as modified only when the delete reports
            ' success; a failed delete leaves both untouched.
            If tmpADBReportConfigUtil.DeleteTextReportDataColumn(mSelectedGroupIndex, mSelectedReportIndex, tmpANodeTagS, tmpANodeTagI) = True Then
                Call mktvDataColumnsNodes(mSelectedNode)
                gIsModified = True
                ' The Save menu is enabled through the main form instance gfrmDBReportConfigMain,
                ' not through this form's own reference.
                gfrmDBReportConfigMain.mnuFileSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub mnuDataSeriesAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDataSeriesAddNew.Click
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil

        ' True with an empty name asks the editor for a new series; the series nodes are rebuilt
        ' only when it returns True.
        If tmpADBReportConfigUtil.EditChartReportDataSeries(True, mSelectedGroupIndex, mSelectedReportIndex, "", True) = True Then
            Call mktvDataSeriesNodes(mSelectedNode)
        End If
    End Sub

    Private Sub mnuDataSeriesModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDataSeriesModify.Click
        Dim tmpANodeTag As String
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil

        If mSelectedNode Is Nothing Then
            Exit Sub
        End If
        ' Data series are identified by node text alone; unlike data columns, no index is parsed
        ' from the tag.
        tmpANodeTag = mSelectedNode.Text
        If tmpADBReportConfigUtil.EditChartReportDataSeries(False, mSelectedGroupIndex, mSelectedReportIndex, tmpANodeTag, True) = True Then
            Call mktvDataSeriesNodes(mSelectedNode)
        End If
    End Sub

    Private Sub mnuDataSeriesDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDataSeriesDelete.Click
        Dim tmpANodeTag As String
        Dim tmpADBReportConfigUtil As DBReportConfigUtil = New DBReportConfigUtil
        Dim tmpAnswer As MsgBoxResult

        If mSelectedNode Is Nothing Then
            Exit Sub
        End If
        tmpANodeTag = mSelectedNode.Text
        ' The series name appears in the confirmation; answering No leaves the configuration and
        ' tree unchanged.
        MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "msgChartDataSeriesDelete", tmpAnswer, tmpANodeTag)
        If tmpAnswer = MsgBoxResult.Yes Then
            ' After a successful delete, the series nodes are rebuilt and the modified flag and
            ' Save menu are set, in the same way as the data-column delete.
            If tmpADBReportConfigUtil.DeleteChartReportDataSeries(mSelectedGroupIndex, mSelectedReportIndex, tmpANodeTag) = True Then
                Call mktvDataSeriesNodes(mSelectedNode)
                gIsModified = True
                gfrmDBReportConfigMain.mnuFileSave.Enabled = True
            End If
        End If
    End Sub

End Class
