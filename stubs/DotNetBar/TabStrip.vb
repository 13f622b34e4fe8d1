' Stand-in for DevComponents.DotNetBar's TabStrip and TabItem (a commercial control suite): a row
' of tabs; choosing one shows its AttachedControl and hides the other tabs' controls.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    Public Enum eTabStripStyle
        Flat
        OneNote
    End Enum

    Public Enum eTabStripAlignment
        Top
        Bottom
        Left
        Right
    End Enum

    Public Class TabItem
        Inherits Component
        Friend Strip As TabStrip
        Private _text As String = ""
        Private _ctl As Control

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Name As String

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Strip?.Invalidate()
            End Set
        End Property

        Public Property AttachedControl As Control
            Get
                Return _ctl
            End Get
            Set(value As Control)
                _ctl = value
                Strip?.ShowSelected()
            End Set
        End Property
    End Class

    Public Class TabsCollection
        Inherits ObjectModel.Collection(Of TabItem)
        Private ReadOnly _strip As TabStrip

        Friend Sub New(strip As TabStrip)
            _strip = strip
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As TabItem
            Get
                Return Me.FirstOrDefault(Function(t) String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub AddRange(items As TabItem())
            For Each t In items
                Add(t)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As TabItem)
            MyBase.InsertItem(index, item)
            item.Strip = _strip
            If _strip.SelectedTab Is Nothing Then _strip.SelectedTab = item Else _strip.ShowSelected()
            _strip.Invalidate()
        End Sub
    End Class

    Public Class TabStrip
        Inherits Control
        Private _sel As TabItem

        Public Event SelectedTabChanged(sender As Object, e As EventArgs)

        Public Sub New()
            Tabs = New TabsCollection(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public ReadOnly Property Tabs As TabsCollection
        Public Property AutoSelectAttachedControl As Boolean = True
        ''' <summary>
        ''' CanReorderTabs, CloseButtonVisible and Style are only stored in this stub, so tabs
        ''' cannot be dragged into a new order, no close button is drawn and every style paints
        ''' alike, whereas DotNetBar's TabStrip acts on all three.
        ''' </summary>
        Public Property CanReorderTabs As Boolean
        Public Property CloseButtonVisible As Boolean
        Public Property Style As eTabStripStyle
        Public Property TabAlignment As eTabStripAlignment

        Public Property SelectedTab As TabItem
            Get
                Return _sel
            End Get
            Set(value As TabItem)
                If value Is _sel Then Return
                _sel = value
                ShowSelected()
                Invalidate()
                RaiseEvent SelectedTabChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return Tabs.IndexOf(_sel)
            End Get
            Set(value As Integer)
                SelectedTab = Tabs(value)
            End Set
        End Property

        ''' <summary>Shows the selected tab's control on top and hides the other tabs' controls.</summary>
        Friend Sub ShowSelected()
            For Each t In Tabs
                If t.AttachedControl Is Nothing Then Continue For
                t.AttachedControl.Visible = t Is _sel
                If t Is _sel Then t.AttachedControl.BringToFront()
            Next
        End Sub

        Private Function TabRects() As List(Of Rectangle)
            Dim list As New List(Of Rectangle), x = 2
            ' Only Bottom changes the layout here: it moves the row of tabs up to y 0. Left and
            ' Right still lay the tabs out in a row across the top, whereas DotNetBar's TabStrip
            ' draws them down the side.
            Dim top = If(TabAlignment = eTabStripAlignment.Bottom, 0, 2)
            For Each t In Tabs
                Dim w = TextRenderer.MeasureText(t.Text, Font).Width + 16
                list.Add(New Rectangle(x, top, w, Height - 3))
                x += w + 1
            Next
            Return list
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rs = TabRects()
            For i = 0 To rs.Count - 1
                Dim sel = Tabs(i) Is _sel
                e.Graphics.FillRectangle(If(sel, SystemBrushes.Window, SystemBrushes.ControlLight), rs(i))
                e.Graphics.DrawRectangle(SystemPens.ControlDark, rs(i))
                TextRenderer.DrawText(e.Graphics, Tabs(i).Text, Font, rs(i), ForeColor)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim rs = TabRects()
            For i = 0 To rs.Count - 1
                If rs(i).Contains(e.Location) Then SelectedTab = Tabs(i)
            Next
        End Sub
    End Class

End Namespace
