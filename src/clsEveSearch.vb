' Holds the search criteria, a line-by-line filter over a tab-separated data file, and a small
' result record. The caller fills clsCriteria through its Set methods, which store the raw text
' for display and a normalized copy built by Formalize for matching. clsDemoSearch.SearchDemo then
' passes each file line with that criteria to GetContTopicNo and collects the topic numbers of
' accepted lines in file order. Matching reads ContTopicNoRange(0) and (1), so SetRange must have
' supplied a two-element array before any line can get past the text filters. clsEveSearch only
' carries values, and its two file getters cut text at the first NUL.
Option Explicit On
Option Strict On

''' <summary>
''' Value holder; of its getters, only AdpFileName and AdpFilePath change what was stored, trimming
''' it at the first NUL through RemoveNull.
''' </summary>
Public Class clsEveSearch
	Private mintKeyNo As Integer = 0
	Private mstrSearchString As String = ""
	Private mstrAdpFileName As String = ""
	Private mstrAdpFilePath As String = ""
	Private mintResultCount As Integer = 0
	Public Property KeyNo As Integer
		Get
			KeyNo = mintKeyNo
		End Get
		Set(value As Integer)
			mintKeyNo = value
		End Set
	End Property
	Public Property SearchString As String
		Get
			SearchString = mstrSearchString
		End Get
		Set(value As String)
			mstrSearchString = value
		End Set
	End Property
	Public Property AdpFileName As String
		Get
			AdpFileName = RemoveNull(mstrAdpFileName)
		End Get
		Set(value As String)
			mstrAdpFileName = value
		End Set
	End Property
	Public Property AdpFilePath As String
		Get
			AdpFilePath = RemoveNull(mstrAdpFilePath)
		End Get
		Set(value As String)
			mstrAdpFilePath = value
		End Set
	End Property
	Public Property ResultCount As Integer
		Get
			ResultCount = mintResultCount
		End Get
		Set(value As Integer)
			mintResultCount = value
		End Set
	End Property
	''' <summary>
	''' Keeps the text before the first NUL character, so a fixed-size buffer padded after its
	''' terminator reads back as a plain string; for example "abc" &amp; vbNullChar &amp; "xyz"
	''' gives pos 4 and Substring(0, 3) = "abc".
	''' </summary>
	Private Function RemoveNull(str As String) As String
		Dim pos As Integer

		pos = InStr(1, str, vbNullChar)
		If pos > 0 Then
			RemoveNull = str.Substring(0, pos - 1)
		Else
			RemoveNull = str
		End If
	End Function
End Class

Public Class clsDemoSearch

	Public Function SearchDemo(dataFile As String, objCriteria As clsCriteria) As Integer()
		' Starts as an empty array, so a file with no matching line returns zero elements rather
		' than Nothing.
		Dim ret(-1) As Integer
		Dim retAndCount As Integer
		Dim reader As System.IO.StreamReader
		Dim TopicNo As Integer

		retAndCount = 0
		' The file is read in the system's default ANSI encoding.
		reader = New System.IO.StreamReader(dataFile, System.Text.Encoding.Default)
		Try
			While reader.Peek() >= 0
				TopicNo = GetContTopicNo(reader.ReadLine(), objCriteria)
				' GetContTopicNo returns -1 for any rejected line, and the test is > 0, so a topic
				' number of 0 or below is dropped even if it falls inside the range.
				If TopicNo > 0 Then
					retAndCount = retAndCount + 1
					' The array grows by one element per match, keeping hits in the order they
					' appear in the file.
					ReDim Preserve ret(0 To retAndCount - 1)
					ret(retAndCount - 1) = TopicNo
				End If
			End While
		Finally
			' Runs even when GetContTopicNo throws, for example when CInt overflows or no range
			' has been set, so the reader is closed before the error leaves SearchDemo.
			reader.Close()
		End Try
		SearchDemo = ret
	End Function

	''' <summary>
	''' Returns the line's topic number when it passes every active filter, otherwise -1; the fields
	''' are number, then a text field, then the field compared with the title, then the field
	''' compared with the author.
	''' </summary>
	Private Function GetContTopicNo(line As String, objCriteria As clsCriteria) As Integer
		Dim buf() As String
		Dim recordTargetString As String
		Dim ContTopicNo As Integer
		Dim i As Integer
		Dim condResult As Boolean

		' Blank lines, including those between records, are skipped quietly.
		If line.Length = 0 Then Return -1

		'タブ分割
		buf = Split(line, vbTab)
		' Exactly four fields are required; a line with a stray tab inside a field has five and is
		' rejected.
		If UBound(buf) <> 3 Then Return -1 'タブが3つなかったらエラー
		If IsNumeric(buf(0)) = False Then Return -1 'タブ分割した最初の要素(コンテンツトピック番号)が数値でなければエラー

		'キーワードによる絞り込み
		If UBound(objCriteria.KeywordsFormalizedArray) >= 0 Then
			' Keyword search covers the last three fields joined by spaces; the record text is not
			' normalized here, so it only matches if it already holds text in the form Formalize
			' produces.
			recordTargetString = buf(1) & " " & buf(2) & " " & buf(3)
			' OR mode accepts on the first keyword found; AND mode, in the Else branch, rejects on
			' the first keyword missing. The Text compare ignores case.
			If objCriteria.KeywordsOR Then
				condResult = False
				For i = 0 To UBound(objCriteria.KeywordsFormalizedArray)
					If InStr(recordTargetString, RemoveNotJIS(objCriteria.KeywordsFormalizedArray(i)), CompareMethod.Text) > 0 Then
						condResult = True
						Exit For
					End If
				Next i
				If condResult = False Then Return -1
			Else
				For i = 0 To UBound(objCriteria.KeywordsFormalizedArray)
					If InStr(recordTargetString, RemoveNotJIS(objCriteria.KeywordsFormalizedArray(i)), CompareMethod.Text) = 0 Then Return -1
				Next i
			End If
		End If

		'タイトル／編著者の検索不要なレコードを排除
		If Len(objCriteria.TitleFormalized) > 0 Then
			' Title and author filters apply only when the normalized value is non-empty, and each
			' looks only in its own field.
			If InStr(buf(2), RemoveNotJIS(objCriteria.TitleFormalized), CompareMethod.Text) = 0 Then Return -1
		End If
		If Len(objCriteria.AuthorFormalized) > 0 Then
			If InStr(buf(3), RemoveNotJIS(objCriteria.AuthorFormalized), CompareMethod.Text) = 0 Then Return -1
		End If

		'TopicNoレンジ適合処理
		ContTopicNo = CInt(buf(0))
		' Both bounds are inclusive; with a range of {100, 200}, topics 100 and 200 pass and 201
		' returns -1.
		If (ContTopicNo >= objCriteria.ContTopicNoRange(0) And ContTopicNo <= objCriteria.ContTopicNoRange(1)) Then
			GetContTopicNo = ContTopicNo
		Else
			Return -1
		End If
	End Function

	''' <summary>
	''' Returns its argument unchanged, so the search terms reach InStr exactly as Formalize left
	''' them.
	''' </summary>
	Private Shared Function RemoveNotJIS(str As String) As String
		RemoveNotJIS = str
	End Function

