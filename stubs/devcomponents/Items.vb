' Stand-in for DevComponents DotNetBar's BaseItem and ButtonItem: a component with a Text and a
' Click event. A NavigationPane shows each item as a button; ToString gives the item's Text.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar
    Public Class BaseItem
        Inherits Component

        Private _Text As String = ""
        Private _Enabled As Boolean = True

        Public Event Click As EventHandler
        ''' <summary>Raised when Text, Enabled or Checked change, so a host can redraw the item.</summary>
        Friend Event Changed As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Name As String = ""

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(ByVal value As String)
                _Text = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _Enabled
            End Get
            Set(ByVal value As Boolean)
                _Enabled = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The pane that hosts the item, if any: a click selects the item's panel there.</summary>
        Friend Pane As NavigationPane

        ''' <summary>Acts as a click on the item: its host selects it, then Click is raised.</summary>
        Public Sub RaiseClick()
            If Pane IsNot Nothing Then Pane.SelectItem(Me)
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Private _Checked As Boolean

        Public Property ButtonStyle As eButtonStyle
        Public Property ColorTable As eButtonColor
        Public Property Image As Image
        Public Property OptionGroup As String = ""

        Public Property Checked As Boolean
            Get
                Return _Checked
            End Get
            Set(ByVal value As Boolean)
                _Checked = value
                OnChanged()
            End Set
        End Property
    End Class

    ''' <summary>A tab of a TabControl; AttachedControl is the panel it shows.</summary>
    Public Class TabItem
        Inherits BaseItem

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property AttachedControl As Control
    End Class
End Namespace
