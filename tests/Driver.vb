<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as the program does: shows it, sets its controls and raises the events of its
''' board, PictureBox1. Private members are reached by reflection.
''' </summary>
Module Driver
  Public Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

  Function Open() As Form1
    Dim f As New Form1
    f.Show()
    Application.DoEvents()
    Return f
  End Function

  Function Member(f As Form1, name As String) As Object
    Return GetType(Form1).GetField(name, Hidden).GetValue(f)
  End Function

  Function Tiles(f As Form1) As List(Of Form1.TileClass)
    Return CType(Member(f, "Tiles"), IEnumerable).Cast(Of Form1.TileClass).ToList()
  End Function

  ''' <summary>Each kind of tile on the board with its count, as "1mer*2 4mer*2 H2mer*2".</summary>
  Function Kinds(f As Form1) As String
    Return String.Join(" ", From t In Tiles(f) Group By t.type Into n = Count() Order By type Select type & "*" & n)
  End Function

  ''' <summary>The topmost tile whose top-left lies in cell (i, j), or Nothing.</summary>
  Function TileAt(f As Form1, i As Integer, j As Integer) As Form1.TileClass
    Dim c As Integer = Member(f, "CellSize")
    Return Tiles(f).LastOrDefault(Function(t) t.x \ c = i AndAlso t.y \ c = j)
  End Function

  Sub Raise(f As Form1, name As String, e As EventArgs)
    GetType(Control).GetMethod(name, Hidden).Invoke(f.PictureBox1, {e})
  End Sub

  ''' <summary>A press and release of one button at board pixel (x, y), in the order WinForms raises them.</summary>
  Sub Click(f As Form1, button As MouseButtons, x As Integer, y As Integer, Optional clicks As Integer = 1)
    Dim e As New MouseEventArgs(button, clicks, x, y, 0)
    Raise(f, "OnMouseDown", e)
    Raise(f, If(clicks = 2, "OnMouseDoubleClick", "OnMouseClick"), e)
    Raise(f, "OnMouseUp", e)
  End Sub

  Sub ClickTile(f As Form1, t As Form1.TileClass, button As MouseButtons)
    Click(f, button, t.x + t.w \ 2, t.y + t.h \ 2)
  End Sub

  Sub DoubleClickTile(f As Form1, t As Form1.TileClass)
    ClickTile(f, t, MouseButtons.Left)
    Click(f, MouseButtons.Left, t.x + t.w \ 2, t.y + t.h \ 2, 2)
  End Sub

  ''' <summary>
  ''' Drags tile t by its centre and drops it where its top-left lands in cell (i, j), or off that
  ''' point by nudge pixels right and down.
  ''' </summary>
  Sub Move(f As Form1, t As Form1.TileClass, i As Integer, j As Integer, Optional nudge As Integer = 0)
    Dim c As Integer = Member(f, "CellSize")
    Raise(f, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, t.x + t.w \ 2, t.y + t.h \ 2, 0))
    Raise(f, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, i * c + t.w \ 2 + nudge, j * c + t.h \ 2 + nudge, 0))
  End Sub

  ''' <summary>Drags a file over the board and drops it there when the board takes it.</summary>
  Sub Drop(f As Form1, path As String)
    Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, {path}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
    Raise(f, "OnDragEnter", e)
    If e.Effect = DragDropEffects.Copy Then Raise(f, "OnDragDrop", e)
  End Sub

  ''' <summary>The board as PictureBox1's Paint handler draws it.</summary>
  Function Board(f As Form1) As Bitmap
    Dim bm As New Bitmap(900, 600)
    Using g = Graphics.FromImage(bm)
      g.Clear(Color.White)
      Raise(f, "OnPaint", New PaintEventArgs(g, New Rectangle(0, 0, 900, 600)))
    End Using
    Return bm
  End Function

  Function IsColour(bm As Bitmap, x As Integer, y As Integer, c As Color) As Boolean
    Return bm.GetPixel(x, y).ToArgb() = c.ToArgb()
  End Function

  ''' <summary>
  ''' Runs act, which opens a modal dialog, presses its button of that text once it shows,
  ''' and returns the dialog's own strings, among them a message box's message.
  ''' </summary>
  Function Answer(button As String, act As Action) As List(Of String)
    Dim seen As New List(Of String)
    Dim timer As New Timer With {.Interval = 200}
    AddHandler timer.Tick,
      Sub()
        Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) Not TypeOf o Is Form1)
        If d Is Nothing Then Exit Sub
        timer.Stop()
        seen.AddRange(From m In d.GetType().GetFields(Hidden) Where m.FieldType Is GetType(String) Select CStr(m.GetValue(d)))
        AllControls(d).OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
      End Sub
    timer.Start()
    act()
    timer.Dispose()
    Return seen
  End Function

  Private Function AllControls(c As Control) As IEnumerable(Of Control)
    Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(AllControls(k)))
  End Function

  ''' <summary>Holds the real Shift key down, which My.Computer.Keyboard reads, while act runs.</summary>
  Sub WithShift(act As Action)
    Key("keydown", True)
    Try
      act()
    Finally
      Key("keyup", False)
    End Try
  End Sub

  Private Sub Key(verb As String, down As Boolean)
    Process.Start("xdotool", verb & " shift").WaitForExit()
    Dim until = Date.Now.AddSeconds(5)
    Do Until (Control.ModifierKeys = Keys.Shift) = down OrElse Date.Now > until
      Application.DoEvents()
    Loop
  End Sub

  ''' <summary>
  ''' Clicks button, whose handler asks dialog for a file name, and saves as "board" in a new
  ''' folder. The folder is empty so that Mono's dialog has no thumbnails to make, whose thread
  ''' can deadlock its Save button. Returns the name given.
  ''' </summary>
  Function SaveThrough(dialog As SaveFileDialog, button As Button) As String
    dialog.InitialDirectory = TempPath()
    IO.Directory.CreateDirectory(dialog.InitialDirectory)
    dialog.FileName = "board"
    Answer("Save", AddressOf button.PerformClick)
    Return IO.Path.Combine(dialog.InitialDirectory, "board")
  End Function

  Function TempPath() As String
    Return IO.Path.Combine(IO.Path.GetTempPath(), "tatami-" & Guid.NewGuid().ToString("N"))
  End Function
End Module