End Class

'*********************************************************************************
'*　条件クラス
'*　共通条件設定、データアクセス部モジュールは引き渡す条件のオーダーが異なる
'*********************************************************************************
Public Class clsCriteria
	Private mstrKeywordsOriginal As String 'キーワード（オリジナル）
	''' <summary>
	''' Starts empty and is reset to empty by each SetKeywords call; an empty array turns off
	''' keyword filtering in GetContTopicNo.
	''' </summary>
	Private mstrKeywordsFormalizedArray(-1) As String 'キーワードを整形して半角スペースで区切った配列
	Private mbKeywordsOR As Boolean
	Private mstrTitleOriginal As String 'タイトル（オリジナル）
	Private mstrTitleFormalized As String 'タイトル（整形）
	Private mstrAuthorOriginal As String '編著者（オリジナル）
	Private mstrAuthorFormalized As String '編著者（整形）
	Private mintCategoryIndex As Integer 'カテゴリインデックス
	Private mstrCategoryCaption As String 'カテゴリキャプション
	Private mintRangeType As Integer 'TopicNoレンジタイプ
	Private mintContTopicNoRange() As Integer 'TopicNoレンジ
	Private mstrRangeCaption() As String 'Topic削減レンジ文字列
	''' <summary>
	''' Left at "", a straight double quote is deleted by Formalize rather than converted, so set
	''' this before calling SetKeywords, SetTitle or SetAuthor.
	''' </summary>
	Private mstrDblQuotationWide As String = "" 'ダブルクォーテーションを全角に変換する際に用いる全角ダブルクォーテーションコード

	Public Property DblQuotationWide As String
		Get
			DblQuotationWide = mstrDblQuotationWide
		End Get
		Set(value As String)
			mstrDblQuotationWide = value
		End Set
	End Property

	Public ReadOnly Property KeywordsFormalizedArray As String()
		Get
			KeywordsFormalizedArray = mstrKeywordsFormalizedArray
		End Get
	End Property

	Public ReadOnly Property KeywordsOR As Boolean
		Get
			KeywordsOR = mbKeywordsOR
		End Get
	End Property

	Public ReadOnly Property TitleFormalized As String
		Get
			TitleFormalized = mstrTitleFormalized
		End Get
	End Property

	Public ReadOnly Property AuthorFormalized As String
		Get
			AuthorFormalized = mstrAuthorFormalized
		End Get
	End Property

	Public ReadOnly Property CategoryIndex As Integer
		Get
			CategoryIndex = mintCategoryIndex
		End Get
	End Property

	Public ReadOnly Property CategoryCaption As String
		Get
			CategoryCaption = mstrCategoryCaption
		End Get
	End Property

	Public ReadOnly Property RangeType As Integer
		Get
			RangeType = mintRangeType
		End Get
	End Property

	Public ReadOnly Property ContTopicNoRange() As Integer()
		Get
			ContTopicNoRange = mintContTopicNoRange
		End Get
	End Property

	Public ReadOnly Property RangeCaption() As String()
		Get
			RangeCaption = mstrRangeCaption
		End Get
	End Property

	''' <summary>
	''' Keywords must not be Nothing, because .Length is read after the OR flag is stored.
	''' </summary>
	Public Sub SetKeywords(Keywords As String, KeywordsOR As Boolean)
		Dim buf() As String
		Dim i As Integer, j As Integer

		mstrKeywordsOriginal = Keywords
		mbKeywordsOR = KeywordsOR
		ReDim mstrKeywordsFormalizedArray(-1)
		If Keywords.Length = 0 Then Exit Sub

		Keywords = Replace(Keywords, vbTab, " ")
		' Splitting on single half-width spaces leaves empty pieces between repeated spaces; "abc
		' def" gives "abc", "" and "def", and the empty piece is dropped after Formalize, leaving
		' two keywords.
		buf = Split(Keywords, " ", , CompareMethod.Text)
		j = 0
		For i = 0 To UBound(buf)
			buf(i) = Formalize(buf(i))
			If buf(i).Length > 0 Then
				j = j + 1
				ReDim Preserve mstrKeywordsFormalizedArray(0 To j - 1)
				mstrKeywordsFormalizedArray(j - 1) = buf(i)
			End If
		Next i
	End Sub

	Public Sub SetTitle(Title As String)
		mstrTitleOriginal = Title
		mstrTitleFormalized = Formalize(Title)
	End Sub

	Public Sub SetAuthor(Author As String)
		mstrAuthorOriginal = Author
		mstrAuthorFormalized = Formalize(Author)
	End Sub

	Public Sub SetCategory(CategoryIndex As String, CategoryCaption As String)
		' CInt throws if the index text is not numeric.
		mintCategoryIndex = CInt(CategoryIndex)
		mstrCategoryCaption = CategoryCaption
	End Sub

	Public Sub SetRange(ContTopicNoRange() As Integer, RangeType As Integer, RangeCaption() As String)
		mintContTopicNoRange = ContTopicNoRange
		mintRangeType = RangeType
		mstrRangeCaption = RangeCaption
	End Sub

	''' <summary>
	''' Display text comes from the original input, not the normalized form, so captions keep the
	''' user's half-width characters and case.
	''' </summary>
	Public Function GetKeywordDisplay() As String
		GetKeywordDisplay = CreateCaption(mstrKeywordsOriginal)
	End Function

	Public Function GetTitleDisplay() As String
		GetTitleDisplay = CreateCaption(mstrTitleOriginal)
	End Function

	Public Function GetAuthorDisplay() As String
		GetAuthorDisplay = CreateCaption(mstrAuthorOriginal)
	End Function

	'str は単体のキーワードや論文タイトル／編著者
	Private Function Formalize(str As String) As String
		Dim buf As String
		Dim pos As Integer
		Dim ret As Short

		Formalize = Trim(str)

		'Converting CRLF -> NULL
		Formalize = Replace(Formalize, vbCrLf, "")
		Formalize = Replace(Formalize, vbCr, "")
		Formalize = Replace(Formalize, vbLf, "")
		Formalize = Replace(Formalize, vbTab, "")

		If Formalize Is Nothing Then
			Formalize = ""
			Exit Function
		End If

		If Formalize.Length = 0 Then
			Formalize = ""
			Exit Function
		End If

		'Converting ~ -> YOSOKU(0x8160)
		Formalize = Replace(Formalize, "~", "￣")

		'Converting ' -> RIGHT SINGLE QUOTATION MARK(0x2019)
		Formalize = Replace(Formalize, "'", "’", , , CompareMethod.Text)

		'Converting " -> FULL SIZED QUOTATION MARK
		Formalize = Replace(Formalize, """", mstrDblQuotationWide, , , CompareMethod.Text)

		'Converting \ -> YEN MARK(0x8190)
		Formalize = Replace(Formalize, "\", "￥", , , CompareMethod.Text)

		'Converting Hankaku -> Zenkaku
		Formalize = StrConv(Formalize, vbWide)

		'Converting Lower Case(Roman Alphabet) -> Upper Case(Roman Alphabet)
		Formalize = StrConv(Formalize, vbUpperCase)

		'Converting Hiragana -> Katakana
		Formalize = StrConv(Formalize, vbKatakana)

		'Special character conversion
		'	ゝ ゞ ヾ	-> ヽ
		'	ゐ ヰ	-> イ
		'	ゑ ヱ	-> エ
		Formalize = Replace(Formalize, "ゝ", "ヽ")
		Formalize = Replace(Formalize, "ゞ", "ヽ")
		Formalize = Replace(Formalize, "ヾ", "ヽ")
		Formalize = Replace(Formalize, "ゐ", "イ")
		Formalize = Replace(Formalize, "ヰ", "イ")
		Formalize = Replace(Formalize, "ゑ", "エ")
		Formalize = Replace(Formalize, "ヱ", "エ")

		'Prolong Sound Mark Conversion
		Formalize = Replace(Formalize, "ー", "－")
		Formalize = Replace(Formalize, "―", "－")
		Formalize = Replace(Formalize, "‐", "－")
		Formalize = Replace(Formalize, "～", "－")

		'Delete Symbols
		Formalize = Replace(Formalize, "、", "")
		Formalize = Replace(Formalize, "，", "")
		Formalize = Replace(Formalize, "。", "")
		Formalize = Replace(Formalize, "．", "")
		Formalize = Replace(Formalize, "／", "", , , CompareMethod.Text)
		' Removing the full-width space also removes ordinary spaces, since StrConv with vbWide
		' has already widened them.
		Formalize = Replace(Formalize, "　", "", , , CompareMethod.Text)

		Formalize = Replace(Formalize, "（", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "）", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "〔", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "〕", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "［", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "］", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "｛", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "｝", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "〈", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "〉", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "《", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "》", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "「", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "」", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "『", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "』", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "【", "", , , CompareMethod.Text)
		Formalize = Replace(Formalize, "】", "", , , CompareMethod.Text)

		Formalize = Replace(Formalize, "・", "", , , CompareMethod.Text)

		'半複数Char文字->全単一Char文字
		buf = Space(1024)
		ret = TpZenDakuonToSeion(Formalize & vbNullChar, buf)
		pos = InStr(1, buf, vbNullChar)
		If pos > 0 Then
			Formalize = buf.Substring(0, pos - 1)
		Else
			Formalize = buf
		End If

		' The string is NUL-terminated and padded with 1024 spaces before TpZenYosokuToSeion, then
		' cut back at the first NUL and trimmed.
		Formalize = Formalize & vbNullChar & Space(1024)
		ret = TpZenYosokuToSeion(Formalize)
		pos = InStr(1, Formalize, vbNullChar)
		If pos > 0 Then
			Formalize = Formalize.Substring(0, pos - 1)
		End If
		Formalize = Trim(Formalize)

	End Function

	''' <summary>
	''' Prepares original input for display: line breaks and tabs become spaces, and the same
	''' brackets and punctuation as in Formalize are removed, but full-width spaces, width, case and
	''' kana are left as typed.
	''' </summary>
	Private Function CreateCaption(str As String) As String

		CreateCaption = Trim(str)

		'Converting CRLF -> Space
		CreateCaption = Replace(CreateCaption, vbCrLf, " ")
		CreateCaption = Replace(CreateCaption, vbCr, " ")
		CreateCaption = Replace(CreateCaption, vbLf, " ")
		CreateCaption = Replace(CreateCaption, vbTab, " ")

		If CreateCaption Is Nothing Then
			CreateCaption = ""
			Exit Function
		End If

		If CreateCaption.Length = 0 Then
			CreateCaption = ""
			Exit Function
		End If


		'Delete Symbols
		CreateCaption = Replace(CreateCaption, "、", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "，", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "。", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "．", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "／", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "（", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "）", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "〔", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "〕", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "［", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "］", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "｛", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "｝", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "〈", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "〉", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "《", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "》", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "「", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "」", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "『", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "』", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "【", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "】", "", , , CompareMethod.Text)
		CreateCaption = Replace(CreateCaption, "・", "", , , CompareMethod.Text)

		CreateCaption = Trim(CreateCaption)
	End Function

	''' <summary>
	''' Reports whether any of the original keyword, title or author strings holds a character lost
	''' in Shift JIS; all three Set methods must have been called first, because
	''' IsIncludeUnicodeChar reads str.Length outside its Try.
	''' </summary>
	Public Function IncludeUnicodeChar() As Boolean

		If IsIncludeUnicodeChar(mstrKeywordsOriginal) = True Then
			IncludeUnicodeChar = True
			Exit Function
		End If
		If IsIncludeUnicodeChar(mstrTitleOriginal) = True Then
			IncludeUnicodeChar = True
			Exit Function
		End If
		If IsIncludeUnicodeChar(mstrAuthorOriginal) = True Then
			IncludeUnicodeChar = True
			Exit Function
		End If

		IncludeUnicodeChar = False
	End Function

	''' <summary>
	''' Converts the string to code page 932 (Shift JIS, the value nCodePage holds when it is used)
	''' and back; characters it cannot represent are replaced, so the round trip differs and the
	''' result is True. Plain ASCII such as "abc" round-trips unchanged and gives False.
	''' </summary>
	Private Shared Function IsIncludeUnicodeChar(str As String) As Boolean
		Dim strSjisDataToString As String
		Dim nCodePage As Integer, nSjis As Integer, nEuc As Integer
		Dim unicodeBytes() As Byte, sjisBytes() As Byte

		If str.Length = 0 Then
			IsIncludeUnicodeChar = False
			Exit Function
		End If
		Try
			'Unicodeの文字列からShift JISのエンコーディングで文字列を読み取る

			nCodePage = 50220 'Shift JISとEUCの相互変換はインターネット上では50220を使っている！！！！！？？？？？
			nSjis = 932
			nEuc = 932
			nCodePage = nSjis
			unicodeBytes = System.Text.Encoding.Unicode.GetBytes(str)
			sjisBytes = System.Text.Encoding.Convert(System.Text.Encoding.Unicode, System.Text.Encoding.GetEncoding(nCodePage), unicodeBytes)
			strSjisDataToString = System.Text.Encoding.GetEncoding(nCodePage).GetString(sjisBytes)
			If StrComp(str, strSjisDataToString) = 0 Then
				IsIncludeUnicodeChar = False
			Else
				IsIncludeUnicodeChar = True
			End If
		Catch ex As Exception
			' A failed conversion, including one where code page 932 cannot be loaded, is treated
			' as the text containing such a character.
			IsIncludeUnicodeChar = True
		End Try
	End Function
End Class
