Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Public Class frmSplash
	''' <summary>
	''' Designer controls and the background image exist only after InitializeComponent has run, so
	''' it must come first.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
End Class
