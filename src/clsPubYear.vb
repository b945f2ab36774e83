''' <summary>
''' Holds a publication year's ID and year number, together with a Collection of its months that
''' starts empty. The PubMonths setter replaces the collection object, so edits made through a
''' reference taken before the assignment no longer reach this year.
''' </summary>
Public Class clsPubYear
    Private mstrPubYearID As String = ""
    Private mintPubYear As Integer = 0
    Private mcolPubMonths As New Collection

    Public Property PubYearID() As String
        Get
            Return mstrPubYearID
        End Get
        Set(ByVal Value As String)
            mstrPubYearID = Value
        End Set
    End Property

    Public Property PubYear() As Integer
        Get
            Return mintPubYear
        End Get
        Set(ByVal Value As Integer)
            mintPubYear = Value
        End Set
    End Property

    Public Property PubMonths() As Collection
        Get
            Return mcolPubMonths
        End Get
        Set(ByVal Value As Collection)
            mcolPubMonths = Value
        End Set
    End Property


End Class
