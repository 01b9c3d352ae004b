' Stand-in for the Office command bars and the Office Assistant (Microsoft.Office.Core): command
' bars, their controls, buttons with a Click event and menu popups, held in memory. The Excel
' stand-in window shows them and runs Execute when a person clicks one. Only called members.
Namespace Microsoft.Office.Core

    ''' <summary>A collection counted from 1 whose items are also found by name.</summary>
    Public MustInherit Class ItemList(Of T)
        Implements IEnumerable
        Friend ReadOnly List As New List(Of T)
        Private ReadOnly NameOf_ As Func(Of T, String)

        Friend Sub New(ByVal nameOf_ As Func(Of T, String))
            Me.NameOf_ = nameOf_
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As T
            Get
                ' A name that matches no item gives Nothing here, unlike Office, where CommandBars
                ' with an unknown name raises an error.
                If TypeOf Index Is String Then Return List.Find(Function(x) NameOf_(x) = CStr(Index))
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum

    Public Enum MsoBarPosition
        msoBarTop = 1
    End Enum

    Public Enum MsoBalloonType
        msoBalloonTypeButtons = 0
    End Enum

    Public Enum MsoIconType
        msoIconAlertWarning = 3
    End Enum

    Public Enum MsoButtonSetType
        msoButtonSetYesNoCancel = 1
    End Enum

    Public Enum MsoBalloonButtonType
        msoBalloonButtonYes = -3
        msoBalloonButtonNo = -4
        msoBalloonButtonCancel = -2
    End Enum

    Public Class CommandBars
        Inherits ItemList(Of CommandBar)
        ''' <summary>Counts every change to any bar or control, so a window can redraw when it moves.</summary>
        Public Shared Changes As Integer

        Public Sub New()
            MyBase.New(Function(b) b.Name)
        End Sub

        Public Function Add(Optional ByVal Name As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal MenuBar As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBar
            Dim bar As New CommandBar(Me, CStr(Name), CBool(If(MenuBar, False)))
            List.Add(bar)
            Changes += 1
            Return bar
        End Function


    End Class

    Public Class CommandBar
        Private ReadOnly Owner As CommandBars
        Public ReadOnly Property Name As String
        Public ReadOnly Property Controls As New CommandBarControls()
        Public Property Visible As Boolean = True
        Public ReadOnly Property IsMenuBar As Boolean

        Friend Sub New(ByVal owner As CommandBars, ByVal name As String, ByVal menuBar As Boolean)
            Me.Owner = owner
            Me.Name = name
            IsMenuBar = menuBar
        End Sub

        Public Sub Delete()
            Owner.List.Remove(Me)
            CommandBars.Changes += 1
        End Sub
    End Class

    Public Class CommandBarControls
        Inherits ItemList(Of CommandBarControl)

        Public Sub New()
            MyBase.New(Function(c) c.Caption)
        End Sub

        ''' <summary>
        ''' Id, Parameter and Temporary are ignored here, so a new button or popup always starts
        ''' blank, whereas Office adds the built-in control that Id names.
        ''' </summary>
        Public Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarControl
            Dim ctl As CommandBarControl
            If CInt(If(Type, MsoControlType.msoControlButton)) = MsoControlType.msoControlPopup Then
                ctl = New CommandBarPopup()
            Else
                ctl = New CommandBarButton()
            End If
            ctl.Owner = Me
            If Before Is Nothing Then List.Add(ctl) Else List.Insert(CInt(Before) - 1, ctl)
            CommandBars.Changes += 1
            Return ctl
        End Function


    End Class

    Public MustInherit Class CommandBarControl
        Friend Owner As CommandBarControls
        Private _caption As String = ""
        Private _enabled As Boolean = True

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = value
                CommandBars.Changes += 1
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                CommandBars.Changes += 1
            End Set
        End Property

        Public Sub Delete()
            Owner.List.Remove(Me)
            CommandBars.Changes += 1
        End Sub
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl
        Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

        ''' <summary>Runs the button as a click on it does.</summary>
        Public Sub Execute()
            If Not Enabled Then Return
            Dim cancel As Boolean = False
            RaiseEvent Click(Me, cancel)
        End Sub
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Public ReadOnly Property Controls As New CommandBarControls()
    End Class

    ''' <summary>The Office Assistant; it is never shown here.</summary>
    Public Class Assistant
        Public ReadOnly Property Visible As Boolean = False

        Public ReadOnly Property NewBalloon As Balloon
            Get
                Return New Balloon()
            End Get
        End Property
    End Class

    Public Class Balloon
        Public Property BalloonType As MsoBalloonType
        Public Property Icon As MsoIconType
        Public Property Button As MsoButtonSetType
        Public Property Heading As String
        Public Property Text As String

        ''' <summary>
        ''' Shows a Yes/No/Cancel message box whatever BalloonType, Icon and Button hold, where
        ''' Office shows an Assistant balloon with the chosen button set; any answer other than Yes
        ''' or No counts as Cancel.
        ''' </summary>
        Public Function Show() As MsoBalloonButtonType
            Select Case MsgBox(Text, MsgBoxStyle.YesNoCancel, Heading)
                Case MsgBoxResult.Yes
                    Return MsoBalloonButtonType.msoBalloonButtonYes
                Case MsgBoxResult.No
                    Return MsoBalloonButtonType.msoBalloonButtonNo
            End Select
            Return MsoBalloonButtonType.msoBalloonButtonCancel
        End Function
    End Class

End Namespace
