''' <summary>
''' Helpers for the report tool, covering several jobs. They detect another program's window by its
''' caption, choose a UI language and help file from the system locale, and check a report file for
''' group rows. They also turn an absolute path under a project folder into a relative one, and
''' attach or open context help. GetLanguageCID writes its choice into DBReportGlobal.gLanguage and
''' gHtmlUrl, while the help helpers take the help file and topic ID from the caller. The DBUtil
''' class adds DBNull-tolerant reads for DataRow and DataRowView, a DataBaseInfo holder that builds
''' connection strings by database type, and a copy from a DataView into a DataTable.
''' </summary>
Public Module DBReportUtil
    Public Function IsLabLINKRunning() As Boolean
        Dim tmpClassName As String
        Dim tmpCaption As String
        Dim vbdnet As New VBDNetUtil
        Dim i As Integer
        tmpClassName = Nothing
        tmpCaption = "SmartPanel for Windows"
        ' Only the window caption is matched, since the class name is left as Nothing. The code
        ' takes a zero result as meaning no such window is open, and any non-zero value as
        ' running.
        i = VBDNetUtil.FindWindow(tmpClassName, tmpCaption)
        If i = 0 Then
            IsLabLINKRunning = False
        Else
            IsLabLINKRunning = True
        End If
    End Function

    Public Sub GetLanguageCID()
        Dim iLCID As Long

        iLCID = DBReportGlobal.GetSystemDefaultLCID()

        ' 1028 (Chinese, Taiwan) selects gLanguage 1 with the default help file, and 2052
        ' (Chinese, PRC) selects 0 with the GB help file. All other codes select 0. Only these two
        ' codes set gHtmlUrl; for 1033 and any other LCID it keeps whatever value it already had.
        Select Case iLCID
            Case 1028
                DBReportGlobal.gLanguage = 1
                DBReportGlobal.gHtmlUrl = "DBReportHelp.chm"
            Case 2052
                DBReportGlobal.gLanguage = 0
                DBReportGlobal.gHtmlUrl = "DBReportHelp_GB.chm"
            Case 1033
                DBReportGlobal.gLanguage = 0
            Case Else
                DBReportGlobal.gLanguage = 0
        End Select
    End Sub

    Public Sub NewDBReportForms()
    End Sub

    Public Function DoesHaveGroupsInRpl(ByVal tmpRplFilePath As String) As Boolean
        Dim tmpConn As New OleDb.OleDbConnection
        Dim tmpDataTable As New DataTable
        Dim bHasGroups As Boolean = False

        ' The connection is opened outside the Try, so if opening the report file fails the
        ' exception propagates and there is nothing to dispose. A failing query also propagates,
        ' but only after Finally has disposed the connection.
        tmpConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpRplFilePath, "", "")
        Try
            Dim tmpSQL As String = Space(0)
            tmpSQL = "Select * From [Groups]"
            tmpDataTable = OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", tmpSQL, Nothing, Nothing)
            ' Any row at all in the Groups table counts. A Nothing table or zero rows leaves the
            ' result False.
            If Not tmpDataTable Is Nothing Then
                If tmpDataTable.Rows.Count > 0 Then
                    bHasGroups = True
                End If
            End If
        Finally
            If Not tmpConn Is Nothing Then tmpConn.Dispose()
        End Try
        DoesHaveGroupsInRpl = bHasGroups
    End Function

    Public Function Transfer2RelativeFilePath(ByVal tmpFilePath As String, ByRef tmpProjectName As String, ByRef tmpRelativeFilePath As String) As Boolean
        Dim tmpString As String
        Dim FindBegin As Integer
        Dim bIsRelativePath As Boolean = False

        ' The marker is the project folder with backslashes on both sides, so that a project name
        ' which is only part of a longer folder name doesn't match.
        tmpString = "\Project\" & tmpProjectName & "\"

        ' This is preset to the input as given. When the path is empty or no marker is found, the
        ' caller gets the unchanged path, with its original separators, and False.
        tmpRelativeFilePath = tmpFilePath
        ' A file dialog gives the path with the system's separator, "/" under Mono.
        tmpFilePath = Replace(tmpFilePath, IO.Path.DirectorySeparatorChar, "\")
        If tmpFilePath.Length = 0 Then
        Else
            FindBegin = InStr(tmpFilePath, tmpString)
            If (FindBegin = 0) Then
            Else
                ' InStr is 1-based and points at the leading backslash of the marker, so Mid keeps
                ' "\Project\<name>\..." and ".." is prefixed. For example,
                ' "C:\Data\Project\Demo\a.rpl" with project "Demo" finds position 8 and yields
                ' "..\Project\Demo\a.rpl".
                tmpRelativeFilePath = ".." & Mid(tmpFilePath, FindBegin)
                bIsRelativePath = True
            End If
        End If
        Return bIsRelativePath
    End Function

    ''' <summary>
    ''' Registers F1 help on the control rather than opening help now. The keyword is the topic ID
    ''' as a string and the navigator is TopicId, so pressing F1 opens that topic in the provider's
    ''' HelpNamespace file, which this method doesn't set.
    ''' </summary>
    Public Sub ShowF1HtmlHelp(ByVal tmpHelpProvider As HelpProvider, ByVal tmpControl As Control, ByVal tmpHelpID As Object)
        Dim tmpHelpNavigator As HelpNavigator
        tmpHelpNavigator = CType(tmpHelpID, HelpNavigator)
        tmpHelpProvider.SetHelpKeyword(tmpControl, CStr(tmpHelpID))
        tmpHelpProvider.SetHelpNavigator(tmpControl, HelpNavigator.TopicId)
        tmpHelpProvider.SetShowHelp(tmpControl, True)

    End Sub

    ''' <summary>
    ''' Opens the help file immediately at the given topic ID, parented to tmpControl. tmpHtmlUrl is
    ''' a file such as the .chm name that GetLanguageCID stores in gHtmlUrl.
    ''' </summary>
    Public Sub ShowHtmlHelp(ByVal tmpControl As Control, ByVal tmpHtmlUrl As String, ByVal tmpHelpID As Object)
        Dim tmpHelpNavigator As HelpNavigator
        Help.ShowHelp(tmpControl, tmpHtmlUrl, HelpNavigator.TopicId, tmpHelpID)
    End Sub

