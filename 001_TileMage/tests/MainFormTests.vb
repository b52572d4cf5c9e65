''' <summary>
''' Exercises the main window through its handlers and checks the results in control text and
''' answered message boxes. Loading a single image fills the summary labels, and the column and row
''' boxes set the tile labels. Batch Mode lists a folder's images and updates tile sizes for the
''' selected file. The file also checks that quitting after the Output window closes leaves no forms
''' open, and that an animated image's slider picks the frame that gets split.
''' </summary>
Public Class MainFormTests
	''' <summary>
	''' Reads the text of a named control found anywhere in the form's control tree.
	''' </summary>
	Shared Function Text(form As Control, name As String) As String
		Return Find(Of Control)(form, name).Text
	End Function

	<Fact> Sub LoadingAnImageShowsItsSummaryAndOpensTheParameters()
		Ui.Run(
			Sub()
				Dim folder = NewFolder()
				' 2 x 2 pixels at 72 x 96 pixels per inch.
				Dim small = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dpi.jpg")
				' Differing horizontal and vertical resolutions are shown as separate w and h
				' values, while the PNG made further down, with equal values, shows a single
				' number.
				Dim main = LoadImage(small)
				Assert.Equal("Dimensions: 2w x 2h pixels", Text(main, "lblSourceDimensions"))
				Assert.Equal("Resolution: 72w x 96h pixels/inch", Text(main, "lblSourceResolution"))
				Assert.Equal($"File Size: {New FileInfo(small).Length} Bytes", Text(main, "lblSourceSize"))
				Assert.True(Find(Of GroupBox)(main, "grpParameters").Enabled)

				' The 100 by 600 bitmap falls in the kilobyte range and the 600 by 600 one in the
				' megabyte range; the label shows the length divided by 1024 or 1048576, rounded
				' to two places.
				For Each size In {New With {.Width = 100, .Unit = 1024.0, .Name = "KB"}, New With {.Width = 600, .Unit = 1048576.0, .Name = "MB"}}
					Dim file = Path.Combine(folder, $"big{size.Width}.bmp")
					Using bmp As New Bitmap(size.Width, 600)
						bmp.Save(file, Imaging.ImageFormat.Bmp)
					End Using
					Find(Of TextBox)(main, "txtSource").Text = file
					' Enter (character 13) in the path box loads the typed path; the label changes
					' later, so events are pumped until it matches.
					main.TxtSourceKeyPress(main, New KeyPressEventArgs(ChrW(13)))
					Dim expected = $"File Size: {Math.Round(New FileInfo(file).Length / size.Unit, 2)} {size.Name}"
					PumpUntil(Function() Text(main, "lblSourceSize") = expected)
				Next

				' A path with no file resets the summary labels to N/A and disables the parameters
				' group.
				Find(Of TextBox)(main, "txtSource").Text = Path.Combine(folder, "none.png")
				main.BtnShowSourceClick(main, Nothing)
				PumpUntil(Function() Text(main, "lblSourceDimensions") = "Dimensions: N/A")
				Assert.Equal("File Size: N/A", Text(main, "lblSourceSize"))
				Assert.False(Find(Of GroupBox)(main, "grpParameters").Enabled)

				Dim fresh = LoadImage(NewImage(Path.Combine(folder, "pic.png"), 3, 3))
				Assert.Equal("Resolution: 96 pixels/inch", Text(fresh, "lblSourceResolution"))
				' A blank path also clears the labels and disables the parameters, and Split then
				' only answers with the load-an-image error.
				Find(Of TextBox)(fresh, "txtSource").Text = " "
				fresh.BtnShowSourceClick(fresh, Nothing)
				Assert.Equal("Resolution: N/A", Text(fresh, "lblSourceResolution"))
				Assert.False(Find(Of GroupBox)(fresh, "grpParameters").Enabled)
				fresh.BtnSplitClick(fresh, Nothing)
				Assert.Equal({"TM Error: Please load an image first"}, Messages)
			End Sub)
	End Sub

	<Fact> Sub ColumnsAndRowsSetTheTileLabelsAndAutoMatchStepsToEvenDivisors()
		Ui.Run(
			Sub()
				Dim main = LoadImage(NewImage(Path.Combine(NewFolder(), "pic.png"), 100, 60))
				Dim columns = Find(Of NumericUpDown)(main, "numColumns")
				Dim rows = Find(Of NumericUpDown)(main, "numRows")
				Dim autoMatch = Find(Of CheckBox)(main, "chkMatch")
				' With auto match on, 3 does not divide the 100-pixel width, so the box moves up
				' to 4, which does, giving 25-pixel tiles.
				columns.Value = 3
				Assert.Equal(4D, columns.Value)
				Assert.Equal("Width: 25 pixels", Text(main, "lblWidth"))
				autoMatch.Checked = False
				' With auto match off any count is kept: 60 / 7 = 8.571... is shown rounded to
				' 8.57, and 7 x 7 = 49 tiles.
				columns.Value = 7
				rows.Value = 7
				Assert.Equal("Height: 8.57 pixels", Text(main, "lblHeight"))
				Assert.Equal("Total Tiles: 49", Text(main, "lblTotal"))
				autoMatch.Checked = True
				' Turning auto match back on and lowering the count to 6 steps it down to 5, which
				' divides 100; rows stay 7, so 5 x 7 = 35 tiles.
				columns.Value = 6
				Assert.Equal(5D, columns.Value)
				Assert.Equal("Total Tiles: 35", Text(main, "lblTotal"))

				Dim folder = NewFolder()
				NewImage(Path.Combine(folder, "a.png"), 90, 30)
				Find(Of TabControl)(main, "tabSource").SelectedIndex = 1
				' Batch Mode disables auto match, so 7 columns are kept and the width is 90 / 7 =
				' 12.857..., shown as 12.86.
				Assert.False(autoMatch.Enabled)
				Find(Of TextBox)(main, "txtFolder").Text = folder
				main.BtnDirCheckClick(main, Nothing)
				columns.Value = 7
				Assert.Equal(7D, columns.Value)
				Assert.Equal("Width: 12.86 pixels", Text(main, "lblWidth"))
			End Sub)
	End Sub

	<Fact> Sub BatchFolderListsItsImagesCheckedAndTileSizesFollowTheSelectedFile()
		Ui.Run(
			Sub()
				Dim source = NewFolder()
				NewImage(Path.Combine(source, "a.gif"), 40, 20)
				NewImage(Path.Combine(source, "b.png"), 60, 30)
				File.WriteAllText(Path.Combine(source, "notes.txt"), "")
				Dim main = LoadFolder(source)
				Dim list = Find(Of CheckedListBox)(main, "chklstImages")
				' Only the image files are listed, notes.txt is left out, and both images start
				' checked.
				Assert.Equal({"a.gif", "b.png"}, list.Items.Cast(Of String))
				Assert.Equal(2, list.CheckedItems.Count)
				Assert.True(list.Enabled AndAlso Find(Of GroupBox)(main, "grpParameters").Enabled)
				Find(Of NumericUpDown)(main, "numColumns").Value = 4
				' Tile sizes follow a.gif first, at 40 / 4 = 10; selecting b.png gives 60 / 4 =
				' 15, and its height of 30 shows the row count is still one.
				Assert.Equal("Width: 10 pixels", Text(main, "lblWidth"))
				list.SelectedIndex = 1
				Assert.Equal("Width: 15 pixels", Text(main, "lblWidth"))
				Assert.Equal("Height: 30 pixels", Text(main, "lblHeight"))

				' Deselect unchecks only the selected item, b.png, and Select checks it again;
				' Select None and Select All act on the whole list.
				main.MnuDeselectClick(main, Nothing)
				Assert.Equal({"a.gif"}, list.CheckedItems.Cast(Of String))
				main.MnuSelectClick(main, Nothing)
				Assert.Equal(2, list.CheckedItems.Count)
				main.MnuSelectNoneClick(main, Nothing)
				Assert.Empty(list.CheckedItems)
				' With nothing checked, Split reports the same error as when no image is loaded
				' and leaves no Output window visible.
				main.BtnSplitClick(main, Nothing)
				Assert.Equal({"TM Error: Please load an image first"}, Messages)
				Assert.Empty(Application.OpenForms.OfType(Of TileMage.frmOutput).Where(Function(f) f.Visible))
				main.MnuSelectAllClick(main, Nothing)
				Assert.Equal(2, list.CheckedItems.Count)

				' An empty folder, a missing folder and an empty path each clear the list and
				' disable both the list and the parameters group.
				For Each folder In {NewFolder(), Path.Combine(source, "missing"), ""}
					Find(Of TextBox)(main, "txtFolder").Text = folder
					main.TxtFolderKeyPress(main, New KeyPressEventArgs(ChrW(13)))
					Assert.Empty(list.Items)
					Assert.False(list.Enabled OrElse Find(Of GroupBox)(main, "grpParameters").Enabled)
				Next
			End Sub)
	End Sub
