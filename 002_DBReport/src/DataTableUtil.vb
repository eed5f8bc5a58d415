Option Strict Off
Option Explicit On


Public Class DataTableUtil

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies only each column's name, data type and expression, in source order; keys, constraints
    ''' and other column settings are not copied.
    ''' </summary>
    Public Function CopyDataTableSchema( _
            ByVal tmpSourceDataTable As System.Data.DataTable, _
            ByVal tmpTargetDataTable As System.Data.DataTable _
        ) As Integer

        '  Copy schema from tmpSourceDataTable to empty tmpTargetDataTable

        Dim mFld As System.Data.DataColumn
        Dim mEnum As System.Collections.IEnumerator


        ' Rows are removed before columns, so the target ends up empty before the new columns are
        ' added.
        tmpTargetDataTable.Clear()
        tmpTargetDataTable.Columns.Clear()


        '  Loop for every field
        mEnum = tmpSourceDataTable.Columns.GetEnumerator
        Do While mEnum.MoveNext

            mFld = mEnum.Current

            '  Add field from source to new datatable
            tmpTargetDataTable.Columns.Add( _
                    mFld.ColumnName, _
                    mFld.DataType, _
                    mFld.Expression _
                )
        Loop

    End Function

End Class
