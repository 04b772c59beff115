Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form
	
	Private Sub frmMainUpdate_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Skips usage tracking when the shared helper was never set up.
		If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
		
	End Sub
	
	''' <summary>
	''' Closing runs the Closing handler, which saves the settings and clears IsLoaded_frmMainUpdate.
	''' </summary>
	Private Sub cmdclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdclose.Click
		Try
			Me.Close()
		Catch ex As Exception
		End Try
	End Sub
End Class
