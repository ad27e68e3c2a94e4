' Custom painting helpers for borderless forms and panels. Both DoPaint overloads draw nine nested
' one-pixel borders, each inset one pixel further. The top and left edges fade from white toward
' gray and the bottom and right edges from black toward gray, giving a raised bevel.
' DoPaint_mPanel splits the form into two outlined halves and draws a blue circle in the left half
' and a red square in the right.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Public Class clsForm
  Public Shared Sub DoPaint(fParent As Form, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Dim b As Integer = 12
    Dim code As Integer = 8

    ' Runs i from 0 to 8. At i = 8 the top and left colour is 255 - 96 = 159 and the bottom and
    ' right colour is 64, so the two edge colours move toward each other.
    For i As Integer = 0 To 7 + 1
      ControlPaint.DrawBorder(e.Graphics, _
                              New Rectangle(i, i, fParent.Width - (i * 2), fParent.Height - (i * 2)), _
                              Color.FromArgb(255, 255 - (i * b), 255 - (i * b), 255 - (i * b)), 1, _
                              ButtonBorderStyle.Solid, _
                              Color.FromArgb(255, 255 - (i * b), 255 - (i * b), 255 - (i * b)), 1, _
                              ButtonBorderStyle.Solid, _
                              Color.FromArgb(255, 0 + (i * code), 0 + (i * code), 0 + (i * code)), 1, _
                              ButtonBorderStyle.Solid, _
                              Color.FromArgb(255, 0 + (i * code), 0 + (i * code), 0 + (i * code)), 1, _
                              ButtonBorderStyle.Solid)
    Next i
  End Sub
  ''' <summary>
  ''' Same as the Form overload, sized from the panel instead.
  ''' </summary>
  Public Shared Sub DoPaint(fParent As Panel, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Dim b As Integer = 12
    Dim code As Integer = 8

    For i As Integer = 0 To 7 + 1
      ControlPaint.DrawBorder(e.Graphics, _
                              New Rectangle(i, i, fParent.Width - (i * 2), fParent.Height - (i * 2)), _
                              Color.FromArgb(255, 255 - (i * b), 255 - (i * b), 255 - (i * b)), 1, _
                              ButtonBorderStyle.Solid, _
                              Color.FromArgb(255, 255 - (i * b), 255 - (i * b), 255 - (i * b)), 1, _
                              ButtonBorderStyle.Solid, _
                              Color.FromArgb(255, 0 + (i * code), 0 + (i * code), 0 + (i * code)), 1, _
                              ButtonBorderStyle.Solid, _
                              Color.FromArgb(255, 0 + (i * code), 0 + (i * code), 0 + (i * code)), 1, _
                              ButtonBorderStyle.Solid)
    Next i
  End Sub
  Public Shared Sub DoPaint_mPanel(fParent As Form, ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    ' With "/" the division yields a Double that is rounded to even on assignment; a width of 201
    ' gives 100.5, which becomes 100.
    Dim X2 As Integer = fParent.Width / 2
    Dim d As Integer
    Dim Padd As Integer = 8

    ' The circle's diameter leaves Padd pixels on each side plus one; for a width of 200, d = 100
    ' - 16 - 1 = 83.
    d = X2 - Padd * 2 - 1
    e.Graphics.FillEllipse(Brushes.Blue, Padd, Padd, d, d)
    e.Graphics.DrawEllipse(Pens.Black, Padd, Padd, d, d)

    e.Graphics.DrawRectangle(Pens.Black, 0, 0, fParent.Width - 1, fParent.Height - 1)
    e.Graphics.DrawRectangle(Pens.Black, 0, 0, X2 - 1, fParent.Height - 1)

    ' The square uses a 9-pixel margin, so for a width of 200, d = 100 - 18 - 1 = 81, placed
    ' inside the right half.
    Padd = 9
    d = X2 - Padd * 2 - 1
    e.Graphics.FillRectangle(Brushes.IndianRed, Padd + X2, Padd, d, d)
    e.Graphics.DrawRectangle(Pens.Black, Padd + X2, Padd, d, d)

  End Sub

End Class
