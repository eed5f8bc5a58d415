Imports DBReportConfigClassUtil
Imports System.Drawing.Drawing2D

Partial Public Class frmConfigGcf
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' Each text attribute gets its own instance, so changing one (say the Y title font) does
        ' not change any other. They are created before InitializeComponent, so code that runs
        ' while the controls are built already finds them set.
        mAxisYTitleAttr = New DBReportConfigTextAttr()
        mAxisYTickLabelAttr = New DBReportConfigTextAttr()
        mAxisXTitleAttr = New DBReportConfigTextAttr()
        mAxisXTickLabelAttr = New DBReportConfigTextAttr()
        mAxisDateTimeDataLabelAttr = New DBReportConfigTextAttr()
        mLegendTitleAttr = New DBReportConfigTextAttr()
        mLegendFontAttr = New DBReportConfigTextAttr()
        ' The settings object is not Nothing once the constructor ends, even if no settings are
        ' loaded into the form.
        mDBReportConfigGcf = New DBReportConfigGcf()
        ' The help key is held as a string, not a number.
        mHelpID = "19"

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only on an explicit Dispose. When the finalizer calls this
        ' with disposing False, they must not be touched.
        If disposing Then
            ' components stays Nothing when the designer added no component that needs disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is always disposed, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
