''' <summary>
''' Empties a target DataTable and rebuilds its columns from a source table's columns, copying no
''' rows.
''' </summary>
Public Class DataTableUtil

    Function CopyDataTableSchema(ByVal tmpSourceDataTable As DataTable, ByVal tmpTargetDataTable As DataTable) As Integer

        Dim tmpTargetColumn As DataColumn

        tmpTargetDataTable.Clear()
        tmpTargetDataTable.Columns.Clear()

        For Each tmpTargetColumn In tmpSourceDataTable.Columns
            ' Only each column's name, type and expression carry over.
            tmpTargetDataTable.Columns.Add(tmpTargetColumn.ColumnName, tmpTargetColumn.DataType, tmpTargetColumn.Expression)
        Next

    End Function

End Class
