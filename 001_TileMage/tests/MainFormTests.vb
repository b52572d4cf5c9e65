Public Class MainFormTests
	<Fact> Sub BatchFolderListsFileNamesAndTileSizesFollowTheSelectedFile()
		Ui.Run(
			Sub()
				Dim source = NewFolder()
				NewImage(Path.Combine(source, "a.gif"), 40, 20)
				NewImage(Path.Combine(source, "b.png"), 60, 30)
				Dim main = BatchTests.LoadFolder(source)
				Dim list = Find(Of CheckedListBox)(main, "chklstImages")
				Assert.Equal({"a.gif", "b.png"}, list.Items.Cast(Of String))
				Find(Of NumericUpDown)(main, "numColumns").Value = 4
				Assert.Equal("Width: 10 pixels", Find(Of Label)(main, "lblWidth").Text)
				list.SelectedIndex = 1
				Assert.Equal("Width: 15 pixels", Find(Of Label)(main, "lblWidth").Text)
				Assert.Equal("Height: 30 pixels", Find(Of Label)(main, "lblHeight").Text)
			End Sub)
	End Sub
End Class
Public Class QuitTests
	<Fact> Sub QuitAfterTheOutputWindowWasShownAndHiddenEndsCleanly()
		Ui.Run(
			Sub()
				Dim main = LoadImage(NewImage(Path.Combine(NewFolder(), "pic.png"), 10, 10))
				main.BtnSplitClick(main, Nothing)
				Dim output = Application.OpenForms.OfType(Of TileMage.frmOutput).Single()
				Assert.False(main.Visible)
				output.Close()
				Assert.False(output.Visible)
				Assert.True(main.Visible)
				main.BtnQuitClick(main, Nothing)
				Application.DoEvents()
				Assert.Empty(Application.OpenForms)
			End Sub)
	End Sub
End Class

Public Class AnimationTests
	<Fact> Sub TilesComeFromTheFrameChosenOnTheSlider()
		Ui.Run(
			Sub()
				' Three 40 x 40 frames, red, green and blue, half a second each.
				Dim main = LoadImage(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "anim.gif"))
				Dim slider = Find(Of TrackBar)(main, "trkFrame")
				Dim preview = Find(Of PictureBox)(main, "imgSource")
				Assert.True(slider.Visible)
				Assert.Equal(3, slider.Maximum)
				For Each frame In {New With {.Number = 2, .Color = Color.FromArgb(0, 128, 0)}, New With {.Number = 3, .Color = Color.Blue}}
					slider.Value = frame.Number
					Dim wait = Now.AddSeconds(1.2)
					PumpUntil(Function() Now > wait)
					Assert.Equal(frame.Color.ToArgb(), CType(preview.Image, Bitmap).GetPixel(20, 20).ToArgb())
					Dim dest = NewFolder()
					main.BtnSplitClick(main, Nothing)
					Dim output = Application.OpenForms.OfType(Of TileMage.frmOutput).Single()
					Find(Of ComboBox)(output, "cmbFormat").SelectedIndex = 3
					Find(Of TextBox)(output, "txtDestination").Text = dest
					output.BtnSplitClick(output, Nothing)
					Using tile As New Bitmap(Directory.GetFiles(dest).Single())
						Assert.Equal(frame.Color.ToArgb(), tile.GetPixel(0, 0).ToArgb())
					End Using
				Next
			End Sub)
	End Sub
End Class
