' Stand-in for DevComponents DotNetBar's TabControl and TabControlPanel, on a Panel: a row of tab
' buttons at the top and the attached panel of the selected tab below it.
Imports System.Collections.Generic

Namespace DevComponents.DotNetBar
    ''' <summary>
    ''' Tabs added through TabCollection.Add each get a button in the top strip, and clicking that
    ''' button sets SelectedTabIndex. ShowSelected then makes only the selected tab's attached
    ''' control visible and brings it to the front.
    ''' </summary>
    Public Class TabControlPanel
        Inherits PanelEx
        Public Property TabItem As TabItem
    End Class

    Public Class TabControl
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Private _SelectedTabIndex As Integer
        Private ReadOnly TabStrip As New FlowLayoutPanel

        Public ReadOnly Property Tabs As New TabCollection(Me)
        Public Property CanReorderTabs As Boolean
        Public Property SelectedTabFont As Font
        Public Property TabLayoutType As eTabLayoutType

        Public Class TabCollection
            Inherits List(Of TabItem)
            Private ReadOnly Owner As TabControl
            Friend Sub New(ByVal owner As TabControl)
                Me.Owner = owner
            End Sub
            Public Overloads Sub Add(ByVal tab As TabItem)
                MyBase.Add(tab)
                Owner.AddTabButton(tab)
            End Sub
        End Class

        Public Sub New()
            TabStrip.Dock = DockStyle.Top
            TabStrip.Height = 26
            Controls.Add(TabStrip)
        End Sub

        Public Property SelectedTabIndex As Integer
            Get
                Return _SelectedTabIndex
            End Get
            Set(ByVal value As Integer)
                _SelectedTabIndex = value
                ShowSelected()
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Private Sub AddTabButton(ByVal tab As TabItem)
            Dim b As New Button
            b.Text = tab.Text
            b.AutoSize = True
            AddHandler tab.Changed, Sub() b.Text = tab.Text
            AddHandler b.Click, Sub() SelectedTabIndex = Tabs.IndexOf(tab)
            TabStrip.Controls.Add(b)
            ShowSelected()
        End Sub

        Private Sub ShowSelected()
            For i As Integer = 0 To Tabs.Count - 1
                Dim c As Control = Tabs(i).AttachedControl
                If c IsNot Nothing Then
                    c.Visible = (i = _SelectedTabIndex)
                    If c.Visible Then c.BringToFront()
                End If
            Next
        End Sub
    End Class
End Namespace
