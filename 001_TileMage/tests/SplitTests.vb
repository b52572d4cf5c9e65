Imports System.Text.RegularExpressions

Public Class SplitTests
	''' <summary>
	''' Largest difference over the red, green and blue channels, with alpha ignored, so lossy
	''' formats can be checked against a tolerance.
	''' </summary>
	Shared Function Distance(a As Color, b As Color) As Integer
		Return {Math.Abs(CInt(a.R) - b.R), Math.Abs(CInt(a.G) - b.G), Math.Abs(CInt(a.B) - b.B)}.Max()
	End Function

	<Fact> Sub SingleSplitFromTheMainWindowWritesTilesAndTableIntoTheDestination()
		Ui.Run(
			Sub()
				Dim work = NewFolder()
				Dim dest = Directory.CreateDirectory(Path.Combine(work, "out")).FullName
				Directory.CreateDirectory(Path.Combine(work, "in"))
				Dim main = LoadImage(NewImage(Path.Combine(work, "in", "pic.png"), 100, 60))
				Dim output = PressSplit(main, 4, 2)
				Find(Of ComboBox)(output, "cmbString1").Text = "%Source Filename%"
				output.bHTML = True
				output.sHTMLFile = "Tiles.htm"
				SplitInto(output, 3, dest)

				Assert.Equal({"Tile Mage: Tile Generation Completed"}, Messages)
				' With the source name replacing the tile-number part, names still carry both
				' column and row, so no tile number is appended.
				Dim expected = From c In {1, 2, 3, 4} From r In {1, 2} Select $"pic_C{c}_R{r}.png"
				Assert.Equal(expected.Concat({"Tiles.htm"}).OrderBy(Function(n) n, StringComparer.Ordinal), FileNames(dest))
				Using tile As New Bitmap(Path.Combine(dest, "pic_C3_R2.png"))
					' At 4 x 2 each tile is 100 / 4 = 25 by 60 / 2 = 30; C3 R2 starts at (50, 30),
					' so its first pixel is (50, 30, 7).
					Assert.Equal(New Size(25, 30), tile.Size)
					Assert.Equal(Color.FromArgb(50, 30, 7).ToArgb(), tile.GetPixel(0, 0).ToArgb())
				End Using
				' A finished split hides the Output window and shows the main window again.
				Assert.False(output.Visible)
				Assert.True(main.Visible)
			End Sub)
	End Sub

	' 80 x 40, orange on the left, blue on the right; neither file stores a resolution.
	<Theory, InlineData("two.bmp"), InlineData("nounits.jpg")>
	Sub ImagesThatStoreNoResolutionAreSplitAndTheProgramStaysOpen(image As String)
		Ui.Run(
			Sub()
				Dim main = LoadImage(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, image))
				Dim dest = NewFolder()
				' Splitting the 80 by 40 image in two gives 40 by 40 tiles; (20, 20) lies inside
				' each half, and the tolerance of 4 allows for JPEG loss in the source.
				SplitInto(PressSplit(main, 2, 1), 3, dest)
				Assert.Equal({"Tile Mage: Tile Generation Completed"}, Messages)
				Assert.Equal({"Tile1_C1_R1.png", "Tile2_C2_R1.png"}, FileNames(dest))
				For Each tile In {New With {.Name = "Tile1_C1_R1.png", .Color = Color.Orange}, New With {.Name = "Tile2_C2_R1.png", .Color = Color.Blue}}
					Using bmp As New Bitmap(Path.Combine(dest, tile.Name))
						Assert.Equal(New Size(40, 40), bmp.Size)
						Assert.InRange(Distance(tile.Color, bmp.GetPixel(20, 20)), 0, 4)
					End Using
				Next
				' The main window is still visible after the split, so the program has not closed.
				Assert.True(main.Visible)
			End Sub)
	End Sub

	<Fact> Sub TilesAreSavedInEachFormatWithTheirSizeAndPixels()
		Ui.Run(
			Sub()
				Dim main = LoadImage(NewImage(Path.Combine(NewFolder(), "pic.png"), 100, 60))
				' The extension of each format in the list, and how far a pixel may be off.
				For Each kind In {("jpg", 4), ("gif", 16), ("bmp", 0), ("png", 0), ("tif", 0), ("wmf", 0), ("emf", 0)}.Select(Function(f, i) New With {.Index = i, .Extension = f.Item1, .Tolerance = f.Item2})
					Dim dest = NewFolder()
					SplitInto(PressSplit(main, 2, 2), kind.Index, dest)
					' Tiles are numbered down each column first, so tile 2 is column 1, row 2.
					Assert.Equal({"Tile1_C1_R1", "Tile2_C1_R2", "Tile3_C2_R1", "Tile4_C2_R2"}.Select(Function(n) n & "." & kind.Extension), FileNames(dest))
					Using tile As New Bitmap(Path.Combine(dest, "Tile4_C2_R2." & kind.Extension))
						Assert.Equal(New Size(50, 30), tile.Size)
						For Each p In {New Point(0, 0), New Point(49, 29), New Point(20, 10)}
							' Tile 4 covers source x 50 to 99 and y 30 to 59, so point (49, 29)
							' must read (99, 59, 7).
							Assert.InRange(Distance(Color.FromArgb(50 + p.X, 30 + p.Y, 7), tile.GetPixel(p.X, p.Y)), 0, kind.Tolerance)
						Next
					End Using
				Next
			End Sub)
	End Sub

	<Fact> Sub TilesAreNumberedByColumnOrBySwappedRowAndTheTableFollowsTheGrid()
		Ui.Run(
			Sub()
				Dim main = LoadImage(NewImage(Path.Combine(NewFolder(), "pic.png"), 100, 60))
				For Each swap In {False, True}
					Dim dest = NewFolder()
					Dim output = PressSplit(main, 4, 2)
					output.bSwap = swap
					output.bHTML = True
					output.sHTMLFile = "Tiles.htm"
					output.iSpacing = 3
					SplitInto(output, 3, dest)

					' Without swap, numbers run down the columns as (c - 1) * 2 + r; with swap
					' they run across the rows as (r - 1) * 4 + c. Column 3, row 2 is therefore
					' tile 6 or tile 7.
					Dim name = Function(c As Integer, r As Integer) $"Tile{If(swap, (r - 1) * 4 + c, (c - 1) * 2 + r)}_C{c}_R{r}.png"
					Dim grid = {1, 2}.Select(Function(r) {1, 2, 3, 4}.Select(Function(c) name(c, r)).ToArray()).ToArray()
					Assert.Equal(grid.SelectMany(Function(row) row).Concat({"Tiles.htm"}).OrderBy(Function(n) n, StringComparer.Ordinal), FileNames(dest))
					Using tile As New Bitmap(Path.Combine(dest, name(3, 2)))
						Assert.Equal(Color.FromArgb(50, 30, 7).ToArgb(), tile.GetPixel(0, 0).ToArgb())
					End Using
					Dim html = File.ReadAllText(Path.Combine(dest, "Tiles.htm"))
					' iSpacing 3 becomes the table's cellSpacing, with cellPadding 0.
					Assert.StartsWith("<table cellPadding=""0"" cellSpacing=""3"">", html)
					Dim rows = Regex.Matches(html, "<tr>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)
					' Whatever the numbering, each <tr> holds one row of the grid, with its image
					' cells ordered by column.
					Assert.Equal(grid, rows.Select(Function(row) Regex.Matches(row.Value, "<td><img src=""(.*?)""></td>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()))
				Next
			End Sub)
	End Sub

	<Fact> Sub CancelStopsTheSplitBeforeTheNextTile()
		Ui.Run(
			Sub()
				Dim image = Path.Combine(NewFolder(), "big.png")
				Using bmp As New Bitmap(1500, 1500)
					bmp.Save(image, Imaging.ImageFormat.Png)
				End Using
				Dim dest = NewFolder()
				' 30 x 30 gives 900 tiles of 50 by 50 pixels.
				Dim output = PressSplit(LoadImage(image), 30, 30)
				output.bHTML = True
				output.sHTMLFile = "Tiles.htm"
				' Cancel is pressed in the progress window as soon as it shows, and the default
				' Yes answer confirms the prompt, so generation stops.
				Ui.OnDialog(Of TileMage.frmSplit)(Sub(split) split.BtnCancelClick(split, Nothing))
				SplitInto(output, 3, dest)

				Assert.Equal({"TileMage: Are you sure you want to cancel the tile generation process?", "Tile Mage: Tile Generation Interrupted"}, Messages)
				' Fewer than all 900 tiles are written, and the HTML table is not written at all.
				Assert.InRange(Directory.GetFiles(dest).Length, 0, 899)
				Assert.False(File.Exists(Path.Combine(dest, "Tiles.htm")))
			End Sub)
	End Sub
End Class
