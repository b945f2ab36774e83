''' <summary>
''' Holds one user memo as clsUserMemo keeps it in its list: page and contents references, title,
''' text, save time and whether it came from disk.
''' </summary>
Public Class clsUserMemoItem
    Private mstrUserMemoID As String = ""
    Private mintPageTopicNo As Integer = 0
    Private mintContIndex As Integer = 0
    ''' <summary>
    ''' This is not among the fields clsUserMemo writes, so memos rebuilt by LoadFromFile have it
    ''' empty until it is set again.
    ''' </summary>
    Private mstrVolCaption As String = ""
    Private mstrUserTitle As String = ""
    Private mstrUserMemo As String = ""
    ''' <summary>
    ''' Set when the object is created, so a new memo carries its creation time until SaveDate is
    ''' assigned.
    ''' </summary>
    Private mdteSaveDate As Date = Now
    ''' <summary>
    ''' True for memos built in code; clsUserMemo.LoadFromFile sets it to False for each memo read
    ''' from the file.
    ''' </summary>
    Private mbIsNewMemo As Boolean = True

    Public Property UserMemoID() As String
        Get
            Return mstrUserMemoID
        End Get
        Set(ByVal Value As String)
            mstrUserMemoID = Value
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

    Public Property ContIndex() As Integer
        Get
            Return mintContIndex
        End Get
        Set(ByVal Value As Integer)
            mintContIndex = Value
        End Set
    End Property

    Public Property VolCaption() As String
        Get
            Return mstrVolCaption
        End Get
        Set(ByVal Value As String)
            mstrVolCaption = Value
        End Set
    End Property

    Public Property UserTitle() As String
        Get
            Return mstrUserTitle
        End Get
        Set(ByVal Value As String)
            mstrUserTitle = Value
        End Set
    End Property

    Public Property UserMemo() As String
        Get
            Return mstrUserMemo
        End Get
        Set(ByVal Value As String)
            mstrUserMemo = Value
        End Set
    End Property

    Public Property SaveDate() As Date
        Get
            Return mdteSaveDate
        End Get
        Set(ByVal Value As Date)
            mdteSaveDate = Value
        End Set
    End Property

    Public Property IsNewMemo() As Boolean
        Get
            Return mbIsNewMemo
        End Get
        Set(ByVal Value As Boolean)
            mbIsNewMemo = Value
        End Set
    End Property
End Class
