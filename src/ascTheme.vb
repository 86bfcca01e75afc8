''' <summary>A large themed button that glows while the pointer is over it.</summary>
Public Class ascButton_Big
    Inherits Button

    ''' <summary>
    ''' hover is set on enter and cleared on leave, and each change repaints to switch the glow.
    ''' </summary>
    Private hover As Boolean

    Public Property GlowColor As Color

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        hover = True
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        hover = False
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        ' The parent's colour fills the corners outside the rounded outline.
        g.Clear(Parent.BackColor)
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' A disabled button under the pointer draws like an unhovered one, with grey text.
        Dim glow = hover AndAlso Enabled
        ' Insetting by 1 and shrinking by 3 keeps the 2-pixel glow pen inside the control.
        Using outline = RoundRect(New Rectangle(1, 1, Width - 3, Height - 3), 5), fill As New SolidBrush(HeaderColor), edge As New Pen(If(glow, GlowColor, EdgeColor), If(glow, 2, 1))
            g.FillPath(fill, outline)
            g.DrawPath(edge, outline)
        End Using
        Dim left = 0
        If Image IsNot Nothing Then
            g.DrawImage(Image, 8, (Height - Image.Height) \ 2, Image.Width, Image.Height)
            ' The text is centred in the width left after the image.
            left = Image.Width + 8
        End If
        Dim color = If(Not Enabled, SystemColors.GrayText, If(glow, GlowColor, ForeColor))
        TextRenderer.DrawText(g, Text, Font, New Rectangle(left, 0, Width - left, Height), color, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class

''' <summary>A themed progress bar, filled in proportion to Value / Maximum.</summary>
Public Class ascProgressBar
    Inherits Control

    Private progress As Integer

    Public Property Maximum As Integer = 100

    Public Property Value As Integer
        Get
            Return progress
        End Get
        Set(value As Integer)
            ' Each Value change repaints; setting Maximum does not.
            progress = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        g.Clear(HeaderColor)
        Using fill As New SolidBrush(AccentColor), edge As New Pen(EdgeColor)
            ' Multiplying before the integer division keeps small ratios from truncating to 0:
            ' Width 200, Value 37 and Maximum 100 give a fill 74 wide and the label "37%".
            g.FillRectangle(fill, 0, 0, Width * Value \ Maximum, Height)
            g.DrawRectangle(edge, 0, 0, Width - 1, Height - 1)
        End Using
        TextRenderer.DrawText(g, Value * 100 \ Maximum & "%", Font, ClientRectangle, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class
