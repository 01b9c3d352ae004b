' Declares a form class that adds no members of its own.
Option Strict Off
Option Explicit On

Friend Class Frm_Prog
	Inherits System.Windows.Forms.Form
End Class
