' Binds a DataTable or DataView to a Windows Forms DataGrid and rebuilds the grid's single table
' style, so that each shown column gets a header, a date format and a pixel width. Both overloads
' take the same path. They clear the styles, rebind the grid and resolve the underlying DataTable.
' They then read per-column PropertyDescriptors from the form's CurrencyManager for that table,
' build one DataGridTextBoxColumn per column and install the finished style. The second overload
' differs only in that a non-empty name list picks which columns appear and in what order.
Imports System

Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Module DataGridUtil


    Public Sub DataGridLoadDataSource(ByVal tmpForm As System.Windows.Forms.Form, ByVal tmpDataGrid As System.Windows.Forms.DataGrid, ByVal tmpDataSource As Object, ByVal tmpDateTimeColumnFormat As String)
        ' Starts as an empty table, so a source of any other type leaves an empty table that
        ' passes the Nothing check below, and the grid gets a style with no columns.
        Dim mDataTable As New System.Data.DataTable

        Dim mDataColumn As System.Data.DataColumn
        Dim mDataGridTableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim mCurMgr As System.Windows.Forms.CurrencyManager
        Dim mDesc As System.ComponentModel.PropertyDescriptor
        Dim mDataGridTextBoxColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim mDataGridTableStyle2 As New System.Windows.Forms.DataGridTableStyle

        ' Clearing the styles before rebinding keeps a style mapped to the previous table from
        ' being applied to the new source.
        tmpDataGrid.TableStyles.Clear()

        tmpDataGrid.DataSource = Nothing          '先將DataGrid的DataSource清為null
        tmpDataGrid.DataSource = tmpDataSource
        ' The type is matched by its full name string, so a class derived from DataTable or
        ' DataView falls into the Else branch.
        Select Case tmpDataSource.GetType().ToString()
            Case "System.Data.DataTable"
                mDataTable = CType(tmpDataSource, System.Data.DataTable)
            Case "System.Data.DataView"
                ' This is late-bound access to DataView.Table. The style is built from the view's
                ' table, so the columns follow the table schema even when the view filters rows.
                mDataTable = tmpDataSource.table
            Case Else
                MsgBox("Undefined DataSource data type[" & tmpDataSource.GetType().ToString() & "]!", MsgBoxStyle.Critical, System.Windows.Forms.Application.ProductName)
        End Select
        If IsNothing(mDataTable) Then
            Return
        End If
        If IsNothing(tmpDataGrid) Then
            Return
        End If

        ' GetItemProperties on this manager yields one PropertyDescriptor per column, which is
        ' looked up by column name below. The descriptor ties each text box column to the column's
        ' value type for display and editing.
        mCurMgr = CType(tmpForm.BindingContext(mDataTable), CurrencyManager)

        With mDataGridTableStyle
            ' The grid applies a table style only when its MappingName equals the bound list's
            ' name, which for a DataTable, or a DataView of it, is the TableName.
            .MappingName = mDataTable.TableName
            For Each mDataColumn In mDataTable.Columns

                mDesc = mCurMgr.GetItemProperties()(mDataColumn.ColumnName)
                mDataGridTextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn(mDesc)

                With mDataGridTextBoxColumn
                    .MappingName = mDataColumn.ColumnName
                    .HeaderText = mDataColumn.ColumnName
                    ' DateTime columns get the caller's format string and a fixed width of 160
                    ' pixels, whatever MaxLength holds.
                    If mDataColumn.DataType Is System.Type.GetType("System.DateTime") Then
                        .Format = tmpDateTimeColumnFormat
                        .Width = 160
                    ElseIf mDataColumn.MaxLength > 0 Then
                        ' Width is the pixel width of MaxLength characters in the grid's font.
                        .Width = TextRenderer.MeasureText(New String("0"c, mDataColumn.MaxLength), tmpDataGrid.Font).Width
                    Else
                        ' MaxLength is -1 when the column has no limit.
                        .Width = mDataColumn.MaxLength
                    End If
                End With
                ' Columns are added in DataTable order, and that order sets their display order.
                .GridColumnStyles.Add(mDataGridTextBoxColumn)
            Next

        End With

        ' The styles are cleared again so the grid ends up holding exactly this one style.
        tmpDataGrid.TableStyles.Clear()
        tmpDataGrid.TableStyles.Add(mDataGridTableStyle)

    End Sub

    Public Sub DataGridLoadDataSource(ByVal tmpForm As System.Windows.Forms.Form, ByVal tmpDataGrid As System.Windows.Forms.DataGrid, ByVal tmpDataSource As Object, ByVal tmpDateTimeColumnFormat As String, ByVal tmpaFieldName() As String)
        Dim mDataTable As New System.Data.DataTable

        Dim mDataColumn As System.Data.DataColumn
        Dim mDataGridTableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim mCurMgr As System.Windows.Forms.CurrencyManager
        Dim mDesc As System.ComponentModel.PropertyDescriptor
        Dim mDataGridTextBoxColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim mbDisplayAllColumn As Boolean
        Dim mstrFieldName As String
        Dim mnIdx As Integer
        Dim mDataGridTableStyle2 As New System.Windows.Forms.DataGridTableStyle

        tmpDataGrid.TableStyles.Clear()

        tmpDataGrid.DataSource = Nothing          '先將DataGrid的DataSource清為null
        tmpDataGrid.DataSource = tmpDataSource
        Select Case tmpDataSource.GetType().ToString()
            Case "System.Data.DataTable"
                mDataTable = CType(tmpDataSource, System.Data.DataTable)
            Case "System.Data.DataView"
                mDataTable = tmpDataSource.table
            Case Else
                MsgBox("Undefined DataSource data type[" & tmpDataSource.GetType().ToString() & "]!", MsgBoxStyle.Critical, System.Windows.Forms.Application.ProductName)
        End Select
        If IsNothing(mDataTable) Then
            Return
        End If
        If IsNothing(tmpDataGrid) Then
            Return
        End If

        ' A Nothing or zero-length name list falls back to showing every column, which gives the
        ' same result as the first overload.
        If IsNothing(tmpaFieldName) Then
            mbDisplayAllColumn = True
        ElseIf tmpaFieldName.Length = 0 Then
            mbDisplayAllColumn = True
        Else
            mbDisplayAllColumn = False
        End If

        mCurMgr = CType(tmpForm.BindingContext(mDataTable), CurrencyManager)

        With mDataGridTableStyle
            .MappingName = mDataTable.TableName
            If mbDisplayAllColumn Then
                For Each mDataColumn In mDataTable.Columns

                    mDesc = mCurMgr.GetItemProperties()(mDataColumn.ColumnName)
                    mDataGridTextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn(mDesc)

                    With mDataGridTextBoxColumn
                        .MappingName = mDataColumn.ColumnName
                        .HeaderText = mDataColumn.ColumnName
                        If mDataColumn.DataType Is System.Type.GetType("System.DateTime") Then
                            .Format = tmpDateTimeColumnFormat
                            .Width = 160
                        ElseIf mDataColumn.MaxLength > 0 Then
                            ' Example: a MaxLength of 8 sizes the column to the measured pixel
                            ' width of "00000000" in the grid's font.
                            .Width = TextRenderer.MeasureText(New String("0"c, mDataColumn.MaxLength), tmpDataGrid.Font).Width
                        Else
                            .Width = mDataColumn.MaxLength
                        End If
                    End With
                    .GridColumnStyles.Add(mDataGridTextBoxColumn)
                Next
            Else
                ' Columns appear in name-list order. Example: names {"Qty","Bogus","ID"} on a
                ' table with ID, Name and Qty show Qty and then ID, because IndexOf returns -1 for
                ' Bogus and that name is skipped.
                For Each mstrFieldName In tmpaFieldName
                    mnIdx = mDataTable.Columns.IndexOf(mstrFieldName)
                    If mnIdx >= 0 Then
                        mDataColumn = mDataTable.Columns(mstrFieldName)

                        mDesc = mCurMgr.GetItemProperties()(mDataColumn.ColumnName)
                        mDataGridTextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn(mDesc)

                        With mDataGridTextBoxColumn
                            .MappingName = mDataColumn.ColumnName
                            .HeaderText = mDataColumn.ColumnName
                            If mDataColumn.DataType Is System.Type.GetType("System.DateTime") Then
                                .Format = tmpDateTimeColumnFormat
                                .Width = 160
                            ElseIf mDataColumn.MaxLength > 0 Then
                                .Width = TextRenderer.MeasureText(New String("0"c, mDataColumn.MaxLength), tmpDataGrid.Font).Width
                            Else
                                .Width = mDataColumn.MaxLength
                            End If
                        End With
                        .GridColumnStyles.Add(mDataGridTextBoxColumn)
                    End If
                Next
            End If

        End With

        tmpDataGrid.TableStyles.Clear()
        tmpDataGrid.TableStyles.Add(mDataGridTableStyle)

    End Sub


End Module
