Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Frm_Color
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container owned by the form for components that need disposal alongside it. The
    ''' DesignerGenerated attribute on the class means the Windows Forms designer rewrites these
    ''' declarations, so changes made by hand here can be lost.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared Public rather than Friend, so code outside the assembly that holds the form can
    ''' reach the tooltip and change its text.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Holds the original index as text, not as an Integer, and starts as Nothing. Because Option
    ''' Strict is Off, turning it back into a number happens silently at run time, and non-numeric
    ''' text fails there with an InvalidCastException instead of at compile time.
    ''' </summary>
    Dim szOrgColorIndex As String

End Class
