''' <summary>
''' Stores where page images are looked for: SetAppEdition records the edition, a network-drive flag
''' and a folder path, and in the standalone edition caches a drive list from GetCDDrives.
''' GetImageFile looks only for FK plus the volume ID plus .tpi in the img folder beside the
''' executable, and returns an empty string when that file is missing.
''' </summary>
Public Class clsImageLoc

	Public Enum enumAppEdition
		APP_STANDALONE
		APP_NETWORK
	End Enum

	Private meAppEdition As enumAppEdition = enumAppEdition.APP_STANDALONE
	Private mbNetworkDriveSupport As Boolean = False
	Private mstrDVDDrives() As String = New String() {}
	Private mstrImagePath As String = ""

	Public ReadOnly Property ImagePath() As String
		Get
			Return mstrImagePath
		End Get
	End Property

	Public Sub SetAppEdition(ByVal AppEdition As Integer, ByVal NetworkDriveSupport As Boolean, ByVal ImagePath As String)

		' Values other than 0 and 1 keep the current edition.
		Select Case AppEdition
			Case 0 : meAppEdition = enumAppEdition.APP_STANDALONE
			Case 1 : meAppEdition = enumAppEdition.APP_NETWORK
		End Select

		mbNetworkDriveSupport = NetworkDriveSupport

		mstrImagePath = ImagePath

		' In the network edition the drive list stays as it was, empty at first.
		If meAppEdition = enumAppEdition.APP_STANDALONE Then
			mstrDVDDrives = GetCDDrives(NetworkDriveSupport)
		End If

	End Sub

	Public Function GetImageFile(ByVal objVol As clsVolume) As String

		'1冊1ファイルとされるため、各ファイルの存在はチェックしない。

		Dim strFileName As String
		strFileName = "FK" & objVol.VolID & ".tpi"
		Dim strReturn As String = ""
		strReturn = IO.Path.Combine(Application.StartupPath, "img\" & strFileName)
		If IO.File.Exists(strReturn) = True Then
			Return strReturn
		End If
		Return ""


	End Function
	Private Function SetImagePath(ByVal init As String) As String

		Dim dlg As New FolderBrowserDialog
		dlg.Description = "画像参照先フォルダの選択"
		dlg.ShowNewFolderButton = False
		If IO.Directory.Exists(init) = True Then
			dlg.SelectedPath = init
		End If
		If dlg.ShowDialog = DialogResult.OK Then
			Return dlg.SelectedPath
		Else
			Return ""
		End If

	End Function

	Private Function FindImageFileInDisc(ByVal FileName As String) As String

		Dim strImgFile As String
		Dim i As Integer
		For i = 0 To mstrDVDDrives.Length - 1
			' Each drive string is joined without a separator, so it must already end in one.
			strImgFile = mstrDVDDrives(i) & "koron_image\" & FileName
			If IO.File.Exists(strImgFile) Then
				Return strImgFile
			End If
		Next
		Return ""

	End Function

	Private Function FindImageFileOnLAN(ByVal FileName As String) As String

		' An empty path returns an empty string without touching the disk.
		If mstrImagePath.Length = 0 Then
			Return ""
		End If

		Dim strImgFile As String
		strImgFile = IO.Path.Combine(mstrImagePath, FileName)
		If IO.File.Exists(strImgFile) Then
			Return strImgFile
		Else
			Return ""
		End If

	End Function

End Class
