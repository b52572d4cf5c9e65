' Lets the user pick either one image file or a folder of images, choose a grid of columns and
' rows, and preview the size of each tile before the work is handed to a second form. For a single
' image, the browse button or Enter sets the picture box's location, and ImgSourceLoadCompleted
' fills the labels, limits the spinners and sets up the frame slider. For a batch, the folder's
' image names fill a checked list, and _sBatchFolder keeps the folder they came from. Changing
' tabs sets the shared TMHelper.QuickHelper.flagMode, which the spinner handlers and BtnSplitClick
' read to choose their source. BtnSplitClick passes the settings to one reused output form and
' hides this one.
Option Explicit On
Option Strict Off

Public Class MainForm

	''' <summary>
	''' Created with this form and reused by every split, so values set on it persist between runs;
	''' it is disposed only when this form closes.
	''' </summary>
	Private _frmOutput As New frmOutput
	''' <summary>
	''' The previous spinner values let auto-match tell whether the user moved up or down; both
	''' start at 1.
	''' </summary>
	Private _numLastColumns As Integer
	Private _numLastRows As Integer
	''' <summary>
	''' Mirrors chkMatch on the single-image tab, but is forced to False on the batch tab, so the
	''' spinner handlers never read imgSource there.
	''' </summary>
	Private _bAutoMatch As Boolean
	''' <summary>
	''' True only after ImgSourceLoadCompleted succeeds; BtnSplitClick and the tab switch use it as
	''' their gate.
	''' </summary>
	Private _bHasLoadedImage As Boolean
	''' <summary>
	''' String.Empty marks that no usable batch folder is listed.
	''' </summary>
	Private _sBatchFolder As String

	Public Sub New()
		
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
		
		_numLastColumns = 1
		_numLastRows = 1
		' Read after InitializeComponent, since the checkbox does not exist before it.
		_bAutoMatch = chkMatch.Checked
		_bHasLoadedImage = False
	End Sub
	
	Sub MainFormFormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
		_frmOutput.Dispose()
	End Sub
	
	Sub BtnSourceClick(sender As Object, e As System.EventArgs)
		' Clearing the name first lets a cancelled dialog show up as the empty name tested below,
		' because the dialog's result is ignored.
		cmdLoad.FileName = ""
		cmdLoad.CheckFileExists = true
		cmdLoad.CheckPathExists = true
		cmdLoad.FilterIndex = 2 'image files only (guesswork within app will determine the file codecs)
		cmdLoad.ShowDialog()
		If Not cmdLoad.FileName = "" Then
			txtSource.Text = cmdLoad.FileName
			BtnShowSourceClick(Me, Nothing)
		End If
	End Sub
	
	''' <summary>
	''' A non-empty path is not loaded here; the picture box loads it, and labels and parameters are
	''' filled in ImgSourceLoadCompleted once it reports completion.
	''' </summary>
	Sub BtnShowSourceClick(sender As Object, e As System.EventArgs)
		_bHasLoadedImage = False ' set again once the new image has loaded
		If Trim(txtSource.Text) = "" Then
			lblSourceDimensions.Text = "Dimensions: N/A"
			lblSourceResolution.Text = "Resolution: N/A"
			lblSourceSize.Text = "File Size: N/A"
			lblWidth.Text = "Width: N/A"
			lblHeight.Text = "Height: N/A"
			trkFrame.Visible = False
			grpParameters.Enabled = False
			Me.tipFrame.SetToolTip(Me.imgSource, Nothing)
		Else
			Me.imgSource.ImageLocation = txtSource.Text
		End If	
	End Sub
	
	Sub ImgSourceLoadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
		' The first dimension the image lists is used both to count frames and, below, to select
		' frame 0.
		Dim frdObject As New System.Drawing.Imaging.FrameDimension(imgSource.Image.FrameDimensionsList(0))
		Dim iFrames As Integer = imgSource.Image.GetFrameCount(frdObject)

		
		' Built from the path that was requested rather than from the image, so Exists catches a
		' file that has gone missing.
		Dim friImage As System.IO.FileInfo = New System.IO.FileInfo(imgSource.ImageLocation)
		
		' A file that is not a readable image arrives with an error and the picture box's error image.
		If Not friImage.Exists OrElse e.Error IsNot Nothing Then
			lblSourceDimensions.Text = "Dimensions: N/A"
			lblSourceResolution.Text = "Resolution: N/A"
			lblSourceSize.Text = "File Size: N/A"
			lblWidth.Text = "Width: N/A"
			lblHeight.Text = "Height: N/A"
			trkFrame.Visible = False
			grpParameters.Enabled = False
			_bHasLoadedImage = False
			Me.tipFrame.SetToolTip(Me.imgSource, Nothing)
		Else
			' Single lets the divisions below keep fractions for rounding to two places.
			Dim numFileSize As Single
			
			lblSourceDimensions.Text = "Dimensions: " & imgSource.Image.Width & "w x " & imgSource.Image.Height & "h pixels"
			lblSourceResolution.Text = "Resolution: " & imgSource.Image.HorizontalResolution
			If imgSource.Image.HorizontalResolution <> imgSource.Image.VerticalResolution Then _
			lblSourceResolution.Text = lblSourceResolution.Text & "w x " & imgSource.Image.VerticalResolution & "h"
			lblSourceResolution.Text = lblSourceResolution.Text & " pixels/inch"
			
			numFileSize = friImage.Length
			lblSourceSize.Text = "File Size: "
			' Example: 2,500,000 bytes is not below 1048576 but is below 1073741824, so it shows
			' 2500000 / 1048576 = 2.38 MB.
			If (numFileSize) < 1024 Then
				lblSourceSize.Text = lblSourceSize.Text & numFileSize & " Bytes" 
			ElseIf (numFileSize) < 1048576 Then
				numFileSize = Math.Round(numFileSize / 1024, 2)
				lblSourceSize.Text = lblSourceSize.Text & numFileSize & " KB"
			ElseIf (numFileSize) < 1073741824 Then
				numFileSize = Math.Round(numFileSize / 1048576, 2)
				lblSourceSize.Text = lblSourceSize.Text & numFileSize & " MB"
			Else
				lblSourceSize.Text = lblSourceSize.Text & numFileSize & " Bytes"
			End If
			
			grpParameters.Enabled = true
			' Capping the grid at the image's pixel size keeps each tile at least one pixel wide
			' or high.
			numColumns.Maximum = imgSource.Image.Width
			numRows.Maximum = imgSource.Image.Height
			
			' Both calls read imgSource.Image, so they must come after the image is in place; they
			' refresh the size labels and, with auto-match on, snap the current values to divisors
			' of the new size.
			NumColumnsValueChanged(Me, Nothing)
			NumRowsValueChanged(Me, Nothing)
			
			' Animated images are shown one frame at a time through the slider. The picture box is
			' disabled, so it gets no double-click, and the "open" tooltip is removed with it.
			If iFrames > 1 Then
				imgSource.Enabled = false
				ImageAnimator.StopAnimate(imgSource.Image, Nothing) ' keeps the frame chosen on the slider

				trkFrame.Minimum = 1
				trkFrame.Maximum = iFrames
				Me.imgSource.Image.SelectActiveFrame(frdObject, 0)
				' Slider position 1 corresponds to frame index 0, the frame selected above.
				trkFrame.Value = 1
				trkFrame.Visible = True
				Me.tipFrame.SetToolTip(Me.imgSource, Nothing)
			Else
				imgSource.Enabled = true
				trkFrame.Visible = false
				Me.tipFrame.SetToolTip(Me.imgSource, "Double-click to open the image")
			End If
			
			' Set last, so a failure earlier in this branch leaves splitting blocked.
			_bHasLoadedImage = true
		End If
	End Sub
	
	Sub TxtSourceKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
		' Chr(13) is Enter.
		If (e.KeyChar = Chr(13)) Then
			BtnShowSourceClick(Me, Nothing)
		End If
	End Sub
	
	Sub TrkFrameValueChanged(sender As Object, e As System.EventArgs)
		Dim frameDimension As New System.Drawing.Imaging.FrameDimension(imgSource.Image.FrameDimensionsList(0))
		
		' The slider is 1-based and frames are 0-based: position 3 shows frame index 2.
		imgSource.Image.SelectActiveFrame(frameDimension, Me.trkFrame.Value - 1)
		imgSource.Invalidate()
		Me.tipFrame.SetToolTip(Me.trkFrame, "Frame #" & Me.trkFrame.Value)
	End Sub
	
	Sub ImgSourceDoubleClick(sender As Object, e As System.EventArgs)
		If imgSource.Image IsNot Nothing Then
			' Process.Start with a file path opens it in the program the shell associates with it.
			System.Diagnostics.Process.Start(imgSource.ImageLocation)
		End If
	End Sub
	
	Sub TxtSourceTextChanged(sender As Object, e As System.EventArgs)
		' Only the colour changes; the Info colour flags a path that does not exist, and nothing
		' is loaded here.
		If System.IO.File.Exists(txtSource.Text) Then
			txtSource.BackColor = Color.FromKnownColor(KnownColor.Window)
		Else
			txtSource.BackColor = Color.FromKnownColor(KnownColor.Info)
		End If
	End Sub
	
	Sub MnuPreviewOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
		' The menu acts on SelectedIndex, so it only opens for exactly one selected entry.
		If chklstImages.SelectedItems.Count <> 1 Then
			'Cancel the whole menu-opening if we don't have a single, valid selected image
			e.Cancel = true
		Else
			'Set menu items enabled states:
			mnuSelect.Enabled = Not chklstImages.GetItemChecked(chklstImages.SelectedIndex)
			mnuDeselect.Enabled = Not mnuSelect.Enabled
		End If
	End Sub
	
	Sub BtnDirBrowseClick(sender As Object, e As System.EventArgs)
		Dim sImageTypes As String()
		Dim sTemp As String()
		Dim sType As String
		Dim sFile As String

		' The list is grouped by pattern, in the order given here, and every found file starts
		' checked.
		sImageTypes = {"*.jpg", "*.jpeg", "*.gif", "*.bmp", "*.png", "*.wmf", "*.emf"} 
			
		' Cancelling leaves the folder and the list as they were.
		If Not (cmdFolder.ShowDialog() = DialogResult.Cancel) Then
			txtFolder.Text = cmdFolder.SelectedPath
			_sBatchFolder = cmdFolder.SelectedPath
			
			chklstImages.Items.Clear()
			For Each sType In sImageTypes
				sTemp = IO.Directory.GetFiles(cmdFolder.SelectedPath, sType)
				For Each sFile In sTemp
					' Mid is 1-based and LastIndexOf is 0-based, so adding 2 starts just after the
					' last path separator. Example: "C:\a\b.png" gives "b.png".
					chklstImages.Items.Add(Mid(sFile, sFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2), True)
				Next	
			Next
				
			' Setting SelectedIndex raises ChklstImagesSelectedIndexChanged, which measures the
			' first file. An empty result clears _sBatchFolder, so splitting and the batch tab
			' refuse it.
			If chklstImages.Items.Count > 0 Then
				chklstImages.SelectedIndex = 0
				chklstImages.Enabled = true
				grpParameters.Enabled = true
			Else
				chklstImages.Enabled = false
				grpParameters.Enabled = false
				_sBatchFolder = String.Empty
			End If
			
		End If

	End Sub
	
	Sub MnuShowClick(sender As Object, e As System.EventArgs)
		' The list holds names only, so the full path is rebuilt from the remembered folder.
		System.Diagnostics.Process.Start(_sBatchFolder & IO.Path.DirectorySeparatorChar & chklstImages.Items(chklstImages.SelectedIndex).ToString)
	End Sub
	
	Sub MnuSelectClick(sender As Object, e As System.EventArgs)
		chklstImages.SetItemChecked(chklstImages.SelectedIndex, true)
	End Sub
	
	Sub MnuDeselectClick(sender As Object, e As System.EventArgs)
		chklstImages.SetItemChecked(chklstImages.SelectedIndex, false)
	End Sub
	
	Sub MnuSelectAllClick(sender As Object, e As System.EventArgs)
		Dim i As Integer
		
		For i = 0 To chklstImages.Items.Count - 1
			chklstImages.SetItemChecked(i, true)
		Next
	End Sub
	
	Sub MnuSelectNoneClick(sender As Object, e As System.EventArgs)
		Dim i As Integer
		
		For i = 0 To chklstImages.Items.Count - 1
			chklstImages.SetItemChecked(i, false)
		Next
	End Sub
	
	Sub BtnDirCheckClick(sender As Object, e As System.EventArgs)
		' Does the same listing as BtnDirBrowseClick, but from the typed text. A blank or missing
		' folder clears the list and disables the parameters.
		If Trim(txtFolder.Text) = "" Or Not System.IO.Directory.Exists(txtFolder.Text) Then
			lblWidth.Text = "Width: N/A"
			lblHeight.Text = "Height: N/A"
			grpParameters.Enabled = false
			chklstImages.Items.Clear
			chklstImages.Enabled = false
			_sBatchFolder = String.Empty
		Else
			Dim sImageTypes As String()
			Dim sTemp As String()
			Dim sType As String
			Dim sFile As String

			sImageTypes = {"*.jpg", "*.jpeg", "*.gif", "*.bmp", "*.png", "*.wmf", "*.emf"} 	
			_sBatchFolder = txtFolder.Text
			
			chklstImages.Items.Clear()
			For Each sType In sImageTypes
				sTemp = IO.Directory.GetFiles(txtFolder.Text, sType)
				For Each sFile In sTemp
					chklstImages.Items.Add(Mid(sFile, sFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2), True)
				Next	
			Next
				
			If chklstImages.Items.Count > 0 Then
				chklstImages.SelectedIndex = 0
				chklstImages.Enabled = true
				grpParameters.Enabled = true
			Else
				chklstImages.Enabled = false
				grpParameters.Enabled = false
				_sBatchFolder = String.Empty
			End If
		End If
	End Sub
	
	Sub TxtFolderTextChanged(sender As Object, e As System.EventArgs)
		If System.IO.Directory.Exists(txtFolder.Text) Then
			txtFolder.BackColor = Color.FromKnownColor(KnownColor.Window)
		Else
			txtFolder.BackColor = Color.FromKnownColor(KnownColor.Info)
		End If
	End Sub
	
	Sub TxtFolderKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
		If (e.KeyChar = Chr(13)) Then
			BtnDirCheckClick(Me, Nothing)
		End If
	End Sub
	
	Sub ChklstImagesSelectedIndexChanged(sender As Object, e As System.EventArgs)
		Dim imgTemp As Image
		
		' Nothing while the list is being cleared or refilled.
		If chklstImages.SelectedItem Is Nothing Then Exit Sub
		
		' The file is opened only to measure it and is disposed at the end. Example: 1000 pixels
		' wide over 3 columns shows 333.33.
		imgTemp = Image.FromFile(_sBatchFolder & IO.Path.DirectorySeparatorChar & chklstImages.SelectedItem.ToString)
		lblWidth.Text = "Width: " & Math.Round(imgTemp.Width / numColumns.Value, 2) & " pixels"
		lblHeight.Text = "Height: " & Math.Round(imgTemp.Height / numRows.Value, 2) & " pixels"
		lblTotal.Text = "Total Tiles: " & numColumns.Value * numRows.Value
		imgTemp.Dispose	
	End Sub
	
	''' <summary>
	''' Returns True when no entry is checked, including when the list is empty.
	''' </summary>
	Function IsBatchListEmpty() As Boolean
		Dim i As Integer
		
		For i = 0 To chklstImages.Items.Count - 1
			If chklstImages.GetItemChecked(i) Then
				Return false
			End If
		Next
		Return true
	End Function
	
	Sub ChkMatchCheckedChanged(sender As Object, e As System.EventArgs)
		_bAutoMatch = chkMatch.Checked
	End Sub
	
	''' <summary>
	''' With auto-match on, the value steps away from the last value until it divides the width.
	''' Example: width 100, last 4, new 6 climbs 7, 8, 9 to 10; going down from 10 to 9 falls to 5.
	''' Downward stops at 1 at worst, and upward stops at the width itself, which is the maximum.
	''' </summary>
	Sub NumColumnsValueChanged(sender As Object, e As System.EventArgs)
		Dim imgBatchSample As Image
		
		If _bAutoMatch Then
			If (numColumns.Value > _numLastColumns) Then
				' Each assignment re-enters this handler, which finishes the search and records
				' the final value before this loop tests it again.
				Do While (imgSource.Image.Width Mod numColumns.Value <> 0)
					numColumns.Value = numColumns.Value + 1
				Loop
			Elseif (numColumns.Value < _numLastColumns) Then
				Do While (imgSource.Image.Width Mod numColumns.Value <> 0)
					numColumns.Value = numColumns.Value - 1
				Loop
			End If
		End If
		
		' flagMode follows the selected tab, as set in TabSourceSelectedIndexChanged.
		If TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.SingleImage Then
			lblWidth.Text = "Width: " & Math.Round(imgSource.Image.Width / numColumns.Value, 2) & " pixels"
		Elseif TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.FolderBatch Then
			' Batch mode measures the selected list entry rather than imgSource.
			imgBatchSample = Image.FromFile(_sBatchFolder & IO.Path.DirectorySeparatorChar & chklstImages.SelectedItem.ToString)
		
			lblWidth.Text = "Width: " & Math.Round(imgBatchSample.Width / numColumns.Value, 2) & " pixels"
		
			imgBatchSample.Dispose()
		End If
		
		lblTotal.Text = "Total Tiles: " & numColumns.Value * numRows.Value
		' Recorded after snapping, so the next change is compared with the snapped value.
		_numLastColumns = numColumns.Value
		
	End Sub
	
	''' <summary>
	''' Mirrors NumColumnsValueChanged, using the image height and _numLastRows.
	''' </summary>
	Sub NumRowsValueChanged(sender As Object, e As System.EventArgs)
		Dim imgBatchSample As Image
		
		If _bAutoMatch Then
			If (numRows.Value > _numLastRows) Then
				Do While (imgSource.Image.Height Mod numRows.Value <> 0)
					numRows.Value = numRows.Value + 1
				Loop
			Elseif (numRows.Value < _numLastRows) Then
				Do While (imgSource.Image.Height Mod numRows.Value <> 0)
					numRows.Value = numRows.Value - 1
				Loop
			End If
		End If
		
		If TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.SingleImage Then
			lblHeight.Text = "Height: " & Math.Round(imgSource.Image.Height / numRows.Value, 2) & " pixels"
		Elseif TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.FolderBatch Then
			imgBatchSample = Image.FromFile(_sBatchFolder & IO.Path.DirectorySeparatorChar & chklstImages.SelectedItem.ToString)
		
			lblHeight.Text = "Height: " & Math.Round(imgBatchSample.Height / numRows.Value, 2) & " pixels"
		
			imgBatchSample.Dispose()
		End If
		
		lblTotal.Text = "Total Tiles: " & numColumns.Value * numRows.Value
		_numLastRows = numRows.Value
		
	End Sub
	
	Sub NumColumnsKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
		' Enter reruns the calculation for the value shown.
		If (e.KeyChar = Chr(13)) Then
			NumColumnsValueChanged(Me, Nothing)
		End If
	End Sub
	
	Sub NumRowsKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
		If (e.KeyChar = Chr(13)) Then
			NumRowsValueChanged(Me, Nothing)
		End If
	End Sub
	
	Sub BtnAboutClick(sender As Object, e As System.EventArgs)
		' A fresh dialog is made for each click and disposed once it closes.
		Dim frmInfo As New frmAbout
		
		frmInfo.ShowDialog()
		frmInfo.Dispose
	End Sub

	Sub BtnQuitClick(sender As Object, e As System.EventArgs)
		Application.Exit()
	End Sub
	
	Sub BtnSplitClick(sender As Object, e As System.EventArgs)

		' `And` evaluates both sides, so flagMode and the load flag are checked together.
		If ((TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.SingleImage) And _bHasLoadedImage) Then
			' The picture is copied into a new 32-bit ARGB bitmap with the same resolution, unless it
			' reports 0 (libgdiplus does for a file that stores none; SetResolution refuses 0).
			' DrawImage at a point scales by DPI, so matching the resolution keeps the copy pixel
			' for pixel. For an animated image, the frame drawn is the one chosen on the slider.
			Dim imgTemp As New Bitmap(imgSource.Image.Width, imgSource.Image.Height, Imaging.PixelFormat.Format32bppArgb)
			If imgSource.Image.HorizontalResolution > 0 AndAlso imgSource.Image.VerticalResolution > 0 Then imgTemp.SetResolution(imgSource.Image.HorizontalResolution, imgSource.Image.VerticalResolution)
			Dim gfxTemp As Graphics = Graphics.FromImage(imgTemp)
			gfxTemp.PageUnit = GraphicsUnit.Pixel
			gfxTemp.DrawImage(imgSource.Image, 0, 0)
			gfxTemp.Dispose
			
			' The whole numbers are taken from the spinners' displayed text.
			_frmOutput.numColumns = Int(numColumns.Text)
			_frmOutput.numRows = Int(numRows.Text)
			' Keeps the text after the last path separator and removes its last four characters.
			' Example: "C:\a\pic.png" gives "pic".
			_frmOutput.sSourceImage = Microsoft.VisualBasic.Left(Mid(txtSource.Text, txtSource.Text.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2), txtSource.Text.Length - (txtSource.Text.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2) - 3)
			If _frmOutput.imgSource IsNot Nothing Then _frmOutput.imgSource.Dispose() ' the previous split's copy
			_frmOutput.imgSource = imgTemp
			' Rounded down: 100 pixels over 3 columns gives tiles 33 pixels wide.
			_frmOutput.iTileWidth = Math.Floor(imgSource.Image.Width / numColumns.Value)
			_frmOutput.iTileHeight = Math.Floor(imgSource.Image.Height / numRows.Value)
			' This form is only hidden, with the output form shown as its owned window, so its
			' state stays for the next split.
			_frmOutput.Show(Me)
			Me.Hide()
		Elseif ((TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.FolderBatch) And (Not _sBatchFolder = String.Empty) And _
		        (Not IsBatchListEmpty())) Then
			Dim sBatchList As List(Of String)
			Dim i As Integer
			
			_frmOutput.numColumns = Int(numColumns.Text)
			_frmOutput.numRows = Int(numRows.Text)
			' The selected entry is passed whether it is checked or not.
			_frmOutput.sSourceImage = CStr(chklstImages.SelectedItem)
			
			sBatchList = New List(Of String)
			
			' Only checked names are passed, in list order, together with the folder they came
			' from.
			For i = 0 To chklstImages.Items.Count - 1
				If chklstImages.GetItemChecked(i) Then
					sBatchList.Add(chklstImages.Items(i))
				End If
			Next
			
			_frmOutput.sSourceImages = sBatchList.ToArray
			_frmOutput.sSourcePath = _sBatchFolder
			_frmOutput.Show(Me)
			Me.Hide()
		Else
			MsgBox("Please load an image first", MsgBoxStyle.OkOnly, "TM Error")
		End If
	End Sub
	
	Sub BtnHelpClick(sender As Object, e As System.EventArgs)
		' The help file is looked up by a relative name.
		Help.ShowHelp(Me, "TileMage.chm")
	End Sub

	Sub TabSourceSelectedIndexChanged(sender As Object, e As System.EventArgs)
		' Switching back restores _bAutoMatch from the checkbox, because the batch tab forced it
		' to False.
		If tabSource.SelectedTab.Equals(tabSingle) Then
			TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.SingleImage
			chkMatch.Enabled = true
			_bAutoMatch = chkMatch.Checked
			grpParameters.Enabled = _bHasLoadedImage
			
			If _bHasLoadedImage Then
				lblWidth.Text = "Width: " & Math.Round(imgSource.Image.Width / numColumns.Value, 2) & " pixels"
				lblHeight.Text = "Height: " & Math.Round(imgSource.Image.Height / numRows.Value, 2) & " pixels"
				lblTotal.Text = "Total Tiles: " & numColumns.Value * numRows.Value
			Else
				lblWidth.Text = "Width: N/A"
				lblHeight.Text = "Height: N/A"
				lblTotal.Text = "Total Tiles: 1"
			End If			
		Elseif tabSource.SelectedTab.Equals(tabBatch) Then
			TMHelper.QuickHelper.flagMode = TMHelper.QuickHelper.SourceMode.FolderBatch
			chkMatch.Enabled = false
			_bAutoMatch = false
			' The batch tab enables parameters only while a folder with listed images is
			' remembered.
			grpParameters.Enabled = Not _sBatchFolder = String.Empty
		End If
	End Sub
End Class
