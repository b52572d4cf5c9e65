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
