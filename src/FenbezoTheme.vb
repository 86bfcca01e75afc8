''' <summary>A named colour of a theme control's palette.</summary>
Public Class Bloom
    Public Property Name As String
    Public Property Value As Color
End Class

Friend Module ThemeDrawing
    ''' <summary>
    ''' Colours shared by the themed controls: HeaderColor fills the form's header, the text box,
    ''' the caption buttons, the big button and the progress track, EdgeColor draws their outlines,
    ''' and AccentColor draws the line under the header and the progress fill.
    ''' </summary>
    Friend ReadOnly HeaderColor As Color = Color.FromArgb(30, 30, 30)
    Friend ReadOnly EdgeColor As Color = Color.FromArgb(55, 55, 55)
    Friend ReadOnly AccentColor As Color = Color.FromArgb(5, 125, 250)

    ''' <summary>The outline of r with corners rounded by the given radius.</summary>
    Friend Function RoundRect(r As Rectangle, radius As Integer) As GraphicsPath
        ' Each arc is a quarter circle in a 2·radius square at one corner, going clockwise from
        ' the top left; the path joins consecutive arcs with straight edges, and CloseFigure adds
        ' the left edge. For r = (0, 0, 100, 40) and radius 6 the squares sit at (0,0), (88,0),
        ' (88,28) and (0,28), each 12 wide. The caller owns and disposes the path.
        Dim path As New GraphicsPath
        path.AddArc(r.X, r.Y, radius * 2, radius * 2, 180, 90)
        path.AddArc(r.Right - radius * 2, r.Y, radius * 2, radius * 2, 270, 90)
        path.AddArc(r.Right - radius * 2, r.Bottom - radius * 2, radius * 2, radius * 2, 0, 90)
        path.AddArc(r.X, r.Bottom - radius * 2, radius * 2, radius * 2, 90, 90)
        path.CloseFigure()
        Return path
    End Function
End Module

''' <summary>What the Fenbezo controls share: the settings that the designer sets on each, and their own drawing.</summary>
Public Class FenbezoControl
    Inherits Control

    Public Property Colors As Bloom()
    Public Property Customization As String
    ''' <summary>
    ''' FenbezoForm and FenbezoTextBox read NoRounding and Image. When NoRounding is set, both draw
    ''' square corners.
    ''' </summary>
    Public Property NoRounding As Boolean
    Public Property Transparent As Boolean
    Public Property Image As Image

    Public Sub New()
        ' UserPaint with AllPaintingInWmPaint leaves all drawing, background included, to OnPaint.
        ' OptimizedDoubleBuffer draws off screen first, and ResizeRedraw repaints the whole
        ' control on each resize, which the size-based layouts below depend on.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub
End Class

