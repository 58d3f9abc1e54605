''' <summary>One test for each thing a user does with Form1, driven as the program shows it.</summary>
Public Class UseTests

  <Fact>
  Sub StartOpensForm1WithTheFixedLargeSetDealt()
    ' MyApplication is Friend, so it is built through its non-public constructor, and
    ' OnCreateMainForm is invoked by reflection so that its override runs.
    Dim app = Activator.CreateInstance(GetType(Form1).Assembly.GetType("Tatami_Tiler.My.MyApplication"), True)
    GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
    Using f As Form1 = GetType(WindowsFormsApplicationBase).GetProperty("MainForm", Hidden).GetValue(app)
      f.Show()
      Assert.Equal("Form1", f.Text)
      Assert.True(f.RadioButton3.Checked AndAlso f.RadioButton1.Checked AndAlso f.CheckBox1.Checked)
      ' A lower child index puts GroupBox1 in front of GroupBox3.
      Assert.True(f.Controls.GetChildIndex(f.GroupBox1) < f.Controls.GetChildIndex(f.GroupBox3))
      Assert.Equal({5D, 4D, 2D, 2D, 2D, 1D}, {f.NumericUpDown5.Value, f.NumericUpDown6.Value, f.NumericUpDown1.Value,
                                           f.NumericUpDown2.Value, f.NumericUpDown3.Value, f.NumericUpDown4.Value})
      Assert.Equal("1mer*2 4mer*2 H2mer*2 H6mer*1", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub MonomersFillThePatioBetweenZeroAndFifty()
    Using f = Open()
      ' NumericUpDown1 is the patio's area less the other tiles' cells: 20 - 2*1 - 4*2 - 6*1 = 4
      ' for the 5-by-4 patio.
      f.NumericUpDown2.Value = 1
      Assert.Equal(4D, f.NumericUpDown1.Value)
      ' At 15 by 10 the sum is 150 - 16 = 134, which is held at 50; with 40 tetramers it falls
      ' below zero and is held at 0.
      f.NumericUpDown5.Value = 15 : f.NumericUpDown6.Value = 10
      Assert.Equal(50D, f.NumericUpDown1.Value)
      f.NumericUpDown3.Value = 40
      Assert.Equal(0D, f.NumericUpDown1.Value)
    End Using
  End Sub

  <Fact>
  Sub NewSetDealsTheSpinnersCounts()
    Using f = Open()
      f.NumericUpDown2.Value = 3 : f.NumericUpDown3.Value = 1
      ' Button1 deals the spinners' counts plus 20 - 2*3 - 4*1 - 6*1 = 4 monomers.
      f.Button1.PerformClick()
      Assert.Equal("1mer*4 4mer*1 H2mer*3 H6mer*1", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub FreeModeShowsItsPanelDealsItsSetAndDrawsNoPatio()
    Using f = Open()
      ' With 60-pixel cells this point lies in cell (5,3), which the Fixed patio shades.
      Assert.True(IsColour(Board(f), 330, 200, Color.Gainsboro))
      f.RadioButton4.Checked = True
      Assert.True(f.Controls.GetChildIndex(f.GroupBox3) < f.Controls.GetChildIndex(f.GroupBox1))
      Assert.Equal("1mer*12 4mer*4 H2mer*18 H6mer*2", Kinds(f))
      Assert.True(IsColour(Board(f), 330, 200, Color.White))
    End Using
  End Sub

  <Fact>
  Sub MediumHalvesTheCellsAndLargeCapsThePatio()
    Using f = Open()
      f.RadioButton2.Checked = True
      Assert.Equal(30, Member(f, "CellSize"))
      ' Medium lets the patio reach 30 by 20 cells. Going back to Large clamps 25 by 18 to 15 by
      ' 10, and the hexamer is dealt at row 8 instead of row 18.
      Assert.Equal({30D, 20D}, {f.NumericUpDown5.Maximum, f.NumericUpDown6.Maximum})
      Assert.Equal("H6mer", TileAt(f, 1, 18).type)
      f.NumericUpDown5.Value = 25 : f.NumericUpDown6.Value = 18
      f.RadioButton1.Checked = True
      Assert.Equal(60, Member(f, "CellSize"))
      Assert.Equal({15D, 10D}, {f.NumericUpDown5.Value, f.NumericUpDown6.Value})
      Assert.Equal("H6mer", TileAt(f, 1, 8).type)
    End Using
  End Sub

  <Fact>
  Sub ADroppedTileSnapsToTheNearestCellAndIsUsed()
    Using f = Open()
      Dim t = TileAt(f, 1, 8)
      ' The top-left lands at pixel (320,200), nearest to cell (5,3), and is set 2 pixels into
      ' that cell: 5*60+2 = 302 and 3*60+2 = 182.
      Move(f, t, 5, 3, nudge:=20)
      Assert.Equal({302, 182}, {t.x, t.y})
      Assert.True(t.used)
    End Using
  End Sub

  <Fact>
  Sub DoubleClickTurnsATileAboutItsTopLeftCorner()
    Using f = Open()
      Dim t = TileAt(f, 1, 8)
      DoubleClickTile(f, t)
      Assert.Equal("V6mer", t.type)
      ' x and y stay put while width and height swap. Three cells by two at 60 pixels, less 4,
      ' gives 176 by 116, which becomes 116 by 176.
      Assert.Equal({62, 482, 116, 176}, {t.x, t.y, t.w, t.h})
      Dim q = TileAt(f, 5, 8)
      DoubleClickTile(f, q)
      Assert.Equal("4mer", q.type)
      ' The tetramer is square, so turning it leaves its type and width unchanged.
      Assert.Equal({302, 116}, {q.x, q.w})
    End Using
  End Sub

  <Fact>
  Sub ShiftDoubleClickRemovesATile()
    Using f = Open()
      WithShift(Sub()
                  ' My.Computer.Keyboard reads the real Shift key, so WithShift holds it down. The
                  ' second double click lands on bare board and must not take another tile.
                  DoubleClickTile(f, TileAt(f, 1, 8))
                  Click(f, MouseButtons.Left, 700, 100, 2)
                End Sub)
      Assert.Equal("1mer*2 4mer*2 H2mer*2", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub RightClickSplitsATileButNotAMonomer()
    Using f = Open()
      ' The hexamer splits into a tetramer at its top-left and an upright dimer two cells to its
      ' right, while the monomer below it stays whole.
      ClickTile(f, TileAt(f, 1, 8), MouseButtons.Right)
      Assert.Equal({"4mer", "V2mer"}, {TileAt(f, 1, 8).type, TileAt(f, 3, 8).type})
      ClickTile(f, TileAt(f, 1, 0), MouseButtons.Right)
      Assert.Equal("1mer*2 4mer*3 H2mer*2 V2mer*1", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub MiddleClickJoinsTwoPlacedTilesLyingFlush()
    Using f = Open()
      Move(f, TileAt(f, 1, 0), 6, 4)
      Move(f, TileAt(f, 2, 0), 7, 4)
      ' Monomers in cells (6,4) and (7,4) lie side by side and join into a flat dimer at the left
      ' one's cell.
      ClickTile(f, TileAt(f, 6, 4), MouseButtons.Middle)
      Assert.Equal("4mer*2 H2mer*3 H6mer*1", Kinds(f))
      Assert.Equal("H2mer", TileAt(f, 6, 4).type)
    End Using
  End Sub

  <Fact>
  Sub ShowDefectsDrawsOpenLinesFlushEdgesAndCrowdedCorners()
    Using f = Open()
      f.RadioButton4.Checked = True
      ' Four monomers in a 2-by-2 block share a single corner, and each neighbouring pair shares
      ' an edge.
      Move(f, TileAt(f, 1, 0), 3, 4) : Move(f, TileAt(f, 2, 0), 4, 4)
      Move(f, TileAt(f, 3, 0), 3, 5) : Move(f, TileAt(f, 4, 0), 4, 5)
      Dim bm = Board(f)
      ' The sample points lie on the shared edge at x=241 and beside the shared corner at
      ' (240,300).
      Assert.True(IsColour(bm, 120, 420, Color.Red))
      Assert.True(IsColour(bm, 241, 270, Color.Black))
      Assert.True(IsColour(bm, 240, 300, Color.White) AndAlso IsColour(bm, 234, 300, Color.Black))
      f.CheckBox1.Checked = False
      bm = Board(f)
      Assert.True(IsColour(bm, 120, 420, Color.White) AndAlso IsColour(bm, 241, 270, Color.White))
    End Using
  End Sub

  <Fact>
  Sub FreeModeButtonsAddTiles()
    Using f = Open()
      f.RadioButton4.Checked = True
      ' Between them, the four buttons add 12 monomers, 4 tetramers, 6 dimers and 4 hexamers to
      ' the Free set.
      For Each b In {f.Button3, f.Button4, f.Button5, f.Button6}
        b.PerformClick()
      Next
      Assert.Equal("1mer*24 4mer*8 H2mer*24 H6mer*6", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub RemoveUnusedKeepsOnlyDroppedTiles()
    Using f = Open()
      f.RadioButton4.Checked = True
      Move(f, TileAt(f, 1, 8), 5, 3)
      f.Button8.PerformClick()
      Assert.Equal("H6mer*1", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub StartAgainDealsTheFreeSetAnew()
    Using f = Open()
      f.RadioButton4.Checked = True
      f.Button6.PerformClick()
      ' Button9 discards the tiles that Button6 added and deals the Free set again.
      f.Button9.PerformClick()
      Assert.Equal("1mer*12 4mer*4 H2mer*18 H6mer*2", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub SaveSolutionWritesModeSizePatioAndTiles()
    Using f = Open()
      Move(f, TileAt(f, 1, 8), 5, 3)
      Dim path = SaveThrough(f.SaveFileDialog2, f.Button7)
      ' Each tile line gives the cell column, row, type and whether the tile was placed, in
      ' Tiles-list order, with numbers padded to two places.
      Assert.Equal({"Tatami Tiler", "Fixed", "Large", " 5, 4", " 5, 3,H6mer,True", " 5, 8,4mer,False",
                    " 7, 8,4mer,False", " 1, 1,H2mer,False", " 3, 1,H2mer,False", " 1, 0,1mer,False",
                    " 2, 0,1mer,False"}, IO.File.ReadAllLines(path & ".txt"))
    End Using
  End Sub

  <Fact>
  Sub ADroppedSolutionBringsBackExactlyItsModeSizePatioAndTiles()
    Using f = Open()
      f.NumericUpDown5.Value = 7 : f.NumericUpDown6.Value = 7
      f.RadioButton4.Checked = True
      Dim path = TempPath()
      ' The file's mode and size replace what the form was set to, and a tile line without a used
      ' field loads as not placed.
      IO.File.WriteAllLines(path, {"Tatami Tiler", "Fixed", "Medium", " 6, 3", " 2, 3,V6mer,True", " 4, 3,1mer"})
      Drop(f, path)
      Assert.True(f.RadioButton3.Checked AndAlso f.RadioButton2.Checked)
      Assert.Equal({6D, 3D}, {f.NumericUpDown5.Value, f.NumericUpDown6.Value})
      Assert.Equal({6, 3}, {Member(f, "PatioWidth"), Member(f, "PatioHeight")})
      Assert.Equal("1mer*1 V6mer*1", Kinds(f))
      ' With Medium's 30-pixel cells, cell (2,3) puts the top-left at 2*30+2 = 62 and 3*30+2 = 92.
      Assert.Equal({62, 92}, {TileAt(f, 2, 3).x, TileAt(f, 2, 3).y})
      Assert.Equal({True, False}, {TileAt(f, 2, 3).used, TileAt(f, 4, 3).used})
    End Using
  End Sub

  <Fact>
  Sub SaveImageWritesAGifCroppedToTheTiles()
    Using f = Open()
      Dim path = SaveThrough(f.SaveFileDialog1, f.Button2)
      Using img As New Bitmap(path & ".gif")
        Assert.Equal(Imaging.ImageFormat.Gif.Guid, img.RawFormat.Guid)
        ' The image covers only the tiles, from pixel 62 to 539 across and from 2 to 599 down.
        Assert.Equal(New Size(539 - 62, 599 - 2), img.Size)
        Dim p = img.GetPixel(5, 5)
        Assert.True(p.R > 200 AndAlso p.G > 200 AndAlso p.B < 50, "a monomer's yellow, as near as GIF's palette comes")
      End Using
      ' Once no tiles are left, Save image is pressed again, and the test asks only that the click
      ' returns.
      f.RadioButton4.Checked = True : f.Button8.PerformClick()
      f.Button2.PerformClick()
    End Using
  End Sub
End Class
