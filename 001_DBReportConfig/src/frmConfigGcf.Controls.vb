Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Partial Public Class frmConfigGcf
    Inherits System.Windows.Forms.Form
#Region "定义GCF中所有控件"
#End Region
End Class
