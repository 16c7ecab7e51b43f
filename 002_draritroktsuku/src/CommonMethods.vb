''' <summary>
''' Keeps two user-editable data sets as XML files in a ktsuku folder under the roaming application
''' data directory: the list of photo sizes and the default Settings. Each Load method reads its
''' file if it exists; otherwise the photo sizes come from InitPhotoSize and the settings are a new
''' Settings. Each Save method creates the folder when needed and replaces the file. Whatever a Save
''' writes is what the next Load reads, so each pair must keep the same path and serializer types.
''' </summary>
Public Class CommonMethods

#Region "メソッド"

	''' <summary>
	''' サイズの初期化
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function InitPhotoSize() As SizeSetCollection
		Dim photoSize As SizeSetCollection


		' Five preset entries, each a label with a width and height in pixels. LoadPhotoSize
		' returns this list when no saved file exists, so it is also what a first run shows.
		photoSize = New SizeSetCollection()

		photoSize.Add(New SizeSet("QVGA", 320, 240))
		photoSize.Add(New SizeSet("WQVGA (1)", 400, 240))
		photoSize.Add(New SizeSet("WQVGA (2)", 432, 240))
		photoSize.Add(New SizeSet("WVGA (1)", 800, 480))
		photoSize.Add(New SizeSet("WVGA (2)", 864, 480))

		Return photoSize

	End Function

#Region "SizeSet"

	''' <summary>
	''' 写真サイズのロード
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function LoadPhotoSize() As SizeSetCollection

		Dim folderPath As String
		Dim photoSize As SizeSetCollection

		folderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

		If IO.File.Exists(folderPath & "\ktsuku\PhotoSize.xml") Then

			' SizeSet is passed as an extra known type so the serializer can write and read the
			' SizeSet items held in the collection.
			Dim serializer As New _
				System.Xml.Serialization.XmlSerializer(GetType(SizeSetCollection), _
				New Type() {GetType(SizeSet)})

			Using fifs As New IO.FileStream(folderPath & "\ktsuku\PhotoSize.xml", IO.FileMode.Open, IO.FileAccess.Read)

				photoSize = CType(serializer.Deserialize(fifs), SizeSetCollection)

			End Using

			Return photoSize

		Else
			Return InitPhotoSize()
		End If

	End Function

	''' <summary>
	''' 写真サイズのセーブ
	''' </summary>
	''' <param name="photoSize">写真サイズ</param>
	''' <remarks></remarks>
	Public Shared Sub SavePhotoSize(ByVal photoSize As SizeSetCollection)

		Dim folderPath As String

		folderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

		Dim serializer As New _
			System.Xml.Serialization.XmlSerializer(GetType(SizeSetCollection),
			New Type() {GetType(SizeSet)})

		If Not IO.Directory.Exists(folderPath & "\ktsuku") Then
			IO.Directory.CreateDirectory(folderPath & "\ktsuku")
		End If

		' FileMode.Create truncates an existing file, so the saved list replaces the old one
		' rather than being merged with it.
		Dim fifs As New IO.FileStream(folderPath & "\ktsuku\PhotoSize.xml", IO.FileMode.Create, IO.FileAccess.Write)

		serializer.Serialize(fifs, photoSize)

		fifs.Close()

	End Sub

#End Region

#Region "Setting"

	''' <summary>
	''' デフォルト設定の読み込み
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function LoadDefault() As Settings

		' A file that cannot be read or whose XML does not match Settings falls back to a fresh
		' Settings instead of throwing to the caller.
		Try

			Dim folderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

			If IO.File.Exists(folderPath & "\ktsuku\DefaultSettings.xml") Then

				Dim setting As Settings

				Dim serializer As New Xml.Serialization.XmlSerializer(GetType(Settings))
				' Using closes the file also when it cannot be parsed, so SaveDefault can rewrite it.
				Using fips As New IO.FileStream(folderPath & "\ktsuku\DefaultSettings.xml", IO.FileMode.Open, IO.FileAccess.Read)

					setting = DirectCast(serializer.Deserialize(fips), Settings)

				End Using

				Return setting

			End If

			Return New Settings

		Catch ex As Exception
			Return New Settings
		End Try

	End Function

	''' <summary>
	''' デフォルト設定の保存
	''' </summary>
	''' <param name="settings">設定</param>
	''' <remarks></remarks>
	Public Shared Sub SaveDefault(ByVal settings As Settings)
		Dim folderPath As String

		folderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

		Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))

		If Not IO.Directory.Exists(folderPath & "\ktsuku") Then
			IO.Directory.CreateDirectory(folderPath & "\ktsuku")
		End If

		Dim fifs As New System.IO.FileStream(folderPath & "\ktsuku\DefaultSettings.xml", System.IO.FileMode.Create, System.IO.FileAccess.Write)

		serializer.Serialize(fifs, settings)

		fifs.Close()
	End Sub

#End Region

#End Region
End Class
