Option Explicit On
Option Strict On

''' <summary>
''' Holds one article's details. Most string fields share one fixed array, and each property owns
''' one slot.
''' </summary>
Public Class clsContents
	''' <summary>
	''' ContID and the two topic numbers live in their own fields rather than in the shared array,
	''' so ContID starts as Nothing and both numbers start at 0 until set.
	''' </summary>
	Private mstrContID As String
	Private mintTopicNo As Integer
	Private mintPageTopicNo As Integer
	''' <summary>
	''' This array has 22 slots, indexes 0 to 21, one per property. A new field needs a new index
	''' and a larger bound.
	''' </summary>
	Private mstrFieldValueArray(21) As String
	''' <summary>
	''' The two Print arrays are stored and returned as the same array object, not copies, so a
	''' caller that changes an element after setting or getting one changes what this object holds;
	''' both start as Nothing.
	''' </summary>
	Private mstrPrintTitle() As String
	Private mstrPrintAuthor() As String
	''' <summary>
	''' Images count as available until a caller clears this.
	''' </summary>
	Private mbImageAvailable As Boolean = True

	''' <summary>
	''' ImageAvailable only passes the flag through and never checks it against any image data.
	''' </summary>
	Public Property ImageAvailable As Boolean
		Get
			ImageAvailable = mbImageAvailable
		End Get
		Set(value As Boolean)
			mbImageAvailable = value
		End Set
	End Property
	Public Property ContID As String
		Get
			ContID = mstrContID
		End Get
		Set(value As String)
			mstrContID = value
		End Set
	End Property
	Public Property TopicNo As Integer
		Get
			TopicNo = mintTopicNo
		End Get
		Set(value As Integer)
			mintTopicNo = value
		End Set
	End Property
	Public Property PageTopicNo As Integer
		Get
			PageTopicNo = mintPageTopicNo
		End Get
		Set(value As Integer)
			mintPageTopicNo = value
		End Set
	End Property
	''' <summary>
	''' Each array-backed property reads and writes only its own slot, so a slot never assigned
	''' returns Nothing; the only slots read by two properties are 1, shared by Field_Page and Page,
	''' and 17, shared by ContNo and ContNoNumeric.
	''' </summary>
	Public Property Field_Vol As String
		Get
			Field_Vol = mstrFieldValueArray(0)
		End Get
		Set(value As String)
			mstrFieldValueArray(0) = value
		End Set
	End Property
	''' <summary>
	''' Slot 1 is also read by Page, so a value set here shows up at once as the number Page
	''' returns; for example "14" gives 14 and "xiv" gives 0.
	''' </summary>
	Public Property Field_Page As String
		Get
			Field_Page = mstrFieldValueArray(1)
		End Get
		Set(value As String)
			mstrFieldValueArray(1) = value
		End Set
	End Property
	''' <summary>
	''' Page has no backing field of its own and is worked out again on every read, so it never goes
	''' stale after Field_Page changes.
	''' </summary>
	Public ReadOnly Property Page As Integer
		Get
			' Text that is not numeric, including Nothing, gives 0. Numeric text with a fraction
			' is rounded by CInt, for example "2.5" gives 2, and text beyond Integer range throws.
			If IsNumeric(mstrFieldValueArray(1)) Then
				Page = CInt(mstrFieldValueArray(1))
			Else
				Page = 0
			End If
		End Get
	End Property
	Public Property Field_PubDate As String
		Get
			Field_PubDate = mstrFieldValueArray(2)
		End Get
		Set(value As String)
			mstrFieldValueArray(2) = value
		End Set
	End Property
	Public Property Field_SpecialVol As String
		Get
			Field_SpecialVol = mstrFieldValueArray(3)
		End Get
		Set(value As String)
			mstrFieldValueArray(3) = value
		End Set
	End Property
	Public Property Field_Title As String
		Get
			Field_Title = mstrFieldValueArray(4)
		End Get
		Set(value As String)
			mstrFieldValueArray(4) = value
		End Set
	End Property
	Public Property PrintTitle As String()
		Get
			PrintTitle = mstrPrintTitle
		End Get
		Set(value As String())
			mstrPrintTitle = value
		End Set
	End Property
	Public Property Field_Author As String
		Get
			Field_Author = mstrFieldValueArray(5)
		End Get
		Set(value As String)
			mstrFieldValueArray(5) = value
		End Set
	End Property
	Public Property PrintAuthor As String()
		Get
			PrintAuthor = mstrPrintAuthor
		End Get
		Set(value As String())
			mstrPrintAuthor = value
		End Set
	End Property
	Public Property Field_Category As String
		Get
			Field_Category = mstrFieldValueArray(6)
		End Get
		Set(value As String)
			mstrFieldValueArray(6) = value
		End Set
	End Property
	Public Property Field_Genre As String
		Get
			Field_Genre = mstrFieldValueArray(7)
		End Get
		Set(value As String)
			mstrFieldValueArray(7) = value
		End Set
	End Property
	Public Property Field_Disc As String
		Get
			Field_Disc = mstrFieldValueArray(8)
		End Get
		Set(value As String)
			mstrFieldValueArray(8) = value
		End Set
	End Property
	''' <summary>
	''' Sort keys sit in slots 9 to 16, apart from the fields they pair with, and setting a field
	''' does not fill its key, so each key must be set on its own; Field_Page has no key slot, which
	''' leaves Page as the only numeric form of that value.
	''' </summary>
	Public Property SortKey_Vol As String
		Get
			SortKey_Vol = mstrFieldValueArray(9)
		End Get
		Set(value As String)
			mstrFieldValueArray(9) = value
		End Set
	End Property
	Public Property SortKey_PubDate As String
		Get
			SortKey_PubDate = mstrFieldValueArray(10)
		End Get
		Set(value As String)
			mstrFieldValueArray(10) = value
		End Set
	End Property
	Public Property SortKey_SpecialVol As String
		Get
			SortKey_SpecialVol = mstrFieldValueArray(11)
		End Get
		Set(value As String)
			mstrFieldValueArray(11) = value
		End Set
	End Property
	Public Property SortKey_Title As String
		Get
			SortKey_Title = mstrFieldValueArray(12)
		End Get
		Set(value As String)
			mstrFieldValueArray(12) = value
		End Set
	End Property
	Public Property SortKey_Author As String
		Get
			SortKey_Author = mstrFieldValueArray(13)
		End Get
		Set(value As String)
			mstrFieldValueArray(13) = value
		End Set
	End Property
	Public Property SortKey_Category As String
		Get
			SortKey_Category = mstrFieldValueArray(14)
		End Get
		Set(value As String)
			mstrFieldValueArray(14) = value
		End Set
	End Property
	Public Property SortKey_Genre As String
		Get
			SortKey_Genre = mstrFieldValueArray(15)
		End Get
		Set(value As String)
			mstrFieldValueArray(15) = value
		End Set
	End Property
	Public Property SortKey_Disc As String
		Get
			SortKey_Disc = mstrFieldValueArray(16)
		End Get
		Set(value As String)
			mstrFieldValueArray(16) = value
		End Set
	End Property
	''' <summary>
	''' ContNo keeps the text as given in slot 17, and ContNoNumeric reads that same slot, so "007"
	''' stays "007" here but gives 7 there.
	''' </summary>
	Public Property ContNo As String
		Get
			ContNo = mstrFieldValueArray(17)
		End Get
		Set(value As String)
			mstrFieldValueArray(17) = value
		End Set
	End Property
	''' <summary>
	''' For example a ContNo of "12" gives 12, and a ContNo never set is Nothing and gives 0.
	''' </summary>
	Public ReadOnly Property ContNoNumeric As Integer
		Get
			' This follows the same rules as Page: text that is not numeric gives 0, and numbers
			' beyond Integer range throw.
			If IsNumeric(mstrFieldValueArray(17)) Then
				ContNoNumeric = CInt(mstrFieldValueArray(17))
			Else
				ContNoNumeric = 0
			End If
		End Get
	End Property
	''' <summary>
	''' Slots 18 to 20 hold the Print_ text values, and nothing here ties them to the PrintTitle and
	''' PrintAuthor arrays.
	''' </summary>
	Public Property Print_MagName As String
		Get
			Print_MagName = mstrFieldValueArray(18)
		End Get
		Set(value As String)
			mstrFieldValueArray(18) = value
		End Set
	End Property
	Public Property Print_Publisher As String
		Get
			Print_Publisher = mstrFieldValueArray(19)
		End Get
		Set(value As String)
			mstrFieldValueArray(19) = value
		End Set
	End Property
	Public Property Print_Keywords As String
		Get
			Print_Keywords = mstrFieldValueArray(20)
		End Get
		Set(value As String)
			mstrFieldValueArray(20) = value
		End Set
	End Property
	''' <summary>
	''' VolID uses 21, the last index the array allows, so it is the slot any new field must come
	''' after.
	''' </summary>
	Public Property VolID As String
		Get
			VolID = mstrFieldValueArray(21)
		End Get
		Set(value As String)
			mstrFieldValueArray(21) = value
		End Set
	End Property
End Class
