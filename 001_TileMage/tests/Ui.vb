Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on the shared UI thread, as a fresh start of the program, answers the message
''' boxes the program shows and acts in its modal windows.
''' </summary>
Module Ui
	''' <summary>The message boxes answered during the test, as "caption: text".</summary>
	Public Messages As New List(Of String)
	''' <summary>The answer given to the next message boxes.</summary>
	Public Answer As DialogResult

	' Mono's Windows Forms posts every asynchronous completion to the first thread that used it,
	' so all tests share one UI thread.
	Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
	Private ReadOnly UiThread As Thread = StartUiThread()

	Private Function StartUiThread() As Thread
		Dim thread As New Thread(
			Sub()
				SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
				For Each item In Work.GetConsumingEnumerable()
					item()
				Next
			End Sub)
		thread.IsBackground = True
		thread.SetApartmentState(ApartmentState.STA)
		thread.Start()
		Return thread
	End Function

	Sub Run(body As Action)
		Dim failure As Exception = Nothing
		Dim done As New ManualResetEventSlim
		Messages.Clear()
		DialogActions.Clear()
		Answer = DialogResult.Yes
		TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.SingleImage
		Work.Add(
			Sub()
				Dim answerer As New Windows.Forms.Timer With {.Interval = 50}
				AddHandler answerer.Tick, AddressOf AnswerMessageBoxes
				answerer.Start()
				Try
					body()
				Catch ex As Exception
					failure = ex
				End Try
				answerer.Dispose()
				For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
					f.Dispose()
				Next
				For Each folder In Folders
					Directory.Delete(folder, True)
				Next
				Folders.Clear()
				done.Set()
			End Sub)
		done.Wait()
		If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
	End Sub

	Private ReadOnly DialogActions As New List(Of Func(Of Form, Boolean))

	''' <summary>Runs the action once on the next modal window of type T, while it is shown.</summary>
	Sub OnDialog(Of T As Form)(action As Action(Of T))
		DialogActions.Add(
			Function(f)
				If Not TypeOf f Is T Then Return False
				f.BeginInvoke(action, f)
				Return True
			End Function)
	End Sub

	Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
		For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
			Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
			If text IsNot Nothing Then
				Messages.Add(f.Text & ": " & CStr(text.GetValue(f)))
				f.DialogResult = Answer
			ElseIf f.Modal Then
				Dim handled = DialogActions.FirstOrDefault(Function(action) action(f))
				If handled IsNot Nothing Then DialogActions.Remove(handled)
			End If
		Next
	End Sub

	''' <summary>Lets the program's events run until the condition holds.</summary>
	Sub PumpUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
		Dim deadline = Now.AddSeconds(seconds)
		Do Until condition() OrElse Now > deadline
			Application.DoEvents()
			Thread.Sleep(10)
		Loop
		Assert.True(condition(), "timed out")
	End Sub

	Function Find(Of T As Control)(form As Control, name As String) As T
		Return CType(form.Controls.Find(name, True).Single(), T)
	End Function

	Private ReadOnly Folders As New List(Of String)

	''' <summary>A fresh folder under the system's temporary folder, deleted after the test.</summary>
	Function NewFolder() As String
		Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "tm" & Guid.NewGuid().ToString("N"))
		Directory.CreateDirectory(path)
		Folders.Add(path)
		Return path
	End Function

	''' <summary>Saves a PNG whose pixel at x, y has the colour (x, y, 7).</summary>
	Function NewImage(path As String, width As Integer, height As Integer) As String
		Using bmp As New Bitmap(width, height)
			For y = 0 To height - 1
				For x = 0 To width - 1
					bmp.SetPixel(x, y, Color.FromArgb(x, y, 7))
				Next
			Next
			bmp.Save(path, Imaging.ImageFormat.Png)
		End Using
		Return path
	End Function

	''' <summary>Opens the main form and loads the image as a user typing its path and pressing Load.</summary>
	Function LoadImage(path As String) As TileMage.MainForm
		Dim main As New TileMage.MainForm
		main.Show()
		Find(Of TextBox)(main, "txtSource").Text = path
		main.BtnShowSourceClick(main, Nothing)
		PumpUntil(Function() Find(Of Label)(main, "lblSourceDimensions").Text <> "Dimensions: N/A" OrElse Not File.Exists(path))
		Return main
	End Function

	''' <summary>Opens the main window on the Batch Mode tab and loads the folder.</summary>
	Function LoadFolder(folder As String) As TileMage.MainForm
		Dim main As New TileMage.MainForm
		main.Show()
		Find(Of TabControl)(main, "tabSource").SelectedIndex = 1
		Find(Of TextBox)(main, "txtFolder").Text = folder
		main.BtnDirCheckClick(main, Nothing)
		Return main
	End Function

	''' <summary>Sets the grid on the main window, presses Split and returns the Output window.</summary>
	Function PressSplit(main As TileMage.MainForm, columns As Integer, rows As Integer) As TileMage.frmOutput
		Find(Of NumericUpDown)(main, "numColumns").Value = columns
		Find(Of NumericUpDown)(main, "numRows").Value = rows
		main.BtnSplitClick(main, Nothing)
		Dim output = Application.OpenForms.OfType(Of TileMage.frmOutput).Single()
		' Under Xvfb no window manager activates the window, so its Activated handler runs here.
		output.FrmOutputActivated(output, EventArgs.Empty)
		Return output
	End Function

	''' <summary>Chooses the format (its place in the list) and destination and presses Split.</summary>
	Sub SplitInto(output As TileMage.frmOutput, format As Integer, destination As String)
		Find(Of ComboBox)(output, "cmbFormat").SelectedIndex = format
		Find(Of TextBox)(output, "txtDestination").Text = destination
		output.BtnSplitClick(output, Nothing)
	End Sub

	Function FileNames(folder As String) As IEnumerable(Of String)
		Return Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal)
	End Function
End Module
