''' <summary>
''' Turns an ordinary WinForms Button into a rounded-corner button whose look depends on a state
''' object stored in the button's Tag. SetButtonShape creates that state, clips the button to a
''' rounded rectangle and wires the Paint handler. For push buttons it also wires the Click handler.
''' PaintButtonShape reads the Tag on every repaint to draw the outline, the pressed fill and a
''' dotted focus outline, and Click flips the pressed flag and forces a repaint. SetButtonShape must
''' run before the button first paints, because the Paint handler casts Tag to this state type.
''' </summary>
Public Class clsShapeWindow
    ''' <summary>
    ''' Per-button state kept in Button.Tag: SetButtonShape creates it, and the paint and click
    ''' handlers read and change it through the Tag.
    ''' </summary>
    Public Class clsShapeWindowArg


        ''' <summary>
        ''' Diameter in pixels of each corner arc, used both for the clipping region and for the
        ''' drawn outline, so a corner spans half of it along each edge.
        ''' </summary>
        Private _nArc As Integer
        Private _bPushButton As Boolean
        Private _bButtonPress As Boolean
        ''' <summary>
        ''' Outline code read by PaintButtonShape: 0 draws an opaque black outline and 1 a
        ''' translucent gray one. Any other value makes the handler draw nothing at all, not even
        ''' the pressed fill or the focus outline.
        ''' </summary>
        Private _nColorLine As Integer
        ''' <summary>
        ''' Brush that fills the whole button while ButtonPress is set; the constructor picks light
        ''' blue for colour code 1 and blue for any other code.
        ''' </summary>
        Public _nColorMouseMove As Brush
        Private _nCustomeID As Integer
        Public _nArg01 As Integer
        Public _bStoItm As Boolean
        Public _nSpItm As Integer
        Public _nSpCatid As Integer
        Public Sub New(ByVal nArc As Integer, ByVal bPushButton As Boolean, ByVal nColorLine As Integer, ByVal nColorMouseMove As Integer)
            Me._nArc = nArc
            Me._bPushButton = bPushButton
            Me._nColorLine = nColorLine
            Me._bButtonPress = False
            If nColorMouseMove = 1 Then
                Me._nColorMouseMove = Brushes.LightBlue
            Else
                Me._nColorMouseMove = Brushes.Blue
            End If
        End Sub

        Public ReadOnly Property Arc() As Integer
            Get
                Return Me._nArc
            End Get
        End Property

        Public ReadOnly Property PushButton() As Boolean
            Get
                Return Me._bPushButton
            End Get
        End Property

        Public Property ButtonPress() As Boolean
            Get
                Return Me._bButtonPress
            End Get
            Set(ByVal Value As Boolean)
                Me._bButtonPress = Value
            End Set
        End Property

        Public Property ColorLine() As Integer
            Get
                Return Me._nColorLine
            End Get
            Set(ByVal Value As Integer)
                Me._nColorLine = Value
            End Set
        End Property
        Public Property CustomeID() As Integer
            Get
                Return Me._nCustomeID
            End Get
            Set(ByVal Value As Integer)
                Me._nCustomeID = Value
            End Set
        End Property

    End Class
    ' ***************************************************************************************
    ' SetButtonShape: 
    ' ***************************************************************************************
    Public Shared Sub SetButtonShape(ByVal nArc As Integer, ByVal btButton As Button, ByVal bPushButton As Boolean, ByVal nColorLine As Integer, Optional ByVal nColorMouseMove As Integer = 1)
        Dim gpApperance As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath(System.Drawing.Drawing2D.FillMode.Winding)
        btButton.Tag = New clsShapeWindowArg(nArc, bPushButton, nColorLine, nColorMouseMove)
        gpApperance.StartFigure()
        ' The four quarter-circle arcs go clockwise from the bottom-right corner, each nArc across
        ' and flush with two edges; for a 100 x 40 button with nArc 20 the bottom-right arc's box
        ' starts at (80, 20). Closing the figure adds the straight edges between them.
        gpApperance.AddArc(btButton.Width - nArc, btButton.Height - nArc, nArc, nArc, 0, 90)
        gpApperance.AddArc(0, btButton.Height - nArc, nArc, nArc, 90, 90)
        gpApperance.AddArc(0, 0, nArc, nArc, 180, 90)
        gpApperance.AddArc(btButton.Width - nArc, 0, nArc, nArc, 270, 90)
        gpApperance.CloseFigure()
        ' Paint is wired for every shaped button but Click only for push buttons, so on the others
        ' ButtonPress stays False and the pressed fill is never drawn.
        AddHandler btButton.Paint, AddressOf PaintButtonShape
        If bPushButton = True Then
            AddHandler btButton.Click, AddressOf Click
            AddHandler btButton.MouseDown, AddressOf MouseDown
            AddHandler btButton.MouseUp, AddressOf MouseUp
        End If

        ' The region is built from the path before the path is disposed; assigning it to Region
        ' clips both drawing and mouse hits to the rounded shape.
        Dim rgApperance As Region = New Region(gpApperance)
        gpApperance.Dispose()
        btButton.Region = rgApperance
        btButton.FlatAppearance.BorderSize = 0
        btButton.FlatAppearance.MouseOverBackColor = SystemColors.Window
        btButton.FlatAppearance.MouseDownBackColor = Color.LightBlue
        btButton.FlatAppearance.CheckedBackColor = btButton.FlatAppearance.MouseDownBackColor
    End Sub
    ' ***************************************************************************************
    '
    ' ***************************************************************************************
    Public Shared Sub PaintButtonShape(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim fFocus As Boolean
        Dim btButton = CType(sender, Button)
        If btButton.FindForm.ActiveControl Is Nothing Then
            fFocus = False
        Else
            fFocus = btButton.FindForm.ActiveControl.Equals(btButton)
        End If
        Dim btStrCaps As clsShapeWindowArg = sender.Tag
        Dim nArc As Integer = btStrCaps.Arc
        Dim p As Pen
        Dim g As System.Drawing.Graphics

        g = e.Graphics

        If btStrCaps.ColorLine = 0 Then
            p = New Pen(Color.FromArgb(255, 0, 0, 0))
        ElseIf btStrCaps.ColorLine = 1 Then
            p = New Pen(Color.FromArgb(100, 100, 100, 100))
        Else
            Exit Sub
        End If

        ' Straight edges are inset one pixel and stop half an arc short of each corner; with width
        ' 100 and nArc 20 the top edge runs from x 10 to 90 at y 1. CInt rounds an odd half to
        ' even, so nArc 15 gives 8.
        g.DrawLine(p, btButton.Width - 1, CInt(nArc / 2), btButton.Width - 1, CInt(btButton.Height - nArc / 2))
        g.DrawLine(p, 1, CInt(nArc / 2), 1, CInt(btButton.Height - nArc / 2))
        g.DrawLine(p, CInt(nArc / 2), 1, CInt(btButton.Width - nArc / 2), 1)
        g.DrawLine(p, CInt(nArc / 2), btButton.Height - 1, CInt(btButton.Width - nArc / 2), btButton.Height - 1)
        g.DrawArc(p, btButton.Width - nArc - 1, btButton.Height - nArc - 1, nArc, nArc, 0, 90)
        g.DrawArc(p, 1, btButton.Height - nArc - 1, nArc, nArc, 90, 90)
        g.DrawArc(p, 1, 1, nArc, nArc, 180, 90)
        g.DrawArc(p, btButton.Width - nArc - 1, 1, nArc, nArc, 270, 90)
        p.Dispose()
        If btStrCaps.ButtonPress = True Then
            Dim szSize As New SizeF()
            szSize = g.MeasureString(btButton.Text, btButton.Font, New SizeF(CType(btButton.Width, Single), CType(btButton.Height, Single)))
            ' The fill covers the whole button, outline included, and hides the text the button
            ' drew itself, so the text and any image are drawn again on top in black.
            g.FillRectangle(btStrCaps._nColorMouseMove, 0, 0, btButton.Width, btButton.Height)
            If btButton.Image Is Nothing Then
                g.DrawString(btButton.Text, btButton.Font, Brushes.Black, CSng(btButton.Width / 2 - szSize.Width / 2), CSng(btButton.Height / 2 - szSize.Height / 2))
            Else
                ' A 16 x 16 icon is placed near the left edge and the text starts 3 pixels to its
                ' right; for a 100 x 40 button the icon sits at (11, 15) and the text at x 30.
                Dim loc As New Point(CInt((btButton.Width + 3) / 12 + 2), CInt((btButton.Height + 2 - 16) / 2 + 2))
                Dim rect As New Rectangle(loc, New Size(16, 16))
                g.DrawImage(btButton.Image, rect)
                g.DrawString(btButton.Text, btButton.Font, Brushes.Black, rect.X + rect.Width + 3, (btButton.Height + 2 - szSize.Height) / 2 + 2)
            End If
        End If

        If fFocus = True Then
            Dim ddd As Pen = New Pen(Color.Black, 1.3!)
            ddd.DashStyle = Drawing2D.DashStyle.Dot
            ddd.DashCap = Drawing2D.DashCap.Round
            ' The dotted outline repeats the rounded shape 4 pixels inside the edge, with arcs
            ' nArc - 8 across; for nArc 20 the bottom-right arc is 12 across at (Width - 16,
            ' Height - 16).
            g.DrawLine(ddd, CInt(nArc / 2), 4, btButton.Width - CInt(nArc / 2), 4)
            g.DrawLine(ddd, btButton.Width - 4, CInt(nArc / 2), btButton.Width - 4, btButton.Height - CInt(nArc / 2))
            g.DrawLine(ddd, 4, CInt(nArc / 2), 4, btButton.Height - CInt(nArc / 2))
            g.DrawLine(ddd, CInt(nArc / 2), btButton.Height - 4, btButton.Width - CInt(nArc / 2), btButton.Height - 4)
            g.DrawArc(ddd, btButton.Width - nArc + 4, btButton.Height - nArc + 4, nArc - 8, nArc - 8, 0, 90)
            g.DrawArc(ddd, 4, btButton.Height - nArc + 4, nArc - 8, nArc - 8, 90, 90)
            g.DrawArc(ddd, 4, 4, nArc - 8, nArc - 8, 180, 90)
            g.DrawArc(ddd, btButton.Width - nArc + 4, 4, nArc - 8, nArc - 8, 270, 90)
            ddd.Dispose()

        End If
    End Sub
    ' ***************************************************************************************
    ' MouseDown: 
    ' ***************************************************************************************
    Public Shared Sub MouseDown(sender As Object, e As EventArgs)
    End Sub
    ' ***************************************************************************************
    'MouseClick
    ' ***************************************************************************************
    Public Shared Sub Click(sender As Object, e As EventArgs)
        ' Each click toggles the pressed state, so a push button stays pressed until it is clicked
        ' again, and Invalidate makes PaintButtonShape redraw it.
        CType(sender.Tag, clsShapeWindowArg).ButtonPress = Not CType(sender.Tag, clsShapeWindowArg).ButtonPress
        CType(sender, Button).Invalidate()
    End Sub

    ' ***************************************************************************************
    'MouseUp
    ' ***************************************************************************************
    Public Shared Sub MouseUp(sender As Object, e As EventArgs)
    End Sub

End Class
