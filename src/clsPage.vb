''' <summary>
''' Holds a page record: a page ID and topic number, eighteen text fields exposed as properties over
''' a single array, the first and last topic numbers in the volume, and a collection of user-memo
''' contents. Each Numeric property turns its text field into an Integer, giving 0 for text that
''' IsNumeric rejects. SplitUserMemoConts rebuilds the collection from ContCount and four
''' vertical-tab-separated memo fields, so those properties must be set before it is called.
''' </summary>
Public Class clsPage

	Private mstrPageID As String
	Private mintPageTopicNo As Integer

	''' <summary>
	''' Eighteen slots, 0 to 17, each backing one string property below; unset slots stay Nothing.
	''' </summary>
	Private mstrFieldValue(17) As String
	''' <summary>
	''' SplitUserMemoConts replaces this collection, so a reference taken earlier from UserMemoConts
	''' keeps the old contents.
	''' </summary>
	Private mcolUserMemoConts As New Collection

	'ページ内の先頭・最終のPageTopicNoを保持。
	'連写ON/OFFで画像表示する場合に、連写対を求めるため使用。
	Private mintPageTopicNoFirstInVol As Integer
	Private mintPageTopicNoLastInVol As Integer


	Public Property PageID() As String
		Get
			Return mstrPageID
		End Get
		Set(ByVal Value As String)
			mstrPageID = Value
		End Set
	End Property
	Public Property PageTopicNo() As Integer
		Get
			Return mintPageTopicNo
		End Get
		Set(ByVal Value As Integer)
			mintPageTopicNo = Value
		End Set
	End Property
	Public Property TitleBarCaption() As String
		Get
			Return mstrFieldValue(0)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(0) = Value
		End Set
	End Property
	Public Property ImageCount() As String
		Get
			Return mstrFieldValue(1)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(1) = Value
		End Set
	End Property
	''' <summary>
	''' Reads the ImageCount slot; for example "12" gives 12 and "" gives 0. A numeric string beyond
	''' the Integer range makes CInt throw.
	''' </summary>
	Public ReadOnly Property ImageCountNumeric() As Integer
		Get
			If IsNumeric(mstrFieldValue(1)) Then
				Return CInt(mstrFieldValue(1))
			Else
				Return 0
			End If
		End Get
	End Property
	Public Property ImageNo() As String
		Get
			Return mstrFieldValue(2)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(2) = Value
		End Set
	End Property
	''' <summary>
	''' Non-numeric ImageNo text, such as "", yields 0.
	''' </summary>
	Public ReadOnly Property ImageNoNumeric() As Integer
		Get
			If IsNumeric(mstrFieldValue(2)) Then
				Return CInt(mstrFieldValue(2))
			Else
				Return 0
			End If
		End Get
	End Property
	Public Property CategoryPrintFlag() As String
		Get
			Return mstrFieldValue(3)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(3) = Value
		End Set
	End Property
	Public Property VolCaption() As String
		Get
			Return mstrFieldValue(4)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(4) = Value
		End Set
	End Property
	Public Property PageNo() As String
		Get
			Return mstrFieldValue(5)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(5) = Value
		End Set
	End Property
	''' <summary>
	''' PageNo text that is not numeric yields 0, so 0 cannot be told apart from a missing page
	''' number.
	''' </summary>
	Public ReadOnly Property PageNoNumeric() As Integer
		Get
			If IsNumeric(mstrFieldValue(5)) Then
				Return CInt(mstrFieldValue(5))
			Else
				Return 0
			End If
		End Get
	End Property
	Public Property PubDate() As String
		Get
			Return mstrFieldValue(6)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(6) = Value
		End Set
	End Property
	Public Property SpecialVol() As String
		Get
			Return mstrFieldValue(7)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(7) = Value
		End Set
	End Property
	Public Property Author() As String
		Get
			Return mstrFieldValue(8)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(8) = Value
		End Set
	End Property
	Public Property Category() As String
		Get
			Return mstrFieldValue(9)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(9) = Value
		End Set
	End Property
	Public Property Genre() As String
		Get
			Return mstrFieldValue(10)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(10) = Value
		End Set
	End Property
	Public Property Disc() As String
		Get
			Return mstrFieldValue(11)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(11) = Value
		End Set
	End Property
	Public Property VolID() As String
		Get
			Return mstrFieldValue(12)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(12) = Value
		End Set
	End Property
	Public Property ContCount() As String
		Get
			Return mstrFieldValue(13)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(13) = Value
		End Set
	End Property
	''' <summary>
	''' Sets how many contents SplitUserMemoConts creates; non-numeric text gives 0 and so none.
	''' </summary>
	Public ReadOnly Property ContCountNumeric() As Integer
		Get
			If IsNumeric(mstrFieldValue(13)) Then
				Return CInt(mstrFieldValue(13))
			Else
				Return 0
			End If
		End Get
	End Property
	''' <summary>
	''' Slots 14 to 17 each hold one value per content, separated by vertical tabs, in content
	''' order.
	''' </summary>
	Public Property UserMemoTitles() As String
		Get
			Return mstrFieldValue(14)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(14) = Value
		End Set
	End Property
	Public Property UserMemoAuthors() As String
		Get
			Return mstrFieldValue(15)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(15) = Value
		End Set
	End Property
	Public Property UserMemoCategories() As String
		Get
			Return mstrFieldValue(16)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(16) = Value
		End Set
	End Property
	Public Property UserMemoGenres() As String
		Get
			Return mstrFieldValue(17)
		End Get
		Set(ByVal Value As String)
			mstrFieldValue(17) = Value
		End Set
	End Property

	Public Property PageTopicNoFirstInVol() As Integer
		Get
			Return mintPageTopicNoFirstInVol
		End Get
		Set(ByVal Value As Integer)
			mintPageTopicNoFirstInVol = Value
		End Set
	End Property
	Public Property PageTopicNoLastInVol() As Integer
		Get
			Return mintPageTopicNoLastInVol
		End Get
		Set(ByVal Value As Integer)
			mintPageTopicNoLastInVol = Value
		End Set
	End Property

	''' <summary>
	''' Returns the collection itself, so callers can change its items.
	''' </summary>
	Public ReadOnly Property UserMemoConts() As Collection
		Get
			Return mcolUserMemoConts
		End Get
	End Property

	Public Sub SplitUserMemoConts()

		Dim strKey As String
		Dim i As Integer
		Dim cont As clsContents
		Dim ar() As String

		'コンテンツIDは連番とする

		mcolUserMemoConts = New Collection

		'記事数分、内容のContentsオブジェクトを生成
		For i = 1 To ContCountNumeric
			' Keys run CONT0001, CONT0002 and so on; the key is also the ContID.
			strKey = "CONT" & Format(i, "0000")
			cont = New clsContents
			cont.ContID = strKey
			mcolUserMemoConts.Add(cont, strKey)
		Next

		' Entry i - 1 goes to content i: "A", vertical tab, "B" with ContCount 2 gives CONT0001
		' title A and CONT0002 title B. Each field needs at least ContCount entries or ar(i - 1)
		' throws; extras are ignored, and an empty field leaves every title unset.
		If Len(mstrFieldValue(14)) > 0 Then
			ar = Split(mstrFieldValue(14), ControlChars.VerticalTab)
			For i = 1 To mcolUserMemoConts.Count
				cont = mcolUserMemoConts.Item(i)
				cont.Field_Title = ar(i - 1)
			Next
		End If
		' Authors follow the same rule as titles.
		If Len(mstrFieldValue(15)) > 0 Then
			ar = Split(mstrFieldValue(15), ControlChars.VerticalTab)
			For i = 1 To mcolUserMemoConts.Count
				cont = mcolUserMemoConts.Item(i)
				cont.Field_Author = ar(i - 1)
			Next
		End If
		' Categories, and below them genres, are split the same way.
		If Len(mstrFieldValue(16)) > 0 Then
			ar = Split(mstrFieldValue(16), ControlChars.VerticalTab)
			For i = 1 To mcolUserMemoConts.Count
				cont = mcolUserMemoConts.Item(i)
				cont.Field_Category = ar(i - 1)
			Next
		End If
		If Len(mstrFieldValue(17)) > 0 Then
			ar = Split(mstrFieldValue(17), ControlChars.VerticalTab)
			For i = 1 To mcolUserMemoConts.Count
				cont = mcolUserMemoConts.Item(i)
				cont.Field_Genre = ar(i - 1)
			Next
		End If

	End Sub
End Class
