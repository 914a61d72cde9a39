Imports System.Data.SqlServerCe
Imports Microsoft.WindowsCE.Forms
Imports System.Windows.Forms.DataGrid
Imports System.Data.Common


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


End Class
