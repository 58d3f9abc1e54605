''' <summary>The rules and error paths that the uses in UseTests rest on.</summary>
Public Class RuleTests

  <Fact>
  Sub JoinsNeedPlacedTilesAndGiveTheTileOfBothAtTheirTopLeft()
    Using f = Open()
      ' A middle click on a monomer still in the tray joins nothing, so the dealt counts stay as
      ' they were.
      ClickTile(f, TileAt(f, 1, 0), MouseButtons.Middle)
      Assert.Equal("1mer*2 4mer*2 H2mer*2 H6mer*1", Kinds(f))
      DoubleClickTile(f, TileAt(f, 1, 1))
      ' Turned upright, the dimer at (4,3) and the tetramer moved to (5,3) lie flush along a
      ' two-cell side, and their join is the 3-by-2 hexamer at (4,3).
      Move(f, TileAt(f, 1, 1), 4, 3)
      Move(f, TileAt(f, 5, 8), 5, 3)
      ClickTile(f, TileAt(f, 5, 3), MouseButtons.Middle)
      Assert.Equal("H6mer", TileAt(f, 4, 3).type)
      ' Splitting the tetramer leaves pieces at (7,8) and (7,9); each is dropped where it lies so
      ' that both count as placed before they are joined back.
      ClickTile(f, TileAt(f, 7, 8), MouseButtons.Right)
      Move(f, TileAt(f, 7, 8), 7, 8)
      Move(f, TileAt(f, 7, 9), 7, 9)
      ClickTile(f, TileAt(f, 7, 9), MouseButtons.Middle)
      Assert.Equal("4mer", TileAt(f, 7, 8).type)
      Assert.Equal("1mer*2 4mer*1 H2mer*1 H6mer*2", Kinds(f))
    End Using
  End Sub

  <Fact>
  Sub DefectLinesLieInsideThePatioWherePlacedTilesLeaveThemOpen()
    Using f = Open()
      Dim bm = Board(f)
      ' Red marks an open line: there is none at x=180 and one at x=360.
      Assert.True(Not IsColour(bm, 180, 420, Color.Red) AndAlso IsColour(bm, 360, 420, Color.Red))
      Move(f, TileAt(f, 1, 8), 5, 3)
      Move(f, TileAt(f, 1, 1), 5, 5)
      Move(f, TileAt(f, 1, 0), 7, 5)
      bm = Board(f)
      Assert.True(Not IsColour(bm, 360, 420, Color.Red), "the placed hexamer crosses line 6")
      Assert.True(Not IsColour(bm, 421, 330, Color.Black), "a monomer against a dimer's short side is no defect")
    End Using
  End Sub

  <Fact>
  Sub LoadRefusesAFileThatIsNotATatamiTilerFile()
    Using f = Open()
      Dim path = TempPath()
      IO.File.WriteAllLines(path, {"Tatami", "Free", "Medium", " 6, 3"})
      Dim said = Answer("OK", Sub() Drop(f, path))
      Assert.Contains("This is not a Tatami Tiler file.", said)
      Assert.True(f.RadioButton3.Checked AndAlso f.RadioButton1.Checked)
      Assert.Equal("1mer*2 4mer*2 H2mer*2 H6mer*1", Kinds(f))
    End Using
  End Sub
End Class
