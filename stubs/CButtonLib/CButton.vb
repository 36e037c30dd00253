' Stand-in for the third-party CButtonLib button: a colour gradient behind its text (at the top or middle, by TextAlign), ClickButtonArea on a click.
Imports System.Drawing.Drawing2D

Namespace CButtonLib

    ''' <summary>The colours of a gradient fill and their positions (0 to 1) along it.</summary>
    Public Class cBlendItems
        Public Property iColor As Color()
        Public Property iPoint As Single()

        Public Sub New(colors As Color(), points As Single())
            iColor = colors
            iPoint = points
        End Sub
    End Class

    Public Class CButton
        Inherits Button

        Public Event ClickButtonArea(ByVal sender As Object, ByVal e As MouseEventArgs)

        Public Property ColorFillBlend As New cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray}, New Single() {0.0F, 1.0F})

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            ' Every click here, keyboard ones included, raises ClickButtonArea with a fixed left
            ' click at 0,0 instead of the pointer's actual button and position.
            RaiseEvent ClickButtonArea(Me, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim area As Rectangle = ClientRectangle
            If area.Width < 1 Or area.Height < 1 Then Return
            Using brush As New LinearGradientBrush(area, Color.White, Color.Black, LinearGradientMode.Vertical)
                Dim blend As New ColorBlend(ColorFillBlend.iColor.Length)
                blend.Colors = ColorFillBlend.iColor
                blend.Positions = ColorFillBlend.iPoint
                brush.InterpolationColors = blend
                e.Graphics.FillRectangle(brush, area)
            End Using
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, area.Width - 1, area.Height - 1)
            Dim flags As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.HorizontalCenter
            If TextAlign = ContentAlignment.MiddleCenter Then flags = flags Or TextFormatFlags.VerticalCenter
            TextRenderer.DrawText(e.Graphics, Text, Font, area, ForeColor, flags)
        End Sub
    End Class

End Namespace