''' <summary>
''' The themed body of a borderless form: it fills the form, draws the header with the title, and lets
''' the user move the form by its header and resize it by its edges.
''' </summary>
Public Class FenbezoForm
    Inherits FenbezoControl

    ''' <summary>
    ''' Presses above HeaderHeight move the form, and the icon is centred in it at y = (38 − 16) \ 2
    ''' = 11. Grip is the width of the band along each edge where a press resizes.
    ''' </summary>
    Private Const HeaderHeight As Integer = 38
    Private Const Grip As Integer = 6

    ''' <summary>
    ''' The drag state is set on mouse down, read on each move and cleared on mouse up. Each move
    ''' works from the pointer and form bounds saved at the press, not from the previous move.
    ''' </summary>
    Private dragging As Boolean
    Private dragEdges As AnchorStyles
    Private dragOrigin As Point
    Private dragBounds As Rectangle

    Public Property SmartBounds As Boolean
    Public Property Movable As Boolean
    Public Property Sizable As Boolean
    Public Property ShowIcon As Boolean
    Public Property Icon As Icon
    ''' <summary>
    ''' These four reach the host form only in OnParentChanged, so a change made after the control
    ''' is parented doesn't reach the form until it is parented again.
    ''' </summary>
    Public Property BorderStyle As FormBorderStyle
    Public Property StartPosition As FormStartPosition
    Public Property TransparencyKey As Color

    ' The form takes its border style, start position and transparency key from here, and the icon
    ' only when one is set here, so that the form's own icon stays.
    Protected Overrides Sub OnParentChanged(e As EventArgs)
        MyBase.OnParentChanged(e)
        ' When the parent is not a Form, such as a panel, nothing is copied.
        Dim form = TryCast(Parent, Form)
        If form Is Nothing Then Return
        form.FormBorderStyle = BorderStyle
        form.StartPosition = StartPosition
        form.TransparencyKey = TransparencyKey
        If Icon IsNot Nothing Then form.Icon = Icon
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        ' With AllPaintingInWmPaint no background was erased, so Clear paints it here.
        g.Clear(BackColor)
        Using header As New SolidBrush(HeaderColor), accent As New Pen(AccentColor), edge As New Pen(EdgeColor)
            g.FillRectangle(header, 0, 0, Width, HeaderHeight)
            g.DrawLine(accent, 0, HeaderHeight, Width, HeaderHeight)
            ' The outline uses Width − 1 and Height − 1 because a one-pixel pen covers one pixel
            ' beyond the given size; this keeps the right and bottom lines inside.
            g.DrawRectangle(edge, 0, 0, Width - 1, Height - 1)
        End Using
        ' left is where the next header item starts: 22 after the icon (16 plus a 6 gap), then
        ' Image.Width + 6 after the image.
        Dim left = 12
        ' The control's own Icon comes first, then the host form's; with no host form, ?. gives
        ' Nothing and no icon is drawn.
        Dim formIcon = If(Icon, FindForm()?.Icon)
        If ShowIcon AndAlso formIcon IsNot Nothing Then
            g.DrawIcon(formIcon, New Rectangle(left, (HeaderHeight - 16) \ 2, 16, 16))
            left += 22
        End If
        If Image IsNot Nothing Then
            ' The image is centred vertically: a 24-high image lands at y = (38 − 24) \ 2 = 7.
            g.DrawImage(Image, left, (HeaderHeight - Image.Height) \ 2, Image.Width, Image.Height)
            left += Image.Width + 6
        End If
        TextRenderer.DrawText(g, Text, Font, New Rectangle(left, 0, Width - left, HeaderHeight), Color.White, TextFormatFlags.VerticalCenter)
        If Not NoRounding Then
            ' The corners outside the rounded outline take the transparency key, which cuts them out.
            Using outside As New Region(ClientRectangle), key As New SolidBrush(TransparencyKey)
                ' The region left is the four corner slivers outside the rounded outline. The host
                ' form only cuts them out if its key matches TransparencyKey, which
                ' OnParentChanged copies over.
                outside.Exclude(RoundRect(ClientRectangle, 6))
                g.FillRegion(key, outside)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Edges combine as flags, so a corner sets two of them. With Width 600, Height 400 and p =
    ''' (598, 398), the result is Right and Bottom. When Sizable is off the result is always None,
    ''' so presses never resize.
    ''' </summary>
    Private Function EdgesAt(p As Point) As AnchorStyles
        Dim edges = AnchorStyles.None
        If Sizable Then
            If p.X < Grip Then edges = edges Or AnchorStyles.Left
            If p.X >= Width - Grip Then edges = edges Or AnchorStyles.Right
            If p.Y < Grip Then edges = edges Or AnchorStyles.Top
            If p.Y >= Height - Grip Then edges = edges Or AnchorStyles.Bottom
        End If
        Return edges
    End Function

    ' A press on an edge resizes the form, one on the rest of the header moves it. Both follow the
    ' pointer on the screen, as the form moves under it.
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Only the left button starts a drag.
        If e.Button <> MouseButtons.Left Then Return
        dragEdges = EdgesAt(e.Location)
        ' A press on an edge resizes even inside the header, because any edge flag sets dragging
        ' and suppresses the move. A press below the header and off the edges leaves dragging
        ' False.
        dragging = dragEdges <> AnchorStyles.None OrElse (Movable AndAlso e.Y < HeaderHeight)
        dragOrigin = Cursor.Position
        dragBounds = FindForm().Bounds
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If Not dragging Then Return
        ' dx and dy are the total pointer travel since the press. A press at (500, 300) with the
        ' pointer now at (540, 330) gives dx = 40 and dy = 30.
        Dim dx = Cursor.Position.X - dragOrigin.X, dy = Cursor.Position.Y - dragOrigin.Y
        Dim b = dragBounds
        ' The offset applies only when no edge is grabbed, so a resize never also moves the form.
        If dragEdges = AnchorStyles.None Then b.Offset(dx, dy)
        ' Moving the left or top edge shifts the position and shrinks the size by the same amount,
        ' so the opposite edge stays put. For X = 100, Width = 600 and dx = −20, the result is X =
        ' 80, Width = 620.
        If dragEdges.HasFlag(AnchorStyles.Left) Then b.X += dx : b.Width -= dx
        If dragEdges.HasFlag(AnchorStyles.Right) Then b.Width += dx
        If dragEdges.HasFlag(AnchorStyles.Top) Then b.Y += dy : b.Height -= dy
        If dragEdges.HasFlag(AnchorStyles.Bottom) Then b.Height += dy
        FindForm().Bounds = b
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Releasing any button ends the drag.
        dragging = False
    End Sub
End Class

''' <summary>A themed frame around a real TextBox, which holds the text.</summary>
Public Class FenbezoTextBox
    Inherits FenbezoControl

    ''' <summary>
    ''' The inner TextBox holds the text and the settings that the properties below forward to it.
    ''' It is borderless and takes the header colour, so it blends into the frame drawn by OnPaint.
    ''' </summary>
    Private ReadOnly box As New TextBox With {.BorderStyle = BorderStyle.None, .BackColor = HeaderColor, .ForeColor = Color.Gainsboro}

    Public Sub New()
        BackColor = HeaderColor
        Controls.Add(box)
    End Sub

    Public Overrides Property Text As String
        Get
            Return box.Text
        End Get
        Set(value As String)
            box.Text = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return box.MaxLength
        End Get
        Set(value As Integer)
            box.MaxLength = value
        End Set
    End Property

    Public Property Multiline As Boolean
        Get
            Return box.Multiline
        End Get
        Set(value As Boolean)
            box.Multiline = value
        End Set
    End Property

    Public Property [ReadOnly] As Boolean
        Get
            Return box.ReadOnly
        End Get
        Set(value As Boolean)
            box.ReadOnly = value
        End Set
    End Property

    Public Property TextAlign As HorizontalAlignment
        Get
            Return box.TextAlign
        End Get
        Set(value As HorizontalAlignment)
            box.TextAlign = value
        End Set
    End Property

    Public Property UseSystemPasswordChar As Boolean
        Get
            Return box.UseSystemPasswordChar
        End Get
        Set(value As Boolean)
            box.UseSystemPasswordChar = value
        End Set
    End Property

    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        ' Without an image, the box starts 6 in. With one, it starts past the image drawn at x = 6
        ' plus a 6 gap, so a 16-wide image gives left = 28.
        Dim left = If(Image Is Nothing, 6, Image.Width + 12)
        ' A multiline box fills the height inside 6-pixel margins. A single-line box keeps its
        ' font-based height and is centred: Height 30 with a 20-high box gives y = 5.
        If box.Multiline Then
            box.SetBounds(left, 6, Width - left - 6, Height - 12)
        Else
            box.SetBounds(left, (Height - box.Height) \ 2, Width - left - 6, box.Height)
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        ' The parent's colour fills the corners outside the rounded outline, so painting needs the
        ' control to sit in a parent.
        g.Clear(Parent.BackColor)
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        ' The path is either the rounded outline or an empty path that the next line fills with
        ' the plain rectangle; one Using disposes whichever was made.
        Using outline = If(NoRounding, New GraphicsPath, RoundRect(r, 4)), fill As New SolidBrush(BackColor), edge As New Pen(EdgeColor)
            If NoRounding Then outline.AddRectangle(r)
            g.FillPath(fill, outline)
            g.DrawPath(edge, outline)
        End Using
        ' x = 6 matches the inset that OnLayout leaves for the image.
        If Image IsNot Nothing Then g.DrawImage(Image, 6, (Height - Image.Height) \ 2, Image.Width, Image.Height)
    End Sub
