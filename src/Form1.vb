''' <summary>
''' Runs a drag-and-drop board for laying rectangular mats of one to six cells on a square grid, and
''' highlights how the placed mats meet. Tiles holds every mat as a TileClass with pixel bounds.
''' Mouse handlers find the mat under the pointer, snap a dragged mat to the grid on release, turn
''' or delete it on double-click, and join or split mats on middle or right click. The Paint handler
''' draws the mats and, when CheckBox1 is on, works out its highlights from placed mats only: grid
''' lines no mat crosses, whole sides shared by exactly two mats, and vertices where more than two
''' mats have a corner. SetScale must set the shared CellSize and grid size before any TileClass is
''' built, because constructors and snapping read them; layouts are saved to and loaded from a
''' line-based text file, or exported as a GIF.
''' </summary>
Public Class Form1

  ''' <summary>
  ''' Sentinel that FindTile and FindTileAtCell return when nothing matches; it is never added to
  ''' Tiles, so changes made to it, as MouseUp makes when nothing was grabbed, are never drawn.
  ''' </summary>
  Private NullTile As TileClass
  ''' <summary>
  ''' Tile picked up on MouseDown and snapped to the grid on MouseUp; it may be NullTile.
  ''' </summary>
  Private DragTile As TileClass

  ''' <summary>
  ''' Tiles are painted in list order, so a later tile covers an earlier one, and FindTile keeps the
  ''' last match to pick the one on top.
  ''' </summary>
  Private Tiles As New Collection

  ''' <summary>
  ''' Either "Fixed" or "Free", set from RadioButton3; Fixed draws the patio and limits the
  ''' grid-line checks to its inside.
  ''' </summary>
  Private Mode As String
  ''' <summary>
  ''' Either "Large" or "Medium", set from RadioButton1; SetScale turns it into CellSize.
  ''' </summary>
  Private Scale As String
  ''' <summary>
  ''' Shared, like the grid fields below, so that the nested TileClass constructor can read it
  ''' without a form reference; one cell is 60 or 30 pixels.
  ''' </summary>
  Private Shared CellSize As Integer
  ''' <summary>
  ''' Each tile is inset by half of this on every side, so neighbouring tiles show a gap of the
  ''' whole amount.
  ''' </summary>
  Private Shared Gutter As Integer = 4
  ''' <summary>
  ''' Grid size in cells, taken from a 900 by 600 pixel board.
  ''' </summary>
  Private Shared ScrWidth As Integer
  Private Shared ScrHeight As Integer
  ''' <summary>
  ''' Patio size in cells, copied from NumericUpDown5 and NumericUpDown6.
  ''' </summary>
  Private Shared PatioWidth As Integer
  Private Shared PatioHeight As Integer

  ''' <summary>
  ''' While True, the radio-button handlers update Mode and Scale but deal no new set; Form1_Load
  ''' clears it once the controls have their starting values.
  ''' </summary>
  Private AbortInterruptFlag As Boolean = True

  ''' <summary>
  ''' A mat with pixel position and size. used stays False until the tile is first dropped by a
  ''' drag, or is loaded from a file that saved it placed.
  ''' </summary>
  Class TileClass
    Public x As Integer
    Public y As Integer
    Public w As Integer
    Public h As Integer
    Public type As String
    Public colour As Color
    Public used As Boolean

    ''' <summary>
    ''' Takes cell coordinates and turns them into pixels. With CellSize 60, a 4mer at cell (3, 8)
    ''' gets x = 182, y = 482 and w = h = 116, so it fills cells 3-4 and 8-9 less a 2-pixel inset on
    ''' each side.
    ''' </summary>
    Public Sub New(ByVal xx As Integer, ByVal yy As Integer, ByVal t As String)
      x = xx * CellSize + Gutter / 2
      y = yy * CellSize + Gutter / 2
      type = t
      used = False
      ' A type not listed here, such as "Null" for NullTile, leaves w and h at 0, so both end at
      ' minus Gutter and no point lies inside it.
      Select Case t
        Case "1mer"
          colour = Color.Yellow
          w = 1 : h = 1
        Case "H2mer"
          colour = Color.Green
          w = 2 : h = 1
        Case "V2mer"
          colour = Color.Green
          w = 1 : h = 2
        Case "4mer"
          colour = Color.Blue
          w = 2 : h = 2
        Case "H6mer"
          colour = Color.Red
          w = 3 : h = 2
        Case "V6mer"
          colour = Color.Red
          w = 2 : h = 3
      End Select
      ' Cells become pixels here; subtracting the whole Gutter after the half-Gutter offset leaves
      ' a 4-pixel gap between tiles in adjacent cells.
      w = w * CellSize - Gutter : h = h * CellSize - Gutter
    End Sub
  End Class

  ''' <summary>
  ''' Typed wrapper over CollectionBase; Index gives the list position that the join and split code
  ''' passes to RemoveAt.
  ''' </summary>
  Class Collection
    Inherits CollectionBase
    Public Sub Add(ByVal t As TileClass)
      List.Add(t)
    End Sub
    Public Sub Remove(ByVal t As TileClass)
      List.Remove(t)
    End Sub
    Public Sub Empty()
      List.Clear()
    End Sub
    Public Function Index(ByVal t As TileClass)
      Return List.IndexOf(t)
    End Function
  End Class

  Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    PictureBox1.AllowDrop = True
    NumericUpDown1.Value = 1
    NumericUpDown2.Value = 2
    NumericUpDown3.Value = 2
    NumericUpDown4.Value = 1
    NumericUpDown5.Value = 5
    NumericUpDown6.Value = 4
    ' The 1mer count is derived by CalculateArea rather than typed in.
    NumericUpDown1.Enabled = False
    RadioButton1.Checked = True
    RadioButton3.Checked = True
    CheckBox1.Checked = True
    ' Cleared only after the controls are set, so from here on a change of mode or scale deals a
    ' new set.
    AbortInterruptFlag = False
    ' Built from cell (0, 0), so the click handlers read NullTile's cell as (0, 0).
    NullTile = New TileClass(0, 0, "Null")
    CalculateArea()
    SetScale()
    NewSet()
  End Sub

  ''' <summary>
  ''' Large gives 60-pixel cells on a 15 by 10 grid, Medium 30-pixel cells on 30 by 20; the patio
  ''' spinners are capped at the grid size.
  ''' </summary>
  Private Sub SetScale()
    If Scale = "Large" Then
      CellSize = 60
    Else
      CellSize = 30
    End If
    ScrWidth = 900 \ CellSize : ScrHeight = 600 \ CellSize
    NumericUpDown5.Maximum = ScrWidth
    NumericUpDown6.Maximum = ScrHeight
  End Sub

  ''' <summary>
  ''' Replaces all tiles with a fresh set laid out in staging rows, counts coming from the spinners
  ''' in Fixed mode and from the fixed numbers below in Free mode. Each new tile has used False, so
  ''' none counts in the paint checks until it is dragged.
  ''' </summary>
  Private Sub NewSet()
    Tiles.Empty()

    Dim n As Integer
    Dim m1, m2, m3, m4 As Integer
    Dim x, y As Integer

    m1 = NumericUpDown1.Value
    m2 = NumericUpDown2.Value
    m3 = NumericUpDown3.Value
    m4 = NumericUpDown4.Value
    If Mode = "Free" Then
      m1 = 12
      m2 = 18
      m3 = 4
      m4 = 2
    End If


    ' 6mers go on the bottom two rows, 8-9 at Large or 18-19 at Medium, all at column 1, one on
    ' top of another.
    n = m4 : x = 1 : y = 8
    If Scale = "Medium" Then y = 18
    Do While n > 0
      Tiles.Add(New TileClass(x, y, "H6mer"))
      n -= 1
    Loop

    ' 4mers run right from column 5 in steps of two, and past ScrWidth - 3 the column drops to 8.
    ' At Large, where the limit is 12, eight of them sit at 5, 7, 9, 11, 8, 10, 12, 8.
    n = m3 : x = 5
    Do While n > 0
      Tiles.Add(New TileClass(x, y, "4mer"))
      n -= 1 : x += 2
      If x > ScrWidth - 3 Then x = 8
    Loop

    ' H2mers run along row 1 from column 1 in steps of two, wrapping to column 1 past ScrWidth -
    ' 3.
    n = m2 : x = 1 : y = 1
    Do While n > 0
      Tiles.Add(New TileClass(x, y, "H2mer"))
      x += 2 : n -= 1
      If x > ScrWidth - 3 Then x = 1
    Loop

    ' 1mers fill the top row one per column, wrapping the same way.
    n = m1 : x = 1 : y = 0
    Do While n > 0
      Tiles.Add(New TileClass(x, y, "1mer"))
      n -= 1 : x += 1
      If x > ScrWidth - 3 Then x = 1
    Loop

    PictureBox1.Invalidate()
  End Sub


  ''' <summary>
  ''' Middle button joins the clicked tile with a neighbour of matching type into the next larger
  ''' tile; right button splits it into two halves in place. Resulting tiles are new and unplaced.
  ''' </summary>
  Private Sub PictureBox1_MouseClick(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.MouseEventArgs) _
                                     Handles PictureBox1.MouseClick
    Dim t, u As TileClass, i, j As Integer
    t = FindTile(e.X, e.Y)
    ' A tile's x is cell * CellSize + 2, so integer division recovers its top-left cell, e.g. 182
    ' \ 60 = 3.
    i = t.x \ CellSize : j = t.y \ CellSize
    If e.Button = Windows.Forms.MouseButtons.Middle Then
      'Joins
      Select Case t.type
        Case "4mer"
          'H2mers above and below, V2mers left and right
          If TestEdge(i, j, i + 2, j) Then
            ' An H2mer above a 4mer at (i, j) starts at (i, j - 1), so the merged V6mer starts
            ' there too.
            u = FindTileAtCell(i, j - 1)
            ' With no tile starting at that cell, u is NullTile, whose type never matches, so
            ' nothing is joined.
            If u.type = "H2mer" Then
              ' The merged tile is built with used False and must be dragged again before the
              ' paint checks count it.
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j - 1, "V6mer"))
            End If
          ElseIf TestEdge(i + 2, j, i + 2, j + 2) Then
            u = FindTileAtCell(i + 2, j)
            If u.type = "V2mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j, "H6mer"))
            End If
          ElseIf TestEdge(i, j + 2, i + 2, j + 2) Then
            u = FindTileAtCell(i, j + 2)
            If u.type = "H2mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j, "V6mer"))
            End If
          ElseIf TestEdge(i, j, i, j + 2) Then
            u = FindTileAtCell(i - 1, j)
            If u.type = "V2mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i - 1, j, "H6mer"))
            End If
          End If
        Case "H2mer"
          'H2mers above and below
          If TestEdge(i, j, i + 2, j) Then
            u = FindTileAtCell(i, j - 1)
            If u.type = "H2mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j - 1, "4mer"))
            End If
          ElseIf TestEdge(i, j + 1, i + 2, j + 1) Then
            u = FindTileAtCell(i, j + 1)
            If u.type = "H2mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j, "4mer"))
            End If
          End If
        Case "V2mer"
          'V2mers on left and right
          If TestEdge(i + 1, j, i + 1, j + 2) Then
            u = FindTileAtCell(i + 1, j)
            If u.type = "V2mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j, "4mer"))
            End If
          ElseIf TestEdge(i, j, i, j + 2) Then
            u = FindTileAtCell(i - 1, j)
            If u.type = "V2mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i - 1, j, "4mer"))
            End If
          End If
        Case "1mer"
          '1mers above, below, left and right
          If TestEdge(i, j, i + 1, j) Then
            u = FindTileAtCell(i, j - 1)
            If u.type = "1mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j - 1, "V2mer"))
            End If
          ElseIf TestEdge(i + 1, j, i + 1, j + 1) Then
            u = FindTileAtCell(i + 1, j)
            If u.type = "1mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j, "H2mer"))
            End If
          ElseIf TestEdge(i, j + 1, i + 1, j + 1) Then
            u = FindTileAtCell(i, j + 1)
            If u.type = "1mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i, j, "V2mer"))
            End If
          ElseIf TestEdge(i, j, i, j + 1) Then
            u = FindTileAtCell(i - 1, j)
            If u.type = "1mer" Then
              Tiles.RemoveAt(Tiles.Index(t)) : Tiles.RemoveAt(Tiles.Index(u))
              Tiles.Add(New TileClass(i - 1, j, "H2mer"))
            End If
          End If
      End Select

    ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
      'Splits
      Select Case t.type
        ' Each split keeps the original top-left cell: an H6mer at (4, 2) becomes a 4mer at (4, 2)
        ' and a V2mer at (6, 2). A 1mer has no case here.
        Case "H6mer"
          Tiles.Add(New TileClass(i, j, "4mer"))
          Tiles.Add(New TileClass(i + 2, j, "V2mer"))
        Case "V6mer"
          Tiles.Add(New TileClass(i, j, "4mer"))
          Tiles.Add(New TileClass(i, j + 2, "H2mer"))
        Case "4mer"
          Tiles.Add(New TileClass(i, j, "H2mer"))
          Tiles.Add(New TileClass(i, j + 1, "H2mer"))
        Case "H2mer"
          Tiles.Add(New TileClass(i, j, "1mer"))
          Tiles.Add(New TileClass(i + 1, j, "1mer"))
        Case "V2mer"
          Tiles.Add(New TileClass(i, j, "1mer"))
          Tiles.Add(New TileClass(i, j + 1, "1mer"))
      End Select
      ' The original is removed only after its halves are added; 1mers and NullTile have no halves
      ' and are kept.
      If t.type <> "1mer" AndAlso t IsNot NullTile Then Tiles.RemoveAt(Tiles.Index(t))
    End If
  End Sub


  ''' <summary>
  ''' Shift with a double-click deletes the tile; otherwise 2mers and 6mers turn a quarter by
  ''' swapping type and pixel size, which keeps their top-left corner in place. 1mers and 4mers are
  ''' left unchanged.
  ''' </summary>
  Private Sub PictureBox1_MouseDoubleClick(ByVal sender As Object, _
                                           ByVal e As System.Windows.Forms.MouseEventArgs) _
                                           Handles PictureBox1.MouseDoubleClick
    Dim t As TileClass = FindTile(e.X, e.Y), k As Integer

    If My.Computer.Keyboard.ShiftKeyDown Then
      ' On empty board or in a gutter t is NullTile, which is not in Tiles.
      If t IsNot NullTile Then Tiles.Remove(t)
    Else
      Select Case t.type
        Case "H2mer"
          t.type = "V2mer"
          k = t.w : t.w = t.h : t.h = k
        Case "V2mer"
          t.type = "H2mer"
          k = t.w : t.w = t.h : t.h = k
        Case "H6mer"
          t.type = "V6mer"
          k = t.w : t.w = t.h : t.h = k
        Case "V6mer"
          t.type = "H6mer"
          k = t.w : t.w = t.h : t.h = k
      End Select
    End If
    ' MouseUp follows and would drop the turned tile centred on the click.
    DragTile = NullTile
    PictureBox1.Invalidate()

  End Sub

  ''' <summary>
  ''' Grabs the tile under the pointer and sets a cursor image for its type, from the first image
  ''' set at Large scale and the second otherwise. With no tile under the pointer no case matches
  ''' and the cursor stays.
  ''' </summary>
  Private Sub PictureBox1_MouseDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) _
                                    Handles PictureBox1.MouseDown
    DragTile = FindTile(e.X, e.Y)
    If RadioButton1.Checked Then
      Select Case DragTile.type
        Case "1mer"
          Me.Cursor = New Cursor(My.Resources.H1mer.Handle)
        Case "H2mer"
          Me.Cursor = New Cursor(My.Resources.h2mer.Handle)
        Case "V2mer"
          Me.Cursor = New Cursor(My.Resources.v2mer.Handle)
        Case "4mer"
          Me.Cursor = New Cursor(My.Resources.H4mer.Handle)
        Case "H6mer"
          Me.Cursor = New Cursor(My.Resources.H6mer.Handle)
        Case "V6mer"
          Me.Cursor = New Cursor(My.Resources.V6mer.Handle)
      End Select
    Else
      Select Case DragTile.type
        Case "1mer"
          Me.Cursor = New Cursor(My.Resources.SH1mer.Handle)
        Case "H2mer"
          Me.Cursor = New Cursor(My.Resources.SH2mer.Handle)
        Case "V2mer"
          Me.Cursor = New Cursor(My.Resources.SV2mer.Handle)
        Case "4mer"
          Me.Cursor = New Cursor(My.Resources.SH4mer.Handle)
        Case "H6mer"
          Me.Cursor = New Cursor(My.Resources.SH6mer.Handle)
        Case "V6mer"
          Me.Cursor = New Cursor(My.Resources.SV6mer.Handle)
      End Select
    End If
  End Sub

  Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) _
                                    Handles PictureBox1.MouseMove
  End Sub


  Private Sub PictureBox1_MouseUp(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) _
                                    Handles PictureBox1.MouseUp
    DragTile.x = ((e.X - DragTile.w \ 2 + CellSize \ 2) \ CellSize) * CellSize + Gutter / 2
    DragTile.y = ((e.Y - DragTile.h \ 2 + CellSize \ 2) \ CellSize) * CellSize + Gutter / 2
    DragTile.used = True
    Me.Cursor = Cursors.Default
    PictureBox1.Invalidate()
  End Sub

  ''' <summary>
  ''' Strict comparisons mean a point on a border or in a gutter finds nothing and gives NullTile.
  ''' </summary>
  Private Function FindTile(ByVal x As Integer, ByVal y As Integer) As TileClass
    Dim t As TileClass = NullTile
    For Each m In Tiles
      If (x > m.x) And (x < (m.x + m.w)) And (y > m.y) And (y < (m.y + m.h)) Then
        t = m
      End If
    Next
    Return t
  End Function

  ''' <summary>
  ''' Matches only by top-left cell, so a larger tile that merely covers the cell is not found; the
  ''' last match wins.
  ''' </summary>
  Private Function FindTileAtCell(ByVal i As Integer, ByVal j As Integer) As TileClass
    Dim t As TileClass = NullTile
    For Each m In Tiles
      If (i = m.x \ CellSize) And (j = m.y \ CellSize) Then
        t = m
      End If
    Next
    Return t
  End Function

  Private Function MinX()
    ' 1000 is beyond every pixel on the 900 by 600 board. MinX and MinY give the smallest
    ' top-left, MaxX and MaxY the largest right or bottom edge, for the GIF crop in Button2_Click.
    Dim ans As Integer = 1000
    For Each m In Tiles
      If (m.x < ans) Then ans = m.x
    Next
    Return ans
  End Function

  Private Function MinY()
    Dim ans As Integer = 1000
    For Each m In Tiles
      If (m.y < ans) Then ans = m.y
    Next
    Return ans
  End Function

  Private Function MaxX()
    Dim ans As Integer = 0
    For Each m In Tiles
      If (m.x + m.w > ans) Then ans = m.x + m.w
    Next
    ' The extra pixel keeps the right-hand outline, which DrawRectangle draws at x + w, inside the
    ' bitmap.
    Return ans + 1
  End Function

  Private Function MaxY()
    Dim ans As Integer = 0
    For Each m In Tiles
      If (m.y + m.h > ans) Then ans = m.y + m.h
    Next
    Return ans + 1
  End Function

  Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
    Dim i, j, u, v As Integer
    ' u and v are the patio's top-left cell, centred on the grid: at Large with a 5 by 4 patio, u
    ' = (15 - 5) \ 2 = 5 and v = (10 - 4) \ 2 = 3.
    u = (ScrWidth - NumericUpDown5.Value) \ 2
    v = (ScrHeight - NumericUpDown6.Value) \ 2
    If Mode = "Fixed" Then
      e.Graphics.FillRectangle(Brushes.Gainsboro, u * CellSize, v * CellSize, NumericUpDown5.Value * CellSize, NumericUpDown6.Value * CellSize)
    End If
    For Each m In Tiles
      DrawTile(e.Graphics, m)
    Next

    If CheckBox1.Checked Then
      ' A red line marks each interior grid line that no placed tile crosses and that, in Fixed
      ' mode, lies strictly inside the patio.
      For i = 1 To ScrWidth - 1
        If Not TestVline(i) Then e.Graphics.DrawLine(Pens.Red, i * CellSize, 0, i * CellSize, ScrHeight * CellSize)
      Next
      For j = 1 To ScrHeight - 1
        If Not TestHline(j) Then e.Graphics.DrawLine(Pens.Red, 0, j * CellSize, ScrWidth * CellSize, j * CellSize)
      Next
      ' From every vertex, segments one to three cells long going right and down are drawn thick
      ' where TestEdge accepts them.
      For i = 0 To ScrWidth - 1
        For j = 0 To ScrHeight - 1
          If TestEdge(i, j, i + 1, j) Then DrawEdge(e.Graphics, i, j, i + 1, j)
          If TestEdge(i, j, i + 2, j) Then DrawEdge(e.Graphics, i, j, i + 2, j)
          If TestEdge(i, j, i + 3, j) Then DrawEdge(e.Graphics, i, j, i + 3, j)
          If TestEdge(i, j, i, j + 1) Then DrawEdge(e.Graphics, i, j, i, j + 1)
          If TestEdge(i, j, i, j + 2) Then DrawEdge(e.Graphics, i, j, i, j + 2)
          If TestEdge(i, j, i, j + 3) Then DrawEdge(e.Graphics, i, j, i, j + 3)
        Next
      Next
      ' A spot marks each interior vertex where more than two placed tiles have a corner.
      For i = 1 To ScrWidth - 1
        For j = 1 To ScrHeight - 1
          If TestVertex(i, j) Then DrawSpot(e.Graphics, i, j)
        Next
      Next
    End If
  End Sub

  Private Function TestVertex(ByVal i As Integer, ByVal j As Integer) As Boolean
    Dim n As Integer = 0
    For Each m In Tiles
      If BelongTo(i, j, m) And m.used Then n += 1
    Next
    Return (n > 2)
  End Function

  ''' <summary>
  ''' Counts placed tiles that have both (i, j) and (k, l) as corners, which for these horizontal or
  ''' vertical segments means the segment is one whole side; exactly two such tiles pass.
  ''' </summary>
  Private Function TestEdge(ByVal i As Integer, ByVal j As Integer, _
                            ByVal k As Integer, ByVal l As Integer) As Boolean
    Dim m, n As Integer : n = 0 : m = 0
    ' Segments reaching past the grid are rejected before any tile is checked.
    If k > ScrWidth Or l > ScrHeight Then Return False

    For Each t In Tiles
      If Not (BelongTo(i, j, t) AndAlso BelongTo(k, l, t) AndAlso t.used) Then Continue For
      m += 1
      ' n gets bit 1 for a 1mer and bit 2 for a 2mer. A 1mer at (2, 1) beside an H2mer at (3, 1)
      ' both have corners (3, 1) and (3, 2), so m = 2 but n = 3 and the side is rejected.
      If t.Type = "1mer" Then n = n Or 1
      If (t.Type = "H2mer") Or (t.Type = "V2mer") Then n = n Or 2
    Next
    If n = 3 Then Return False
    Return (m = 2)
  End Function

  Private Function TestVline(ByVal i As Integer) As Boolean
    Dim mar As Integer = (ScrWidth - PatioWidth) \ 2
    If (Mode = "Fixed") And ((i <= mar) Or (i >= (mar + PatioWidth))) Then Return True
    For Each t In Tiles
      If VCrosses(i, t) Then Return True
    Next
    Return False
  End Function

  Private Function TestHline(ByVal j As Integer) As Boolean
    Dim mar As Integer = (ScrHeight - PatioHeight) \ 2
    If (Mode = "Fixed") And ((j <= mar) Or (j >= (mar + PatioHeight))) Then Return True
    For Each t In Tiles
      If HCrosses(j, t) Then Return True
    Next
    Return False
  End Function

  Private Function VCrosses(ByVal i As Integer, ByVal t As TileClass) As Boolean
    If (t.type = "1mer") Or Not t.used Then Return False
    Return (i > Snap(t.x)) And (i < Snap(t.x + t.w))
  End Function

  Private Function HCrosses(ByVal j As Integer, ByVal t As TileClass) As Boolean
    If (t.type = "1mer") Or Not t.used Then Return False
    Return (j > Snap(t.y)) And (j < Snap(t.y + t.h))
  End Function

  Private Function BelongTo(ByVal i As Integer, ByVal j As Integer, _
                            ByVal Tile As TileClass) As Boolean
    ' Corners are compared after snapping, so the 2-pixel inset and the gap between tiles do not
    ' matter.
    If IsSameVertex(i, j, Tile.x, Tile.y) Then Return True
    If IsSameVertex(i, j, Tile.x + Tile.w, Tile.y) Then Return True
    If IsSameVertex(i, j, Tile.x, Tile.y + Tile.h) Then Return True
    If IsSameVertex(i, j, Tile.x + Tile.w, Tile.y + Tile.h) Then Return True
    Return False
  End Function

  Private Function IsSameVertex(ByVal i As Integer, ByVal j As Integer, _
                                ByVal x As Integer, ByVal y As Integer) As Boolean
    Return (Snap(x) = i) And (Snap(y) = j)
  End Function

  Private Function Snap(ByVal x As Integer) As Integer
    ' Rounds a pixel coordinate to the nearest grid line: with CellSize 60, 298 gives (298 + 30) \
    ' 60 = 5.
    Return (x + CellSize \ 2) \ CellSize
  End Function

  Private Sub DrawTile(ByVal g As Graphics, ByVal t As TileClass)
    Using b As New SolidBrush(t.colour)
      g.FillRectangle(b, t.x, t.y, t.w, t.h)
    End Using
    g.DrawRectangle(Pens.Black, t.x, t.y, t.w, t.h)
  End Sub

  Private Sub DrawSpot(ByVal g As Graphics, ByVal i As Integer, ByVal j As Integer)
    g.FillEllipse(Brushes.Black, i * CellSize - 8, j * CellSize - 8, 16, 16)
    g.FillEllipse(Brushes.White, i * CellSize - 4, j * CellSize - 4, 8, 8)
  End Sub

  ''' <summary>
  ''' One 8-pixel pen held by the form and reused for each edge.
  ''' </summary>
  Dim EdgePen As New Pen(Color.Black, 8)
  Private Sub DrawEdge(ByVal g As Graphics, ByVal i As Integer, ByVal j As Integer, _
                       ByVal k As Integer, ByVal l As Integer)
    g.DrawLine(EdgePen, i * CellSize, j * CellSize, k * CellSize, l * CellSize)
  End Sub

  Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
    NewSet()
  End Sub

  ''' <summary>
  ''' The 1mer count is the patio area left after the 2mers, 4mers and 6mers, kept within 0 to 50. A
  ''' 5 by 4 patio with counts 2, 2 and 1 gives 20 - (4 + 8 + 6) = 2.
  ''' </summary>
  Private Sub CalculateArea()
    Dim Pa, Mn As Integer
    Pa = PatioWidth * PatioHeight : Mn = NumericUpDown2.Value * 2 + NumericUpDown3.Value * 4 + NumericUpDown4.Value * 6
    If Mn > Pa Then
      NumericUpDown1.Value = 0
    ElseIf (Pa - Mn) > 50 Then
      NumericUpDown1.Value = 50
    Else : NumericUpDown1.Value = Pa - Mn
    End If
  End Sub

  Private Sub MersChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged, NumericUpDown3.ValueChanged, NumericUpDown4.ValueChanged
    CalculateArea()
  End Sub

  Private Sub NumericUpDown5_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown5.ValueChanged, NumericUpDown6.ValueChanged
    ' Both sizes are read again, whichever spinner changed.
    PatioWidth = NumericUpDown5.Value : PatioHeight = NumericUpDown6.Value
    CalculateArea()
  End Sub

  Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
    ' The image is cropped to the bounding box of all tiles, placed or not. With no tiles, MinX
    ' stays 1000 and the width would come out negative, so there is no image.
    If Tiles.Count = 0 Then Exit Sub
    Dim mx As Integer = MinX()
    Dim my As Integer = MinY()
    Dim w As Integer = MaxX() - MinX()
    Dim h As Integer = MaxY() - MinY()
    ' Offsetting each tile by mx and my puts the leftmost and topmost tile edges at pixel 0.
    Dim bm As New Bitmap(w, h)
    Dim g As Graphics = Graphics.FromImage(bm)
    g.Clear(Color.WhiteSmoke)
    For Each m In Tiles
      Using b As New SolidBrush(m.colour)
        g.FillRectangle(b, m.x - mx, m.y - my, m.w, m.h)
      End Using
      g.DrawRectangle(Pens.Black, m.x - mx, m.y - my, m.w, m.h)
    Next
    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
      Dim fname As String = SaveFileDialog1.FileName
      If Not fname.EndsWith(".gif") Then fname += ".gif"
      bm.Save(fname, System.Drawing.Imaging.ImageFormat.Gif)
    End If
    g.Dispose() : bm.Dispose()
  End Sub

  Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
    PictureBox1.Invalidate()
  End Sub

  Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
    If RadioButton1.Checked Then
      Scale = "Large"
    Else
      Scale = "Medium"
    End If
    ' SetScale runs before NewSet because the staging rows wrap by the new ScrWidth.
    SetScale()
    If AbortInterruptFlag Then Exit Sub
    NewSet()
  End Sub

  Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
    If RadioButton3.Checked Then
      Mode = "Fixed" : GroupBox1.BringToFront()
    Else : Mode = "Free" : GroupBox3.BringToFront()
    End If
    If AbortInterruptFlag Then Exit Sub
    NewSet()
  End Sub

  Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
    ' Adds twelve more 1mers along the top row at columns 1 to 12, over any already there.
    For i As Integer = 1 To 12
      Tiles.Add(New TileClass(i, 0, "1mer"))
    Next
    PictureBox1.Invalidate()
  End Sub

  Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
    ' Six H2mers on row 1 at odd columns 1 to 11.
    For i As Integer = 1 To 11 Step 2
      Tiles.Add(New TileClass(i, 1, "H2mer"))
    Next
    PictureBox1.Invalidate()
  End Sub

  Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
    ' Four 4mers at columns 5 to 11 on the same bottom row that NewSet uses for 6mers.
    Dim j As Integer = 8
    If Scale = "Medium" Then j = 18
    For i As Integer = 5 To 11 Step 2
      Tiles.Add(New TileClass(i, j, "4mer"))
    Next
    PictureBox1.Invalidate()
  End Sub

  Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
    Dim j As Integer = 8
    If Scale = "Medium" Then j = 18
    ' Four H6mers, all at column 1 of that row, stacked.
    For i As Integer = 1 To 4
      Tiles.Add(New TileClass(1, j, "H6mer"))
    Next
    PictureBox1.Invalidate()
  End Sub

  Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
    Dim flag As Boolean
    flag = True
    ' Removes every unplaced tile. After each removal the scan starts again, because a For Each
    ' cannot go on over a list it has just changed.
    Do While flag
      flag = False
      For Each m In Tiles
        If m.used = False Then Tiles.Remove(m) : flag = True : Exit For
      Next
    Loop
    PictureBox1.Invalidate()

  End Sub

  Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
    NewSet()
  End Sub

  Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
    If SaveFileDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
      Dim fname As String = SaveFileDialog2.FileName
      If Not fname.EndsWith(".txt") Then fname += ".txt"
      Dim FS As New System.IO.FileStream(fname, IO.FileMode.Create, _
                                                IO.FileAccess.Write)
      Dim SW As New System.IO.StreamWriter(FS)
      Try
        ' LoadFile checks this header before reading anything else.
        SW.WriteLine("Tatami Tiler")
        SW.WriteLine(Mode)
        SW.WriteLine(Scale)
        ' Patio size as "width,height".
        SW.WriteLine(Str(PatioWidth) + "," + Str(PatioHeight))
        For Each m In Tiles
          ' One line per tile: cell column, cell row, type, placed (True or False). Str puts a space
          ' before non-negative numbers, which Val skips on loading.
          SW.WriteLine(Str((m.x) \ CellSize) + "," + Str((m.y) \ CellSize) + "," & (m.Type) & "," & m.used)
        Next
        SW.Close()
      Catch ex As System.IO.IOException
        MsgBox(ex.Message)
      End Try
    End If
  End Sub

  Private Sub PictureBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragEnter
    Beep()
    ' Only file drops are accepted, as a copy.
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If
  End Sub

  Private Sub PictureBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragDrop
    Dim FileList As String()
    FileList = CType(e.Data.GetData(DataFormats.FileDrop), String())
    ' Only the first of the dropped files is loaded.
    LoadFile(FileList(0))
  End Sub

  ''' <summary>
  ''' Reads the format written by Button7_Click, using Me.Text to hold each line as it is parsed, so
  ''' the window title ends up as the last line read.
  ''' </summary>
  Private Sub LoadFile(ByVal filename)
    Dim FS As New System.IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read)
    Dim SR As New System.IO.StreamReader(FS)
    Dim t As TileClass
    Try
      Me.Text = SR.ReadLine()
      If Me.Text <> "Tatami Tiler" Then
        ' Tiles are untouched at this point, so a wrong file changes only the window title before
        ' the Catch below shows the message.
        Throw New IO.IOException("This is not a Tatami Tiler file.")
      End If
      Mode = SR.ReadLine()
      ' Checking a radio button fires its handler, which sets Mode or Scale again and deals a new
      ' set.
      If Mode = "Fixed" Then
        RadioButton3.Checked = True
      Else
        RadioButton4.Checked = True
      End If
      Scale = SR.ReadLine()
      If Scale = "Large" Then
        RadioButton1.Checked = True
      Else
        RadioButton2.Checked = True
      End If
      ' Called here too because a button already checked fires no handler, and CellSize must match
      ' the file before any tile is built.
      SetScale()
      ' Cleared only now, because the radio buttons above deal a new set when they change.
      Tiles.Clear()

      Dim Xpos, Ypos As Integer

      Me.Text = SR.ReadLine()
      ' Val reads the leading number and stops at the comma; Substring at InStr's 1-based position
      ' keeps what follows the comma. For " 5, 4" this gives 5, then " 4".
      PatioWidth = Val(Me.Text) : Me.Text = Me.Text.Substring(InStr(Me.Text, ","))
      PatioHeight = Val(Me.Text)
      ' Setting NumericUpDown5 resets PatioHeight from NumericUpDown6, so the height is read again.
      NumericUpDown5.Value = PatioWidth : NumericUpDown6.Value = Val(Me.Text)
      While Not (SR.EndOfStream)
        Me.Text = SR.ReadLine()
        ' InStr is 1-based, so Substring at that value starts just past the comma. For " 3,
        ' 8,H6mer,True", Val gives 3, then " 8,H6mer,True" gives 8, then "H6mer,True" is left,
        ' whose last field tells a placed tile. A line without it loads unplaced.
        Xpos = Val(Me.Text) : Me.Text = Me.Text.Substring(InStr(Me.Text, ","))
        Ypos = Val(Me.Text) : Me.Text = Me.Text.Substring(InStr(Me.Text, ","))
        t = New TileClass(Xpos, Ypos, Me.Text.Split(","c)(0))
        t.used = Me.Text.EndsWith(",True")
        Tiles.Add(t)
      End While
      PictureBox1.Invalidate()
    Catch ex As System.IO.IOException
      MsgBox(ex.Message)
    Finally
      SR.Close()
    End Try

  End Sub
End Class
