''' <summary>
''' Constructs each form and checks the resources it loads: the title, tab names, button images,
''' icons and version label. HelpTests checks that the compiled help file sits beside the program
''' assembly.
''' </summary>
Public Class StartTests
	<Fact> Sub EveryFormIsCreatedWithItsResources()
		Ui.Run(
			Sub()
				Dim main As New TileMage.MainForm
				Assert.Equal("[:: TileMage ::] - Image Splitter", main.Text)
				Assert.Equal({"Source Image", "Batch Mode"}, Find(Of TabControl)(main, "tabSource").TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
				For Each name In {"btnQuit", "btnSplit", "btnHelp", "btnAbout"}
					Assert.NotNull(Find(Of Button)(main, name).Image)
				Next
				Assert.NotNull(main.Icon)
				Dim about As New TileMage.frmAbout
				Assert.Equal("Version: 1.0", Find(Of Label)(about, "lblVersion").Text)
				Assert.NotNull(Find(Of PictureBox)(about, "imgIcon").Image)
				' These forms are created but never shown; only their icons are checked.
				Dim forms As Form() = {New TileMage.frmOutput, New TileMage.frmMore(False, False, "", 0),
					New TileMage.frmSplit(New Bitmap(4, 4), "", "", "png", 1, 1, 4, 4),
					New TileMage.frmBatch("", {}, "", "", "png", 1, 1)}
				For Each f In forms
					Assert.NotNull(f.Icon)
				Next
			End Sub)
	End Sub
End Class

Public Class HelpTests
	<Fact> Sub BuildPutsTheCompiledHelpBesideTheProgram()
		Dim folder = Path.GetDirectoryName(GetType(TileMage.MainForm).Assembly.Location)
		Dim help = File.ReadAllBytes(Path.Combine(folder, "TileMage.chm"))
		' A compiled HTML Help file begins with the four ASCII bytes ITSF.
		Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(help, 0, 4))
	End Sub
End Class