End Class

''' <summary>
''' Checks that the main window hides while the Output window is up and returns when that window
''' closes, and that Quit then leaves no open forms.
''' </summary>
Public Class QuitTests
	<Fact> Sub QuitAfterTheOutputWindowWasShownAndHiddenEndsCleanly()
		Ui.Run(
			Sub()
				Dim main = LoadImage(NewImage(Path.Combine(NewFolder(), "pic.png"), 10, 10))
				Dim output = PressSplit(main, 1, 1)
				Assert.False(main.Visible)
				output.Close()
				Assert.False(output.Visible)
				Assert.True(main.Visible)
				main.BtnQuitClick(main, Nothing)
				' DoEvents runs any pending messages before the open forms are counted.
				Application.DoEvents()
				Assert.Empty(Application.OpenForms)
			End Sub)
	End Sub
End Class

''' <summary>
''' Checks that an animated GIF shows a frame slider and that the frame it selects is the one cut
''' into tiles.
''' </summary>
Public Class AnimationTests
	<Fact> Sub TilesComeFromTheFrameChosenOnTheSlider()
		Ui.Run(
			Sub()
				' Three 40 x 40 frames, red, green and blue, half a second each.
				Dim main = LoadImage(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "anim.gif"))
				Dim slider = Find(Of TrackBar)(main, "trkFrame")
				Dim preview = Find(Of PictureBox)(main, "imgSource")
				Assert.True(slider.Visible)
				' Slider values 2 and 3 pick the second and third frames, so three frames give a
				' maximum of 3.
				Assert.Equal(3, slider.Maximum)
				For Each frame In {New With {.Number = 2, .Color = Color.FromArgb(0, 128, 0)}, New With {.Number = 3, .Color = Color.Blue}}
					slider.Value = frame.Number
					' Waits 1.2 seconds, longer than two half-second frames, before sampling the
					' preview's centre pixel.
					Dim wait = Now.AddSeconds(1.2)
					PumpUntil(Function() Now > wait)
					Assert.Equal(frame.Color.ToArgb(), CType(preview.Image, Bitmap).GetPixel(20, 20).ToArgb())
					Dim dest = NewFolder()
					' A 1 by 1 grid saved as PNG (index 3) yields a single file, whose colour must
					' match the chosen frame.
					SplitInto(PressSplit(main, 1, 1), 3, dest)
					Using tile As New Bitmap(Directory.GetFiles(dest).Single())
						Assert.Equal(frame.Color.ToArgb(), tile.GetPixel(0, 0).ToArgb())
					End Using
				Next
			End Sub)
	End Sub
End Class