End Class

''' <summary>The caption buttons: minimize, maximize and close, each shown when its state is set.</summary>
Public Class FenbezoControlButton
    Inherits FenbezoControl

    Public Property StateMinimize As Boolean
    Public Property StateMaximize As Boolean
    Public Property StateClose As Boolean

    Public Sub New()
        ' The header colour makes the buttons merge into the form's header.
        BackColor = HeaderColor
        Cursor = Cursors.Hand
    End Sub

    ' The buttons shown, left to right, each in an equal share of the width: 0 minimize,
    ' 1 maximize, 2 close.
    Private Function Buttons() As List(Of Integer)
        Dim shown As New List(Of Integer)
        If StateMinimize Then shown.Add(0)
        If StateMaximize Then shown.Add(1)
        If StateClose Then shown.Add(2)
        Return shown
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        g.Clear(BackColor)
        Dim shown = Buttons()
        Using glyph As New Pen(Color.Gainsboro, 2)
            For i = 0 To shown.Count - 1
                ' The glyph centres on slot i of n equal slots, at Width·(2i + 1) / (2n), and is
                ' then moved back by 4 for an 8×8 box. For Width 78 and three buttons, the centres
                ' are 13, 39 and 65. Multiplying before the integer division keeps precision.
                Dim r As New Rectangle(Width * (2 * i + 1) \ (2 * shown.Count) - 4, Height \ 2 - 4, 8, 8)
                Select Case shown(i)
                    Case 0
                        ' Minimize is a bottom line, maximize a square and close a cross.
                        g.DrawLine(glyph, r.Left, r.Bottom, r.Right, r.Bottom)
                    Case 1
                        g.DrawRectangle(glyph, r)
                    Case 2
                        g.DrawLine(glyph, r.Left, r.Top, r.Right, r.Bottom)
                        g.DrawLine(glyph, r.Left, r.Bottom, r.Right, r.Top)
                End Select
            Next
        End Using
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim shown = Buttons()
        ' Right clicks do nothing. Returning when no button is shown keeps the index below from
        ' becoming −1.
        If e.Button <> MouseButtons.Left OrElse shown.Count = 0 Then Return
        Dim form = FindForm()
        ' The slot is e.X · n \ Width: for Width 78, n = 3 and e.X = 50, 150 \ 78 = 1, the second
        ' shown button. Min keeps the index inside the list. Because slots map to the shown
        ' buttons, a control showing only close closes the form on any left click.
        Select Case shown(Math.Min(e.X * shown.Count \ Width, shown.Count - 1))
            Case 0
                form.WindowState = FormWindowState.Minimized
            Case 1
                ' Clicking maximize toggles between maximized and normal.
                form.WindowState = If(form.WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized)
            Case 2
                form.Close()
        End Select
    End Sub
End Class
