' Stand-in for DevComponents.DotNetBar's PanelEx and its ItemStyle (a commercial control suite):
' a panel that paints its Text over a gradient of scheme colours.
Namespace DevComponents.DotNetBar

    Public Enum eColorSchemePart
        None
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Class ColorEx
        Public Property ColorSchemePart As eColorSchemePart
        Public Property Color As Color

        ''' <summary>The colour to paint with: the scheme's colour for the part, else Color.</summary>
        Friend Function Value() As Color
            ' Each scheme part maps to a fixed system colour in this stub, whereas DotNetBar takes
            ' these colours from the colour scheme in use.
            Select Case ColorSchemePart
                Case eColorSchemePart.PanelBackground : Return SystemColors.ControlLightLight
                Case eColorSchemePart.PanelBackground2 : Return SystemColors.Control
                Case eColorSchemePart.PanelBorder : Return SystemColors.ControlDark
                Case eColorSchemePart.PanelText : Return SystemColors.ControlText
            End Select
            Return Color
        End Function
    End Class

    Public Class ItemStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public Property MarginLeft As Integer
        Public Property WordWrap As Boolean
    End Class

    Public Class PanelEx
        Inherits Panel

        Public ReadOnly Property Style As New ItemStyle

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r = ClientRectangle
            If r.Width > 0 AndAlso r.Height > 0 Then
                Using br As New Drawing2D.LinearGradientBrush(r, Style.BackColor1.Value, Style.BackColor2.Value, Style.GradientAngle)
                    e.Graphics.FillRectangle(br, r)
                End Using
                If Style.Border = eBorderType.SingleLine Then
                    Using p As New Pen(Style.BorderColor.Value)
                        e.Graphics.DrawRectangle(p, 0, 0, r.Width - 1, r.Height - 1)
                    End Using
                End If
                Dim tr = Rectangle.FromLTRB(2 + Style.MarginLeft, 1, r.Width - 2, r.Height - 1)
                Using sf As New StringFormat, tb As New SolidBrush(Style.ForeColor.Value)
                    sf.Alignment = Style.Alignment
                    sf.LineAlignment = StringAlignment.Center
                    If Not Style.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap : sf.Trimming = StringTrimming.EllipsisCharacter
                    e.Graphics.DrawString(Text, Font, tb, tr, sf)
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class

End Namespace
