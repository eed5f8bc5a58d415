Imports System.ComponentModel

Public Class frmQueryView
    Private mfrmMain As frmRuntimeMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Makes this form an MDI child of the given main form and shows the query view of the report
    ''' at that index in the global report list. The title counts the view's rows, so it reflects
    ''' the view's row filter.
    ''' </summary>
    Public Sub LoadFormObj(ByRef tmpfrmmain As frmRuntimeMain, ByVal tmpCurReportIndex As Integer)
        Dim vSQL As String
        mfrmMain = tmpfrmmain
        Me.MdiParent = mfrmMain
        With DBReportRuntimeGlobal.gDBReportInfo.aReport(tmpCurReportIndex)
            If .DataSource.SelectFromStr.Length > 0 Then
                vSQL = .DataSource.SelectFromStr
            End If

            ' Without a view, the grid is unbound, its caption is blanked and it is hidden, and
            ' the title below falls back to 0 records.
            If .QueryDataView Is Nothing Then
                DataGrid.DataSource = Nothing
                DataGrid.CaptionText = Space(0)
                DataGrid.Visible = False
            Else
                DataGridUtil.DataGridLoadDataSource(Me, Me.DataGrid, .QueryDataView, "yyyy/MM/dd HH:mm:ss")
                ' The data source is read late-bound here. A view that holds no rows keeps the
                ' grid hidden.
                If DataGrid.DataSource.count > 0 Then
                    DataGrid.Visible = True
                Else
                    DataGrid.Visible = False
                End If
            End If
            If DataGrid.DataSource Is Nothing Then
                Me.Text = "Query Data: 0 records"
            Else
                Me.Text = "Query Data: " & DataGrid.DataSource.count & " records"
            End If
        End With
        ' In debug mode the view's row filter is appended after four spaces, for example "Query
        ' Data: 12 records    (RowFilter:...)".
        If gDebugMode > 0 AndAlso DataGrid.DataSource IsNot Nothing Then
            Me.Text = Me.Text & Space(4) & "(RowFilter:" & DataGrid.DataSource.rowfilter & ")"
        End If
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is only hidden, so the same instance and its grid stay
    ''' alive for the next LoadFormObj.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' On every activation the form snaps to the top-left of the MDI area. Its width is the main
    ''' form's client width minus 220, for example 1000 gives 780. mfrmMain is read here, so
    ''' LoadFormObj must run before the first activation.
    ''' </summary>
    Private Sub frmRawData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Top = 0
        Me.Left = 0
        Me.Width = mfrmMain.ClientSize.Width - 220
    End Sub
End Class
