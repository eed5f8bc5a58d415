<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigAddNewGroup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents lblRptDsc As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents lblRptName As System.Windows.Forms.Label
    Friend WithEvents txtGroupDsc As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigAddNewGroup))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnRename = New System.Windows.Forms.Button
        Me.lblRptDsc = New System.Windows.Forms.Label
        Me.txtGroupDsc = New System.Windows.Forms.TextBox
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.lblRptName = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = Nothing
        Me.btnCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackgroundImage = Nothing
        Me.btnCancel.Font = Nothing
        Me.btnCancel.Name = "btnCancel"
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackgroundImage = Nothing
        Me.btnOK.Font = Nothing
        Me.btnOK.Name = "btnOK"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.btnRename)
        Me.GroupBox1.Controls.Add(Me.lblRptDsc)
        Me.GroupBox1.Controls.Add(Me.txtGroupDsc)
        Me.GroupBox1.Controls.Add(Me.txtGroupName)
        Me.GroupBox1.Controls.Add(Me.lblRptName)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnRename
        '
        Me.btnRename.AccessibleDescription = Nothing
        Me.btnRename.AccessibleName = Nothing
        resources.ApplyResources(Me.btnRename, "btnRename")
        Me.btnRename.BackgroundImage = Nothing
        Me.btnRename.Font = Nothing
        Me.btnRename.Name = "btnRename"
        '
        'lblRptDsc
        '
        Me.lblRptDsc.AccessibleDescription = Nothing
        Me.lblRptDsc.AccessibleName = Nothing
        resources.ApplyResources(Me.lblRptDsc, "lblRptDsc")
        Me.lblRptDsc.Font = Nothing
        Me.lblRptDsc.Name = "lblRptDsc"
        '
        'txtGroupDsc
        '
        Me.txtGroupDsc.AccessibleDescription = Nothing
        Me.txtGroupDsc.AccessibleName = Nothing
        resources.ApplyResources(Me.txtGroupDsc, "txtGroupDsc")
        Me.txtGroupDsc.BackgroundImage = Nothing
        Me.txtGroupDsc.Font = Nothing
        Me.txtGroupDsc.Name = "txtGroupDsc"
        '
        'txtGroupName
        '
        Me.txtGroupName.AccessibleDescription = Nothing
        Me.txtGroupName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtGroupName, "txtGroupName")
        Me.txtGroupName.BackgroundImage = Nothing
        Me.txtGroupName.Font = Nothing
        Me.txtGroupName.Name = "txtGroupName"
        '
        'lblRptName
        '
        Me.lblRptName.AccessibleDescription = Nothing
        Me.lblRptName.AccessibleName = Nothing
        resources.ApplyResources(Me.lblRptName, "lblRptName")
        Me.lblRptName.Font = Nothing
        Me.lblRptName.Name = "lblRptName"
        '
        'frmConfigAddNewGroup
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = Nothing
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigAddNewGroup"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
