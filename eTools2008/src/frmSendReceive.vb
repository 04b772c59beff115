Option Strict Off
Option Explicit On

''' <summary>
''' The progress window shown while a file is written or read. The caller shows PictureBox1 when
''' sending and PictureBox2 when receiving, adds the database name to UltraLabel2, and moves
''' UltraLabel1 and UltraProgressBar1 as it goes.
''' </summary>
Public Class frmSendReceive

End Class
