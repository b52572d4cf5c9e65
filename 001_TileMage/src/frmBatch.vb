' Splits each source image into a fixed grid of tiles on a background worker, saving every tile
' under a subfolder named after its source and, optionally, writing an HTML table that reassembles
' the grid. The constructor picks the output format and encoder once, and FrmBatchShown starts the
' worker. The worker's DoWork loop redraws each source, sizes the tiles and walks the grid. Before
' each tile it synchronously invokes UpdateInfo on the UI thread, whose GenerateFileName call sets
' _sCurrentFile, the name GenerateTile then saves under. Cancellation, from the button or from
' closing the form, is checked before each tile.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class frmBatch
	#Region "Const/Dest"
	Sub New(ByVal sSourcePath As String, ByVal sSourceImages() As String, ByVal sOutputPath As String, ByVal sFileNameFormat As String, ByVal sFileExtension As String, ByVal iTotalColumns As Integer, ByVal iTotalRows As Integer)
		' The InitializeComponent() call is required for Windows Forms designer support.
		Me.InitializeComponent()
		
		Dim cdcEncoders As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
		
		_sSourcePath = sSourcePath
		_sSourceImages = sSourceImages
		_sOutputPath = sOutputPath
		_sFileNameFormat = sFileNameFormat
		_sFileExtension = sFileExtension
		
		Dim Encoder As Imaging.ImageCodecInfo
		' jpg, gif and tif/tiff set _bEncoder. JPEG is saved at quality 100 and TIFF with LZW
		' compression, both through the single slot of _cdcParams. GIF is quantised in
		' GenerateTile rather than saved through an encoder. bmp, png, wmf and emf are saved with
		' the plain ImageFormat.
		Select Case sFileExtension
			Case "jpg", "jpeg"
				_extFileExtension = Imaging.ImageFormat.Jpeg
				For Each Encoder In cdcEncoders
					If Encoder.MimeType = "image/jpeg" Then
						_cdcEncoder = Encoder
						Exit For
					End If
				Next
				_cdcParams.Param(0) = New Imaging.EncoderParameter(Imaging.Encoder.Quality, 100)
				_bEncoder = True
			Case "gif"
				_extFileExtension = Imaging.ImageFormat.Gif
				_bEncoder = True
			Case "bmp"
				_extFileExtension = Imaging.ImageFormat.Bmp
			Case "tif", "tiff"
				_extFileExtension = Imaging.ImageFormat.Tiff
				For Each Encoder In cdcEncoders
					If Encoder.MimeType = "image/tiff" Then
						_cdcEncoder = Encoder
						Exit For
					End If
				Next
				_cdcParams.Param(0) = New Imaging.EncoderParameter(Imaging.Encoder.Compression, CLng(Imaging.EncoderValue.CompressionLZW))
				_bEncoder = True
			Case "png"
				_extFileExtension = Imaging.ImageFormat.Png
			Case "wmf"
				_extFileExtension = Imaging.ImageFormat.Wmf
			Case "emf"
				_extFileExtension = Imaging.ImageFormat.Emf
		End Select
		
		_iTotalColumns = iTotalColumns
		_iTotalRows = iTotalRows
		' Feeds only the tile counter label; for example, 4 columns by 3 rows gives 12 tiles per
		' source file.
		_iTotalTiles = iTotalColumns * iTotalRows
		_iTotalFiles = sSourceImages.Length
	End Sub
	
	Private _sHTML As String
	Private _imgSource As Bitmap
	Private _extFileExtension As Imaging.ImageFormat
	
	Private _iTotalColumns As Integer
	Private _iCurrentColumn As Integer
	Private _iTotalRows As Integer
	Private _iCurrentRow As Integer
	Private _iTotalTiles As Integer
	Private _iCurrentTile As Integer
	Private _iTotalFiles As Integer
	Private _iCurrentFile As Integer
	
	Private _iTileWidth As Integer
	Private _iTileHeight As Integer
	Private _sFileNameFormat As String
	Private _sFileExtension As String
	
	Private _sOutputPath As String
	Private _sCurrentFile As String
	
	Private _cdcEncoder As Imaging.ImageCodecInfo
	Private _cdcParams As New Imaging.EncoderParameters(1)
	Private _bEncoder As Boolean = False
	
	Private _sSourceImages() As String
	Private _sSourcePath As String
	Private _sSubFolder As String
	
	#End Region
	
	Public Sub FrmBatchShown(ByVal sender As Object, ByVal e As EventArgs)
		' One bar step per source file, because BgwSplitProgressChanged performs a single step
		' each time a file finishes.
		barProgress.Maximum = _iTotalFiles
		bgwSplit.RunWorkerAsync()
	End Sub
	
	#Region "Tile Gen Stuff"
	''' <summary>
	''' Builds the name from the current tile, column and row counters. For example, format "%Row
	''' Number%_%Column Number%" at row 2, column 3 with extension png gives "2_3.png". It also
	''' stores the result in _sCurrentFile, which GenerateTile saves under.
	''' </summary>
	Private Function GenerateFileName() As String
		_sCurrentFile = _sFileNameFormat
		_sCurrentFile = Replace(_sCurrentFile, "%Tile Number%", _iCurrentTile.ToString)
		_sCurrentFile = Replace(_sCurrentFile, "%Column Number%", _iCurrentColumn.ToString)
		_sCurrentFile = Replace(_sCurrentFile, "%Row Number%", _iCurrentRow.ToString)
		_sCurrentFile &= "." & _sFileExtension
		' Drops path separators and the characters ? * | : " ' < > so that a placeholder value
		' cannot produce a path outside the subfolder or an invalid name.
		_sCurrentFile = Regex.Replace(_sCurrentFile, "[\\\/\?\*|:""'<>]", "")
		If _sCurrentFile.Length > 255 Then
			_sCurrentFile = _sCurrentFile.Remove(255)
		End If
		Return _sCurrentFile
	End Function
	
	''' <summary>
	''' Column and Row are zero-based, while the DoWork loops count from 1 and subtract 1 before
	''' calling.
	''' </summary>
	Private Sub GenerateTile(ByVal Column As Integer, ByVal Row As Integer)
		Dim bmp As New Bitmap(_imgSource)
		Dim nbmp As New Bitmap(_iTileWidth, _iTileHeight)
		' Tile (1,2) with 200x150 tiles starts at x=200, y=300.
		Dim rec As New Rectangle(Column * _iTileWidth, Row * _iTileHeight, _iTileWidth, _iTileHeight)
		Dim g As Graphics = Graphics.FromImage(nbmp)
		' Matching the source resolution keeps DrawImage(part, 0, 0) from rescaling the part, so
		' it lands pixel for pixel on the tile.
		If _imgSource.HorizontalResolution > 0 AndAlso _imgSource.VerticalResolution > 0 Then nbmp.SetResolution(_imgSource.HorizontalResolution, _imgSource.VerticalResolution)
		g.PageUnit = GraphicsUnit.Pixel
		Dim part As Bitmap = bmp.Clone(rec, _imgSource.PixelFormat)
		g.DrawImage(part, 0, 0)
		part.Dispose()
		
		If _bEncoder Then
			If _extFileExtension Is Imaging.ImageFormat.Gif Then
				Dim octree As TMHelper.ColorOctree = TMHelper.QuickHelper.BuildTree(nbmp)
				' GIF holds at most 256 colours, so the tree is reduced until no more than 256
				' leaves remain; the tile is then mapped onto a palette generated from that tree.
				While octree.CountLeaves > 256
					octree.ReduceMinimal(nbmp.Width * nbmp.Height)
				End While
				Dim bimg As Bitmap = TMHelper.QuickHelper.MatchPalette(octree, nbmp, octree.GeneratePalette(256))
				bimg.Save(_sOutputPath & IO.Path.DirectorySeparatorChar & _sSubFolder & IO.Path.DirectorySeparatorChar & _sCurrentFile, _extFileExtension)
				bimg.Dispose()
			Else
				nbmp.Save(_sOutputPath & IO.Path.DirectorySeparatorChar & _sSubFolder & IO.Path.DirectorySeparatorChar & _sCurrentFile, Me._cdcEncoder, Me._cdcParams)
			End If
		Else
			nbmp.Save(_sOutputPath & IO.Path.DirectorySeparatorChar & _sSubFolder & IO.Path.DirectorySeparatorChar & _sCurrentFile, _extFileExtension)
		End If
		
		bmp.Dispose()
		nbmp.Dispose()
		g.Dispose()
	End Sub
	#End Region

	Public Sub BtnCancelClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim mResult As DialogResult = MsgBox("Are you sure you want to cancel the tile generation process?", MsgBoxStyle.YesNo, "TileMage")

		' Only requests cancellation. DoWork notices it before its next tile, and
		' BgwSplitRunWorkerCompleted reports the interruption.
		If mResult = DialogResult.Yes Then
			If bgwSplit.IsBusy Then
				bgwSplit.CancelAsync()
			End If
		End If
	End Sub
	
	Private Sub SaveHTML(ByVal sHTML As String)
		' FileMode.Create truncates any existing page, so each source file's table is written
		' fresh into its own subfolder.
		Dim oStream As New FileStream(Me._sOutputPath & IO.Path.DirectorySeparatorChar & _sSubFolder & IO.Path.DirectorySeparatorChar & sHTMLFile, FileMode.Create, FileAccess.Write)
		Dim oWriter As New StreamWriter(oStream)
		
		oWriter.BaseStream.Seek(0, SeekOrigin.End)
		
		oWriter.Write(sHTML)
		oWriter.Close()
	End Sub
	
	Private Function PaletteColors(ByVal imgSrc As Bitmap) As Bitmap
		Dim octree As New TMHelper.ColorOctree
		Dim i, j As Integer
		For j = 0 To imgSrc.Height - 1
			For i = 0 To imgSrc.Width - 1
				octree.AddPixel(imgSrc.GetPixel(i, j), 6)
			Next
		Next
		Return imgSrc
	End Function
	
	Public Sub BgwSplitDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
		Dim worker As ComponentModel.BackgroundWorker = CType(sender, ComponentModel.BackgroundWorker)
		
		Dim sSource As String
		For Each sSource In _sSourceImages
			Dim CurImage As Image = Image.FromFile(_sSourcePath & IO.Path.DirectorySeparatorChar & sSource)
			Dim g As Graphics
			' Every source is redrawn into 32bpp ARGB, so the Clone in GenerateTile always works
			' on one known pixel format. The previous file's copy is released first.
			If _imgSource IsNot Nothing Then _imgSource.Dispose()
			_imgSource = New Bitmap(CurImage.Width, CurImage.Height, Imaging.PixelFormat.Format32bppArgb)
			
			' The resolution is matched for the same reason: DrawImage(image, x, y) scales by
			' resolution. A resolution of 0 (libgdiplus, for a file that stores none) is not copied.
			If CurImage.HorizontalResolution > 0 AndAlso CurImage.VerticalResolution > 0 Then Me._imgSource.SetResolution(CurImage.HorizontalResolution, CurImage.VerticalResolution)
			
			g = Graphics.FromImage(Me._imgSource)
			g.PageUnit = GraphicsUnit.Pixel
			g.DrawImage(CurImage, 0, 0)
			g.Dispose()
			CurImage.Dispose()
			
			
			' Removes the last four characters, so "photo.jpg" becomes the subfolder "photo".
			_sSubFolder = sSource.Substring(0, sSource.Length - 4)
			' The width is floored. For example, 1000 px over 3 columns gives 333 px tiles, and
			' the remaining 1 px at the right edge is in no tile.
			_iTileWidth = Math.Floor(Me._imgSource.Width / _iTotalColumns)
			_iTileHeight = Math.Floor(Me._imgSource.Height / _iTotalRows)
			
			Directory.CreateDirectory(_sOutputPath & IO.Path.DirectorySeparatorChar & _sSubFolder)
			
			' Date and time are substituted into the format itself, so every later
			' GenerateFileName call sees fixed text in place of these placeholders.
			_sFileNameFormat = Replace(_sFileNameFormat, "%Date%", Now.ToShortDateString)
			_sFileNameFormat = Replace(_sFileNameFormat, "%Time%", Now.ToShortTimeString)
			If bHTML = True Then _sHTML = "<table cellPadding=""0"" cellSpacing=""" & iSpacing & """>" & vbCrLf
			_iCurrentTile = 1
			' Swap walks the grid row by row, so the tile number runs along each row and each
			' table cell can be written as its tile is saved.
			If Me.bSwap = True Then
				For _iCurrentRow = 1 To _iTotalRows
					If Me.bHTML = True Then _sHTML &= vbTab & "<tr>" & vbCrLf
					For _iCurrentColumn = 1 To _iTotalColumns
						If Me.bHTML = True Then _sHTML &= vbTab & vbTab & "<td>"
						If worker.CancellationPending Then
							e.Cancel = True
							Exit Sub
						Else
							' Invoke blocks until UpdateInfo has run on the UI thread, so
							' _sCurrentFile already holds this tile's name when GenerateTile saves
							' it.
							Me.Invoke(New refUpdateInfo(AddressOf Me.UpdateInfo))
							GenerateTile(_iCurrentColumn - 1, _iCurrentRow - 1)
							If Me.bHTML Then
								_sHTML &= "<img src=""" & _sCurrentFile & """>"
								_sHTML &= "</td>" & vbCrLf
							End If
						End If
						_iCurrentTile += 1
					Next
					If bHTML = True Then _sHTML &= vbTab & "</tr>" & vbCrLf
				Next
			Else
				' Without swap, tiles are numbered down each column. The table must still be
				' written row by row, so a second pass rebuilds each cell's file name.
				For _iCurrentColumn = 1 To _iTotalColumns
					For _iCurrentRow = 1 To _iTotalRows
						If worker.CancellationPending Then
							e.Cancel = True
							Exit Sub
						Else
							Me.Invoke(New refUpdateInfo(AddressOf Me.UpdateInfo))
							GenerateTile(_iCurrentColumn - 1, _iCurrentRow - 1)
							_iCurrentTile += 1
						End If
					Next
				Next
				If bHTML = True Then
					For _iCurrentRow = 1 To _iTotalRows
						_sHTML &= vbTab & "<tr>" & vbCrLf
						For _iCurrentColumn = 1 To _iTotalColumns
							_sHTML &= vbTab & vbTab & "<td>"
							If worker.CancellationPending Then
								e.Cancel = True
								Exit Sub
							Else
								' Recovers the column-major tile number. For example, with 2 rows,
								' column 3 and row 1 give (3-1)*2+1 = 5.
								_iCurrentTile = ((_iCurrentColumn - 1) * _iTotalRows) + _iCurrentRow
								_sHTML &= "<img src=""" & GenerateFileName() & """>"
								_sHTML &= "</td>" & vbCrLf
							End If
						Next
						_sHTML &= "</tr>" & vbCrLf
					Next
				End If
			End If
			If bHTML = True Then
				_sHTML &= "</table>"
				SaveHTML(_sHTML)
			End If
			_iCurrentFile += 1
			' The percentage is converted to Integer for ReportProgress. For example, 1 of 3 files
			' gives 33.33, which becomes 33.
			worker.ReportProgress(100 * _iCurrentFile / _iTotalFiles)
		Next
	End Sub
	
	Public Sub BgwSplitProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
		lblProgress.Text = "Completed: " & e.ProgressPercentage & "%"
		barProgress.PerformStep()
	End Sub
	
	Private Delegate Sub refUpdateInfo()
	
	''' <summary>
	''' The worker's outcome chooses the message. Both this form and frmOutput are then closed,
	''' whichever outcome occurred.
	''' </summary>
	Public Sub BgwSplitRunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
		If e.Error IsNot Nothing Then
			MsgBox(e.Error.Message)
		ElseIf e.Cancelled Then
			MsgBox("Tile Generation Interrupted", MsgBoxStyle.Exclamation, "Tile Mage")
		Else
			MsgBox("Tile Generation Completed", MsgBoxStyle.Information, "Tile Mage")
		End If

		Me.Close()
		Me.frmOutput.Close()
	End Sub
	
	''' <summary>
	''' Runs on the UI thread through Invoke from DoWork. Besides updating the labels, its
	''' GenerateFileName call sets the file name that the next tile is saved under.
	''' </summary>
	Public Sub UpdateInfo()
		lblTile.Text = "Tile: " & _iCurrentTile & "/" & _iTotalTiles
		lblFileCount.Text = "File: " & _iCurrentFile & "/" & _iTotalFiles
		lblPath.Text = "Destination Path: " & _sOutputPath
		lblFile.Text = "Current File: " & GenerateFileName()
	End Sub
	
	''' <summary>
	''' Closing the form while tiles are being written requests cancellation, the same as the Cancel
	''' button without its confirmation.
	''' </summary>
	Public Sub FrmBatchFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
		If bgwSplit.IsBusy Then
			bgwSplit.CancelAsync()
		End If
	End Sub
	
	Public frmOutput As frmOutput
	
	#Region "Output Settings"
	''' <summary>
	''' True selects row-by-row generation in BgwSplitDoWork; False selects column-by-column
	''' generation with a separate HTML pass.
	''' </summary>
	Public bSwap As Boolean
	Public bHTML As Boolean
	Public sHTMLFile As String
	Public iSpacing As Integer
	
	#End Region
	
End Class
