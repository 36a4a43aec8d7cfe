Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Security
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmFilter
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region
End Class
