''' <summary>
''' Holds one volume's ID, index, caption and disc number, plus the first content and page topic
''' numbers, the content count and a two-slot topic number range. The range is the default indexed
''' property, so obj(0) and obj(1) reach its two slots and any other index throws
''' IndexOutOfRangeException.
''' </summary>
Public Class clsVolume
    ''' <summary>
    ''' The string fields start as Nothing rather than an empty string until they are assigned.
    ''' </summary>
    Private mstrVolID As String
    Private mintVolIndex As Integer
    Private mstrVolCaption As String
    Private mintDiscNo As Integer
    Private mintContTopicNoInitial As Integer
    Private mintContCount As Integer
    Private mintPageTopicNoInitial As Integer
    ''' <summary>
    ''' Two elements, indexes 0 and 1, both 0 until set.
    ''' </summary>
    Private mintContTopicNoRange(1) As Integer

    Public Property VolID() As String
        Get
            Return mstrVolID
        End Get
        Set(ByVal Value As String)
            mstrVolID = Value
        End Set
    End Property

    Public Property VolIndex() As Integer
        Get
            Return mintVolIndex
        End Get
        Set(ByVal Value As Integer)
            mintVolIndex = Value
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

    Public Property DiscNo() As Integer
        Get
            Return mintDiscNo
        End Get
        Set(ByVal Value As Integer)
            mintDiscNo = Value
        End Set
    End Property

    Public Property ContTopicNoInitial() As Integer
        Get
            Return mintContTopicNoInitial
        End Get
        Set(ByVal Value As Integer)
            mintContTopicNoInitial = Value
        End Set
    End Property

    Public Property ContCount() As Integer
        Get
            Return mintContCount
        End Get
        Set(ByVal Value As Integer)
            mintContCount = Value
        End Set
    End Property

    Public Property PageTopicNoInitial() As Integer
        Get
            Return mintPageTopicNoInitial
        End Get
        Set(ByVal Value As Integer)
            mintPageTopicNoInitial = Value
        End Set
    End Property

    Default Public Property ContTopicNoRange(ByVal Index As Integer) As Integer
        Get
            Return mintContTopicNoRange(Index)
        End Get
        Set(ByVal Value As Integer)
            mintContTopicNoRange(Index) = Value
        End Set
    End Property

End Class
