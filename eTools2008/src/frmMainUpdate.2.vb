Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports Infragistics.Win
Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region 
End Class
