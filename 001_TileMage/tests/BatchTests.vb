''' <summary>
''' Drives batch splitting end to end. It loads a folder in Batch Mode, unchecks one image, and
''' presses Split with a 2 by 1 grid, the HTML table on and BMP output. It then checks that each
''' checked image got its own subfolder holding both tiles and the table, and samples pixels from
''' two of the tiles.
''' </summary>
Public Class BatchTests
	<Fact> Sub BatchSplitWritesAFolderOfTilesAndTableForEachCheckedImage()
		Ui.Run(
			Sub()
				Dim source = NewFolder(), dest = NewFolder()
				NewImage(Path.Combine(source, "a.gif"), 40, 20)
				NewImage(Path.Combine(source, "b.png"), 60, 30)
				NewImage(Path.Combine(source, "c.png"), 20, 20)
				' Two images that store no resolution.
				For Each image In {"two.bmp", "nounits.jpg"}
					File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, image), Path.Combine(source, image))
				Next
				Dim main = LoadFolder(source)
				Dim list = Find(Of CheckedListBox)(main, "chklstImages")
				' Unchecked images are skipped, so no "c" folder is expected below.
				list.SetItemChecked(list.Items.IndexOf("c.png"), False)
				Dim output = PressSplit(main, 2, 1)
				output.bHTML = True
				output.sHTMLFile = "Tiles.htm"
				' Format index 2 is BMP, matching the .bmp tile names checked below.
				SplitInto(output, 2, dest)

				Assert.Equal({"Tile Mage: Tile Generation Completed"}, Messages)
				Assert.Equal({"a", "b", "nounits", "two"}, Directory.GetDirectories(dest).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
				For Each name In {"a", "b", "nounits", "two"}
					Assert.Equal({"Tile1_C1_R1.bmp", "Tile2_C2_R1.bmp", "Tiles.htm"}, FileNames(Path.Combine(dest, name)))
				Next
				Using tile As New Bitmap(Path.Combine(dest, "b", "Tile2_C2_R1.bmp"))
					Assert.Equal(New Size(30, 30), tile.Size)
					' b.png is 60 wide, so each half is 30 by 30 and tile 2 starts at x = 30; its
					' pixel (1, 2) is source pixel (31, 2), coloured (31, 2, 7).
					Assert.Equal(Color.FromArgb(31, 2, 7).ToArgb(), tile.GetPixel(1, 2).ToArgb())
				End Using
				Using tile As New Bitmap(Path.Combine(dest, "two", "Tile2_C2_R1.bmp"))
					' two.bmp is blue on its right half, which tile 2 covers.
					Assert.Equal(Color.Blue.ToArgb(), tile.GetPixel(20, 20).ToArgb())
				End Using
			End Sub)
	End Sub
End Class
