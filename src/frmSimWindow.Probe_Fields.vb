Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Friend Class frmSimWindow
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' This field is declared Public, but the enclosing class is Friend, so it is still reachable
	''' only from inside the same assembly.
	''' </summary>
	Public WithEvents Label2 As System.Windows.Forms.Label
	''' <summary>
	''' Like Label2 and txtSearch, this is Public, so other classes in the assembly can set its text
	''' directly.
	''' </summary>
	Public WithEvents lblProbe As System.Windows.Forms.Label
	Public WithEvents txtSearch As System.Windows.Forms.TextBox
End Class
