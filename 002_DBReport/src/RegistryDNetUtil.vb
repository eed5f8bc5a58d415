Imports Microsoft.Win32

''' <summary>
''' Keeps a report's data-grid column widths and its last opened database path in the registry,
''' under a subkey of the key the caller passes.
''' </summary>
Public Class RegistryDNetUtil

    Private Const LastOpenedDBFilePathValue As String = "LastOpenedDBFilePath"

    ''' <summary>
    ''' Sets each column of the grid's first table style to the width stored under its mapping name.
    ''' </summary>
    Public Shared Sub SetDataGridColumnWidthFromRegistry(ByVal tmpKey As RegistryKey, ByVal tmpSubKey As String, ByVal tmpDataGrid As DataGrid)
        Dim tmpRegKey As RegistryKey = tmpKey.OpenSubKey(tmpSubKey)
        Dim tmpColumn As DataGridColumnStyle

        If tmpRegKey Is Nothing Then Exit Sub
        For Each tmpColumn In tmpDataGrid.TableStyles(0).GridColumnStyles
            tmpColumn.Width = CInt(tmpRegKey.GetValue(tmpColumn.MappingName, tmpColumn.Width))
        Next
        tmpRegKey.Close()
    End Sub

    Public Shared Sub LogDataGridColumnWidthToRegistry(ByVal tmpKey As RegistryKey, ByVal tmpSubKey As String, ByVal tmpDataGrid As DataGrid)
        Dim tmpRegKey As RegistryKey = tmpKey.CreateSubKey(tmpSubKey)
        Dim tmpColumn As DataGridColumnStyle

        For Each tmpColumn In tmpDataGrid.TableStyles(0).GridColumnStyles
            tmpRegKey.SetValue(tmpColumn.MappingName, tmpColumn.Width)
        Next
        tmpRegKey.Close()
    End Sub

    Public Shared Sub SetTextBoxLastOpenedDBFilePathFromRegistry(ByVal tmpKey As RegistryKey, ByVal tmpSubKey As String, ByVal tmpTextBox As ToolStripTextBox)
        Dim tmpRegKey As RegistryKey = tmpKey.OpenSubKey(tmpSubKey)

        If tmpRegKey Is Nothing Then Exit Sub
        tmpTextBox.Text = CStr(tmpRegKey.GetValue(LastOpenedDBFilePathValue, tmpTextBox.Text))
        tmpRegKey.Close()
    End Sub

    Public Shared Sub LogTextBoxLastOpenedDBFilePathToRegistry(ByVal tmpKey As RegistryKey, ByVal tmpSubKey As String, ByVal tmpTextBox As ToolStripTextBox)
        Dim tmpRegKey As RegistryKey = tmpKey.CreateSubKey(tmpSubKey)

        tmpRegKey.SetValue(LastOpenedDBFilePathValue, tmpTextBox.Text)
        tmpRegKey.Close()
    End Sub

End Class
