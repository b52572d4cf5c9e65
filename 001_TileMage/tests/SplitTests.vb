Public Class SplitTests
	<Fact> Sub SingleSplitFromTheMainWindowWritesTilesAndTableIntoTheDestination()
		Ui.Run(
			Sub()
				Dim work = NewFolder()
				Dim dest = Directory.CreateDirectory(Path.Combine(work, "out")).FullName
				Directory.CreateDirectory(Path.Combine(work, "in"))
				Dim main = LoadImage(NewImage(Path.Combine(work, "in", "pic.png"), 100, 60))
				Find(Of NumericUpDown)(main, "numColumns").Value = 4
				Find(Of NumericUpDown)(main, "numRows").Value = 2
				main.BtnSplitClick(main, Nothing)
				Dim output = Application.OpenForms.OfType(Of TileMage.frmOutput).Single()
				Find(Of ComboBox)(output, "cmbString1").Text = "%Source Filename%"
				Find(Of ComboBox)(output, "cmbFormat").SelectedIndex = 3
				Find(Of TextBox)(output, "txtDestination").Text = dest
				output.bHTML = True
				output.sHTMLFile = "Tiles.htm"
				output.BtnSplitClick(output, Nothing)

				Assert.Equal({"Tile Mage: Tile Generation Completed"}, Messages)
				Dim expected = From c In {1, 2, 3, 4} From r In {1, 2} Select $"pic_C{c}_R{r}.png"
				Assert.Equal(expected.Concat({"Tiles.htm"}).OrderBy(Function(n) n), Directory.GetFiles(dest).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
				Using tile As New Bitmap(Path.Combine(dest, "pic_C3_R2.png"))
					Assert.Equal(New Size(25, 30), tile.Size)
					Assert.Equal(Color.FromArgb(50, 30, 7).ToArgb(), tile.GetPixel(0, 0).ToArgb())
				End Using
			End Sub)
	End Sub
End Class
