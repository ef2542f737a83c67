' Stand-in for the third-party line control Line.simpleline.assemblies.simpleLine, which can't be
' had: only the members the forms' designers set, drawing a plain or gradient line.
Imports System.Drawing.Drawing2D

Namespace assemblies

    Public Enum GradientDirection
        GradientLeftToRight = LinearGradientMode.Horizontal
    End Enum

    Public Enum LineStyle
        Solid = DashStyle.Solid
    End Enum

    ''' <summary>A horizontal line across the control, over its fill colour.</summary>
    Public Class simpleLine
        Inherits Control

        Public Property FillColor As Color = Color.Transparent
        Public Property FitToParent As Boolean
        Public Property Gradient As Color = Color.Transparent
        Public Property GradientAngle As GradientDirection = GradientDirection.GradientLeftToRight
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property Style As LineStyle = LineStyle.Solid
        Public Property UseGradient As Boolean

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If FitToParent AndAlso Parent IsNot Nothing Then Width = Parent.ClientSize.Width
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If FillColor <> Color.Transparent Then e.Graphics.Clear(FillColor)
            Using pen As New Pen(LineColor, LineWidth)
                pen.DashStyle = CType(Style, DashStyle)
                If UseGradient Then pen.Brush = New LinearGradientBrush(ClientRectangle, LineColor, Gradient, CType(GradientAngle, LinearGradientMode))
                e.Graphics.DrawLine(pen, 0, Height \ 2, Width, Height \ 2)
            End Using
        End Sub

    End Class

End Namespace
