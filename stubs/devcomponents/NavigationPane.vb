' Stand-in for DevComponents DotNetBar's NavigationPane and NavigationPanePanel, on a Panel: a title
' at the top, one button per item at the bottom, and the panel of the selected item filling the rest.
' Clicking an item's button checks it, shows the NavigationPanePanel whose ParentItem it is, and
' raises the item's Click.
Imports System.Collections.Generic

Namespace DevComponents.DotNetBar
    Public Class NavigationPanePanel
        Inherits PanelEx
        Public Property ParentItem As BaseItem
    End Class

    Public Class NavigationPane
        Inherits Panel

        Public ReadOnly Property TitlePanel As New PanelEx
        Public ReadOnly Property Items As New ItemCollection(Me)
        Public Property ItemPaddingBottom As Integer
        Public Property ItemPaddingTop As Integer
        Public Property NavigationBarHeight As Integer
        Public Property Style As eDotNetBarStyle

        Private ReadOnly ItemButtons As New Dictionary(Of BaseItem, Button)
        Private ReadOnly TitleLabel As New Label
        Private SelectedItem As BaseItem

        Public Class ItemCollection
            Inherits List(Of BaseItem)
            Private ReadOnly Owner As NavigationPane
            Friend Sub New(ByVal owner As NavigationPane)
                Me.Owner = owner
            End Sub
            ''' <summary>
            ''' Only this AddRange gives an item its button and its link to the pane. An item put in
            ''' with the List's own Add or Insert appears in Items but gets neither, unlike
            ''' DotNetBar, where any item added to the pane's Items is shown.
            ''' </summary>
            Public Overloads Sub AddRange(ByVal newItems As BaseItem())
                For Each item As BaseItem In newItems
                    Add(item)
                    Owner.AddItemButton(item)
                Next
            End Sub
        End Class

        Public Sub New()
            TitleLabel.Dock = DockStyle.Fill
            TitleLabel.TextAlign = ContentAlignment.MiddleLeft
            TitleLabel.Font = New Font(Font.FontFamily, 12, FontStyle.Bold)
            TitlePanel.Controls.Add(TitleLabel)
            AddHandler TitlePanel.TextChanged, Sub() TitleLabel.Text = TitlePanel.Text
            Controls.Add(TitlePanel)
        End Sub

        Private Sub AddItemButton(ByVal item As BaseItem)
            Dim b As New Button
            b.Name = "nav_" & item.Name
            b.TextAlign = ContentAlignment.MiddleLeft
            item.Pane = Me
            ItemButtons(item) = b
            AddHandler b.Click, Sub() If item.Enabled Then item.RaiseClick()
            AddHandler item.Changed, Sub() RefreshItemButton(item)
            RefreshItemButton(item)
            Controls.Add(b)
            PerformLayout()
        End Sub

        Private Sub RefreshItemButton(ByVal item As BaseItem)
            Dim b As Button = ItemButtons(item)
            b.Text = item.Text
            b.Name = "nav_" & item.Name
            b.Enabled = item.Enabled
            Dim bi = TryCast(item, ButtonItem)
            b.Font = New Font(b.Font, If(bi IsNot Nothing AndAlso bi.Checked, FontStyle.Bold, FontStyle.Regular))
        End Sub

        ''' <summary>Checks the item (unchecking the others), shows its panel and puts its text in the title.</summary>
        Friend Sub SelectItem(ByVal item As BaseItem)
            SelectedItem = item
            For Each other As BaseItem In Items
                Dim bi = TryCast(other, ButtonItem)
                If bi IsNot Nothing Then bi.Checked = other Is item
            Next
            TitlePanel.Text = item.Text
            For Each c As Control In Controls
                Dim p = TryCast(c, NavigationPanePanel)
                If p IsNot Nothing Then p.Visible = p.ParentItem Is item
            Next
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, NavigationPanePanel)
            If p IsNot Nothing Then p.Visible = SelectedItem IsNot Nothing AndAlso p.ParentItem Is SelectedItem
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            Const TitleHeight As Integer = 26, ButtonHeight As Integer = 30
            Dim w As Integer = ClientSize.Width
            TitlePanel.SetBounds(0, 0, w, TitleHeight)
            Dim y As Integer = ClientSize.Height - Items.Count * ButtonHeight
            For Each item As BaseItem In Items
                ItemButtons(item).SetBounds(0, y, w, ButtonHeight)
                y += ButtonHeight
            Next
            For Each c As Control In Controls
                If TypeOf c Is NavigationPanePanel Then
                    c.Dock = DockStyle.None
                    c.SetBounds(0, TitleHeight, w, Math.Max(0, ClientSize.Height - TitleHeight - Items.Count * ButtonHeight))
                End If
            Next
        End Sub
    End Class
End Namespace