End Module

Public Class DBUtil
    ''' <summary>
    ''' Returns tmpDataForNull (an empty string by default) when the row is Nothing or the field
    ''' holds DBNull, and otherwise the raw field value as Object. A field name that isn't in the
    ''' table still throws from the DataRow indexer.
    ''' </summary>
    Public Function GetFieldData(ByVal tmpDataRow As DataRow, ByVal tmpFieldName As String, Optional ByVal tmpDataForNull As Object = "") As Object

        If IsNothing(tmpDataRow) Then
            GetFieldData = tmpDataForNull
        ElseIf IsDBNull(tmpDataRow(tmpFieldName)) Then
            GetFieldData = tmpDataForNull
        Else
            GetFieldData = tmpDataRow(tmpFieldName)
        End If

    End Function

    ''' <summary>
    ''' Follows the same rules as the DataRow overload, reading through the view's indexer instead.
    ''' </summary>
    Public Function GetFieldData(ByVal tmpDataRowView As DataRowView, ByVal tmpFieldName As String, Optional ByVal tmpDataForNull As Object = "") As Object

        If IsNothing(tmpDataRowView) Then
            GetFieldData = tmpDataForNull
        ElseIf IsDBNull(tmpDataRowView(tmpFieldName)) Then
            GetFieldData = tmpDataForNull
        Else
            GetFieldData = tmpDataRowView(tmpFieldName)
        End If

    End Function

    ''' <summary>
    ''' Works in two modes. With no key list, a row is null only if every column is DBNull, and a
    ''' table with zero columns counts as null. With a key list, the row is null as soon as any key
    ''' field is DBNull, and an empty array gives False. For example, keys {"ID"} on a row where ID
    ''' is DBNull but other fields are set returns True.
    ''' </summary>
    Public Function IsNullRecord(ByVal tmpDataRow As DataRow, Optional ByVal tmpaKeyFieldName() As String = Nothing) As Boolean
        Dim i As Integer
        Dim bIsNothing As Boolean
        If IsNothing(tmpDataRow) Then
            bIsNothing = True
        Else
            If IsNothing(tmpaKeyFieldName) Then
                bIsNothing = True
                For i = 0 To tmpDataRow.Table.Columns.Count - 1
                    If (tmpDataRow.IsNull(i) = False) Then
                        bIsNothing = False
                        Exit For
                    End If
                Next

            Else

                bIsNothing = False
                For Each tmpFieldName As String In tmpaKeyFieldName
                    If (tmpDataRow.IsNull(tmpFieldName) = True) Then
                        bIsNothing = True
                        Exit For
                    End If
                Next
            End If
        End If

        IsNullRecord = bIsNothing

    End Function

    ''' <summary>
    ''' Mirrors the DataRow overload, testing DBNull through the view's indexer and taking the
    ''' column count from the view's underlying table.
    ''' </summary>
    Public Function IsNullRecord(ByVal tmpDataRowView As DataRowView, Optional ByVal tmpaKeyFieldName() As String = Nothing) As Boolean
        Dim i As Integer
        Dim bIsNothing As Boolean
        If IsNothing(tmpDataRowView) Then
            bIsNothing = True
        Else
            If IsNothing(tmpaKeyFieldName) Then
                bIsNothing = True
                For i = 0 To tmpDataRowView.DataView.Table.Columns.Count - 1
                    If Not IsDBNull(tmpDataRowView(i)) Then
                        bIsNothing = False
                        Exit For
                    End If
                Next

            Else

                bIsNothing = False
                For Each tmpFieldName As String In tmpaKeyFieldName
                    If IsDBNull(tmpDataRowView(tmpFieldName)) Then
                        bIsNothing = True
                        Exit For
                    End If
                Next
            End If
        End If

        IsNullRecord = bIsNothing

    End Function

    ''' <summary>
    ''' Holds the settings for one data source. dbDBType ("ACCESS", "ACCESS2007", "SQLSERVER" or
    ''' "ORACLE") picks which fields mkConnectionString puts into the string.
    ''' </summary>
    Public Class DataBaseInfo
        Public dbFilePath As String = Space(0)
        Public dbTableName As String = Space(0)
        Public dbProvider As String = Space(0)
        Public dbDriver As String = Space(0)
        Public dbDataSource As String = Space(0)
        Public dbInitialCatalog As String = Space(0)
        ''' <summary>
        ''' User ID and password have no initialiser, so they stay Nothing until set. Concatenating
        ''' Nothing adds an empty value to the connection string.
        ''' </summary>
        Public dbUserID As String
        Public dbPassword As String
        Public dbPersistSecurityInfo As String = "FALSE"
        Public dbNoOLEDB As Boolean = False
        Public dbNoTableNameDelimiter As Boolean = False
        Public dbNoFieldNameDelimiter As Boolean = False
        Public dbDateFunctionName As String = Space(0)
        Public dbDBType As String = Space(0)

        ''' <summary>
        ''' Copies every setting except dbUserID and dbPassword, which keep whatever this instance
        ''' already held.
        ''' </summary>
        Public Sub Copy(ByVal tmpDataBaseInfo As DataBaseInfo)
            With Me
                .dbFilePath = tmpDataBaseInfo.dbFilePath
                .dbTableName = tmpDataBaseInfo.dbTableName
                .dbProvider = tmpDataBaseInfo.dbProvider
                .dbPersistSecurityInfo = tmpDataBaseInfo.dbPersistSecurityInfo
                .dbNoOLEDB = tmpDataBaseInfo.dbNoOLEDB
                .dbNoFieldNameDelimiter = tmpDataBaseInfo.dbNoFieldNameDelimiter
                .dbNoTableNameDelimiter = tmpDataBaseInfo.dbNoTableNameDelimiter
                .dbDriver = tmpDataBaseInfo.dbDriver
                .dbInitialCatalog = tmpDataBaseInfo.dbInitialCatalog
                .dbDataSource = tmpDataBaseInfo.dbDataSource
                .dbDateFunctionName = tmpDataBaseInfo.dbDateFunctionName
                .dbDBType = tmpDataBaseInfo.dbDBType
            End With
        End Sub

        ''' <summary>
        ''' Builds the string by dbDBType, and an unmatched type returns an empty string. In this
        ''' overload the Access Data Source comes from dbDataSource, and tmpFilePath doesn't enter
        ''' the result.
        ''' </summary>
        Public Function mkConnectionString(ByVal tmpFilePath As String) As String
            Dim tmpString As String
            Dim tmpDataBaseInfo As DBUtil.DataBaseInfo
            Dim tmpDBReportSettingUtil As New DBReportSettingUtil

            tmpString = Space(0)
            tmpDataBaseInfo = Me
            Select Case tmpDataBaseInfo.dbDBType
                Case "ACCESS", "ACCESS2007"
                    tmpString = "Provider=" & tmpDataBaseInfo.dbProvider & ";"
                    tmpString = tmpString & "Persist Security Info=" & tmpDataBaseInfo.dbPersistSecurityInfo & ";"
                    tmpString = tmpString & "User ID=" & tmpDataBaseInfo.dbUserID & ";"
                    If Len(tmpDataBaseInfo.dbDriver) > 0 Then tmpString = tmpString & "Driver=" & tmpDataBaseInfo.dbDriver & ";"
                    ' Excel drivers, found by a case-insensitive search for "EXCEL" in dbDriver,
                    ' also get DBQ from dbFilePath and ReadOnly=0.
                    If InStr(1, UCase(tmpDataBaseInfo.dbDriver), "EXCEL") > 0 Then
                        tmpString = tmpString & "DBQ=" & tmpDBReportSettingUtil.GetRealFilePath(tmpDataBaseInfo.dbFilePath) & ";"
                        tmpString = tmpString & "ReadOnly=0; "
                    End If
                    If Len(tmpDataBaseInfo.dbInitialCatalog) > 0 Then tmpString = tmpString & "Initial Catalog=" & tmpDataBaseInfo.dbInitialCatalog & ";"

                    tmpString = tmpString & "Data Source=" & tmpDBReportSettingUtil.GetRealFilePath(tmpDataBaseInfo.dbDataSource) & ";"
                    ' dbNoOLEDB switches the password key from the Jet OLEDB form to a plain
                    ' Password key. Both forms wrap the value in double quotes.
                    If tmpDataBaseInfo.dbNoOLEDB Then
                        tmpString = tmpString & " Password=""" & tmpDataBaseInfo.dbPassword & """;"
                    Else
                        tmpString = tmpString & "Jet OLEDB:Database Password=""" & tmpDataBaseInfo.dbPassword & """;"
                    End If
                Case "SQLSERVER"

                    tmpString = "Provider=" & tmpDataBaseInfo.dbProvider & ";"
                    tmpString = tmpString & "UID=" & tmpDataBaseInfo.dbUserID & ";"
                    If Len(tmpDataBaseInfo.dbInitialCatalog) > 0 Then tmpString = tmpString & "Database=" & tmpDataBaseInfo.dbInitialCatalog & ";"
                    tmpString = tmpString & "Server=" & tmpDBReportSettingUtil.GetRealFilePath(tmpDataBaseInfo.dbDataSource) & ";"
                    ' The SQL Server password is appended without quotes, after a leading space.
                    tmpString = tmpString & " PWD=" & tmpDataBaseInfo.dbPassword & ";"
                Case "ORACLE"
                    ' Oracle always fixes Persist Security Info to False and leaves out a user ID
                    ' or password entry that is empty or Nothing.
                    tmpString = "Provider=" & tmpDataBaseInfo.dbProvider & ";Data Source=" & tmpDataBaseInfo.dbDataSource & ";Persist Security Info=False;"
                    If Len(tmpDataBaseInfo.dbUserID) > 0 Then tmpString = tmpString & "User ID=" & tmpDataBaseInfo.dbUserID & ";"
                    If Len(tmpDataBaseInfo.dbPassword) > 0 Then tmpString = tmpString & "Password=" & tmpDataBaseInfo.dbPassword & ";"

            End Select
            mkConnectionString = tmpString
        End Function

        ''' <summary>
        ''' Same as the other overload except for Data Source: Excel drivers get an empty Data
        ''' Source and all other drivers use dbFilePath. For example, ACCESS with provider P, user
        ''' U, password pw, no driver and dbNoOLEDB False gives "Provider=P;Persist Security
        ''' Info=FALSE;User ID=U;Data Source=&lt;path&gt;;Jet OLEDB:Database Password="pw";".
        ''' </summary>
        Public Function mkConnectionString() As String
            Dim tmpString As String
            Dim tmpDataBaseInfo As DBUtil.DataBaseInfo
            Dim tmpDBReportSettingUtil As New DBReportSettingUtil

            tmpString = Space(0)
            tmpDataBaseInfo = Me
            Select Case tmpDataBaseInfo.dbDBType
                Case "ACCESS", "ACCESS2007"
                    tmpString = "Provider=" & tmpDataBaseInfo.dbProvider & ";"
                    tmpString = tmpString & "Persist Security Info=" & tmpDataBaseInfo.dbPersistSecurityInfo & ";"
                    tmpString = tmpString & "User ID=" & tmpDataBaseInfo.dbUserID & ";"
                    If Len(tmpDataBaseInfo.dbDriver) > 0 Then tmpString = tmpString & "Driver=" & tmpDataBaseInfo.dbDriver & ";"
                    If InStr(1, UCase(tmpDataBaseInfo.dbDriver), "EXCEL") > 0 Then
                        tmpString = tmpString & "DBQ=" & tmpDBReportSettingUtil.GetRealFilePath(tmpDataBaseInfo.dbFilePath) & ";"
                        tmpString = tmpString & "ReadOnly=0; "
                    End If
                    If Len(tmpDataBaseInfo.dbInitialCatalog) > 0 Then tmpString = tmpString & "Initial Catalog=" & tmpDataBaseInfo.dbInitialCatalog & ";"
                    If InStr(1, UCase(tmpDataBaseInfo.dbDriver), "EXCEL") > 0 Then
                        tmpString = tmpString & "Data Source=;"
                    Else
                        tmpString = tmpString & "Data Source=" & tmpDBReportSettingUtil.GetRealFilePath(tmpDataBaseInfo.dbFilePath) & ";"
                    End If
                    If tmpDataBaseInfo.dbNoOLEDB Then
                        tmpString = tmpString & " Password=""" & tmpDataBaseInfo.dbPassword & """;"
                    Else
                        tmpString = tmpString & "Jet OLEDB:Database Password=""" & tmpDataBaseInfo.dbPassword & """;"
                    End If
                Case "SQLSERVER"
                    tmpString = "Provider=" & tmpDataBaseInfo.dbProvider & ";"
                    tmpString = tmpString & "UID=" & tmpDataBaseInfo.dbUserID & ";"
                    If Len(tmpDataBaseInfo.dbInitialCatalog) > 0 Then tmpString = tmpString & "Database=" & tmpDataBaseInfo.dbInitialCatalog & ";"
                    tmpString = tmpString & "Server=" & tmpDBReportSettingUtil.GetRealFilePath(tmpDataBaseInfo.dbDataSource) & ";"
                    tmpString = tmpString & " PWD=" & tmpDataBaseInfo.dbPassword & ";"
                Case "ORACLE"
                    tmpString = "Provider=" & tmpDataBaseInfo.dbProvider & ";Data Source=" & tmpDataBaseInfo.dbDataSource & ";Persist Security Info=False;"
                    If Len(tmpDataBaseInfo.dbUserID) > 0 Then tmpString = tmpString & "User ID=" & tmpDataBaseInfo.dbUserID & ";"
                    If Len(tmpDataBaseInfo.dbPassword) > 0 Then tmpString = tmpString & "Password=" & tmpDataBaseInfo.dbPassword & ";"

            End Select
            mkConnectionString = tmpString
        End Function

    End Class

    ''' <summary>
    ''' Copies the source table's schema into the target first, then imports only the rows the view
    ''' exposes, in view order. Returns how many rows were imported.
    ''' </summary>
    Public Function CopyDataViewToDataTable(ByVal tmpSourceDataView As DataView, ByVal tmpTargetDataTable As DataTable) As Integer
        Dim i As Integer
        Dim tmpSourceDataRowView As DataRowView
        Dim tmpStartTime As Date = Now

        Dim tmpDataTableUtil As New DataTableUtil
        tmpDataTableUtil.CopyDataTableSchema(tmpSourceDataView.Table, tmpTargetDataTable)

        i = 0
        For Each tmpSourceDataRowView In tmpSourceDataView
            ' ImportRow copies the row's values and row state into the target table instead of
            ' attaching the original row.
            tmpTargetDataTable.ImportRow(tmpSourceDataRowView.Row)
            i = i + 1
        Next
        CopyDataViewToDataTable = i
    End Function
End Class
