''' <summary>
''' Checks the Output window that Split opens for a 100 by 60 image cut into 4 columns and 3 rows.
''' The tests cover the file-name example, refusal of a bad destination, how a tile number is added
''' to names, and the More Options dialog passing its settings back. OpenOutput builds a fresh
''' window for each test.
''' </summary>
Public Class OutputTests
	Shared Function OpenOutput() As TileMage.frmOutput
		Return PressSplit(LoadImage(NewImage(Path.Combine(NewFolder(), "pic.png"), 100, 60)), 4, 3)
	End Function

	<Fact> Sub ExampleFollowsTheNamePartsSeparatorAndFormat()
		Ui.Run(
			Sub()
				Dim output = OpenOutput()
				Dim example = Find(Of Label)(output, "lblExample")
				' The example names the last tile: 4 x 3 = 12 tiles, at column 4, row 3, with JPEG
				' as format index 0.
				Assert.Equal("Example: Tile12_C4_R3.jpg", example.Text)
				Find(Of TextBox)(output, "txtSeparator").Text = "-"
				Find(Of ComboBox)(output, "cmbString2").Text = ""
				Find(Of ComboBox)(output, "cmbString5").Text = "%Source Filename%"
				Find(Of ComboBox)(output, "cmbFormat").SelectedIndex = 4
				' Clearing the second name part drops the C4 piece, the fifth part adds the source
				' name without its extension, and index 4 is TIFF.
				Assert.Equal("Example: Tile12-R3-pic.tif", example.Text)
			End Sub)
	End Sub

	<Fact> Sub SplitRefusesAnEmptyOrMissingDestination()
		Ui.Run(
			Sub()
				Dim output = OpenOutput()
				For Each destination In {"", Path.Combine(NewFolder(), "missing")}
					SplitInto(output, 3, destination)
				Next
				Assert.Equal(Enumerable.Repeat("TM Error: Please choose a valid destination directory", 2), Messages)
				Assert.True(output.Visible)
			End Sub)
	End Sub

	<Fact> Sub PatternWithoutTileNumberOrBothColumnAndRowNumbersGetsTheTileNumber()
		Ui.Run(
			Sub()
				Dim output = OpenOutput()
				Find(Of ComboBox)(output, "cmbString1").Text = "T"
				Find(Of ComboBox)(output, "cmbString3").Text = ""
				Dim dest = NewFolder()
				SplitInto(output, 3, dest)
				' With no tile number and no row part, the column-first tile number is appended:
				' column 2, row 1 gives (2 - 1) * 3 + 1 = 4, so T_C2_4.png.
				Dim expected = From c In {1, 2, 3, 4} From r In {1, 2, 3} Select $"T_C{c}_{(c - 1) * 3 + r}.png"
				Assert.Equal(expected.OrderBy(Function(n) n, StringComparer.Ordinal), FileNames(dest))
			End Sub)
	End Sub

	<Fact> Sub MoreOptionsHandsItsSettingsAndACleanHtmlNameToTheOutputWindow()
		Ui.Run(
			Sub()
				Dim output = OpenOutput()
				' Pairs of typed name and expected result: illegal characters are stripped and
				' .htm added, names that already have an extension are kept, and an empty name
				' falls back to Tiles.htm.
				For Each name In {("my:tiles?", "mytiles.htm"), ("Page.HTML", "Page.HTML"), ("notes.txt", "notes.txt"), ("", "Tiles.htm")}
					' The action is queued before BtnMoreClick because the dialog is modal and the
					' call does not return until OK closes it.
					Ui.OnDialog(Of TileMage.frmMore)(
						Sub(more)
							Find(Of CheckBox)(more, "chkSwap").Checked = True
							Find(Of CheckBox)(more, "chkHTML").Checked = True
							Find(Of TextBox)(more, "txtHTML").Text = name.Item1
							Find(Of NumericUpDown)(more, "numSpacing").Value = 5
							more.BtnOKClick(more, Nothing)
						End Sub)
					output.BtnMoreClick(output, Nothing)
					Assert.True(output.bSwap AndAlso output.bHTML)
					Assert.Equal(name.Item2, output.sHTMLFile)
					Assert.Equal(5, output.iSpacing)
				Next
			End Sub)
	End Sub
End Class
