Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form
End Class
