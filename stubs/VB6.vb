' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6): the control
' arrays that the upgraded forms use, and the helper functions that they call.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        ''' <summary>Formats a value: "&lt;" lowercases the text, any other format goes to Strings.Format.</summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Style = "<" Then Return LCase(CStr(Expression))
            Return Strings.Format(Expression, Style)
        End Function

        ''' <summary>The text of item Index of a list box or combo box.</summary>
        Public Function GetItemString(ByVal LB As Object, ByVal Index As Integer) As String
            Return LB.GetItemText(LB.Items(Index))
        End Function
    End Module

    ''' <summary>Controls of one kind reached by index, whose Click events are raised as the array's.</summary>
    Public Class ControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize
        Private ReadOnly Items As New Dictionary(Of T, Short)
        Public Event Click As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            Items(o) = Index
            AddHandler o.Click, Sub(sender, e) RaiseEvent Click(sender, e)
        End Sub

        Public Function GetIndex(ByVal o As T) As Short
            Return Items(o)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits ControlArray(Of PictureBox)

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits ControlArray(Of GroupBox)

        Public Sub New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

End Namespace
