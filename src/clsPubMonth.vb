''' <summary>
''' Holds one publication month's data: a string ID, the month as an integer, a total index value
''' and a two-slot integer range. The range is the default indexed property, so obj(0) and obj(1)
''' read and write its two slots, and any other index throws IndexOutOfRangeException.
''' </summary>
Public Class clsPubMonth
    Private mstrPubMonthID As String
    Private mintPubMonth As Integer
    Private mintContTopicNoRange(1) As Integer
    Private mintTotalIndex As Integer

    Public Property PubMonthID() As String
        Get
            Return mstrPubMonthID
        End Get
        Set(ByVal Value As String)
            mstrPubMonthID = Value
        End Set
    End Property

    Public Property PubMonth() As Integer
        Get
            Return mintPubMonth
        End Get
        Set(ByVal Value As Integer)
            mintPubMonth = Value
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

    Public Property TotalIndex() As Integer
        Get
            Return mintTotalIndex
        End Get
        Set(ByVal Value As Integer)
            mintTotalIndex = Value
        End Set
    End Property
End Class
