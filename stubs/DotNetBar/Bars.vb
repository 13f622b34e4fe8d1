' Stand-in for DevComponents.DotNetBar's bars (a commercial control suite): the DotNetBarManager,
' its Bars and context pop-ups, and the ButtonItem, LabelItem, ProgressBarItem and ComboBoxItem
' items, built on the Windows Forms ToolStrip classes.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    Public Class ButtonItem
        Inherits ToolStripMenuItem
        Friend Manager As DotNetBarManager

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub

        Public Property Tooltip As String
            Get
                Return ToolTipText
            End Get
            Set(value As String)
                ToolTipText = value
            End Set
        End Property

        Public ReadOnly Property SubItems As ToolStripItemCollection
            Get
                Return DropDownItems
            End Get
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If Not HasDropDownItems Then DotNetBarManager.Find(Me)?.RaiseItemClick(Me)
        End Sub
    End Class

    Public Class LabelItem
        Inherits ToolStripLabel

        Public Sub New()
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub
    End Class

    Public Class ProgressBarItem
        Inherits ToolStripProgressBar

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Overrides Property Text As String
            Get
                Return ToolTipText
            End Get
            Set(value As String)
                ToolTipText = value
            End Set
        End Property
    End Class

    Public Class ComboBoxItem
        Inherits ToolStripComboBox

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            DotNetBarManager.Find(Me)?.RaiseItemClick(Me)
        End Sub
    End Class

    Public Class Bar
        Inherits ToolStrip
        Friend Manager As DotNetBarManager

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(name As String, text As String)
            MyBase.New()
            Me.Name = name
            Me.Text = text
        End Sub

        Public Sub RecalcLayout()
            PerformLayout()
        End Sub
    End Class

    Public Class BarsCollection
        Inherits ObjectModel.Collection(Of Bar)
        Private ReadOnly _mgr As DotNetBarManager

        Friend Sub New(mgr As DotNetBarManager)
            _mgr = mgr
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As Bar
            Get
                Return Me.FirstOrDefault(Function(b) String.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Bar)
            MyBase.InsertItem(index, item)
            item.Manager = _mgr
            If item.Parent Is Nothing Then _mgr.ParentForm?.Controls.Add(item)
        End Sub
    End Class

    Public Class ContextMenusCollection
        Inherits ObjectModel.Collection(Of ButtonItem)
        Private ReadOnly _mgr As DotNetBarManager

        Friend Sub New(mgr As DotNetBarManager)
            _mgr = mgr
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As ButtonItem
            Get
                Return Me.FirstOrDefault(Function(b) String.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As ButtonItem)
            MyBase.InsertItem(index, item)
            item.Manager = _mgr
        End Sub
    End Class

    Public Class DotNetBarManager
        Inherits Component

        Public Event ItemClick(sender As Object, e As EventArgs)

        Public Sub New()
            Bars = New BarsCollection(Me)
            ContextMenus = New ContextMenusCollection(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public Property ParentForm As Form
        Public ReadOnly Property Bars As BarsCollection
        Public ReadOnly Property ContextMenus As ContextMenusCollection

        Friend Sub RaiseItemClick(item As ToolStripItem)
            RaiseEvent ItemClick(item, EventArgs.Empty)
        End Sub

        ''' <summary>The manager an item belongs to, found through the bar, pop-up or menu holding it.</summary>
        Friend Shared Function Find(item As ToolStripItem) As DotNetBarManager
            Do While item IsNot Nothing
                Dim b = TryCast(item, ButtonItem)
                If b IsNot Nothing AndAlso b.Manager IsNot Nothing Then Return b.Manager
                Dim owner = item.Owner
                If TypeOf owner Is Bar Then Return DirectCast(owner, Bar).Manager
                If owner IsNot Nothing AndAlso TypeOf owner.Tag Is DotNetBarManager Then Return owner.Tag
                item = TryCast(owner, ToolStripDropDown)?.OwnerItem
            Loop
            Return Nothing
        End Function

        ''' <summary>
        ''' Gives the control a context menu showing the entries of the pop-up named name: they move
        ''' into the menu while it is open and back to the pop-up when it closes, so several controls
        ''' share the same items.
        ''' </summary>
        Public Sub SetContextMenuEx(control As Control, name As String)
            Dim menu As New ContextMenuStrip With {.Tag = Me}
            AddHandler menu.Opening, Sub(s, e)
                                         Dim pop = ContextMenus(name)
                                         If pop IsNot Nothing Then MoveItems(pop.SubItems, menu.Items)
                                         e.Cancel = menu.Items.Count = 0
                                     End Sub
            ' The items go back once the click that closed the menu has been handled.
            AddHandler menu.Closed, Sub(s, e)
                                        Dim pop = ContextMenus(name)
                                        If pop IsNot Nothing Then control.BeginInvoke(New Action(Sub() MoveItems(menu.Items, pop.SubItems)))
                                    End Sub
            control.ContextMenuStrip = menu
        End Sub

        Private Shared Sub MoveItems(src As ToolStripItemCollection, dst As ToolStripItemCollection)
            Dim items(src.Count - 1) As ToolStripItem
            src.CopyTo(items, 0)
            For Each it In items
                src.Remove(it)
                dst.Add(it)
            Next
        End Sub
    End Class

End Namespace
