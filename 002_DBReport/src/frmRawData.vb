Imports System.ComponentModel
Public Class frmRawData
    Private mfrmMain As frmRuntimeMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Makes this form an MDI child of the main form and binds the report's raw table to the grid.
    ''' The title counts the table's Rows, which is all rows and ignores any view filter. Unlike the
    ''' query view, the grid's visibility is left as it is.
    ''' </summary>
    Public Sub LoadFormObj(ByRef tmpfrmMain As frmRuntimeMain, ByVal tmpCurReportIndex As Integer)
        Dim vSQL As String
        Dim vDataGridTableStyle As New DataGridTableStyle

        mfrmMain = tmpfrmMain
        Me.MdiParent = mfrmMain
        With DBReportRuntimeGlobal.gDBReportInfo.aReport(tmpCurReportIndex)
            If .DataSource.SelectFromStr.Length > 0 Then
                vSQL = .DataSource.SelectFromStr
            End If

            If .RawDataTable Is Nothing Then
                DataGrid.DataSource = Nothing
                DataGrid.CaptionText = Space(0)
            Else
                DataGridUtil.DataGridLoadDataSource(Me, Me.DataGrid, .RawDataTable, "yyyy/MM/dd HH:mm:ss")
            End If
            If DataGrid.DataSource Is Nothing Then
                Text = "Raw Data: 0 records"
            Else
                Text = "Raw Data: " & DataGrid.DataSource.rows.count & " records"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the instance can be reloaded later.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Same placement as the query view: top-left of the MDI area, with width equal to the main
    ''' client width minus 220.
    ''' </summary>
    Private Sub frmRawData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Top = 0
        Me.Left = 0
        Me.Width = mfrmMain.ClientSize.Width - 220
    End Sub
End Class
