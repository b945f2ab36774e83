''' <summary>
''' Holds one search history entry: its collection key, the content topic number, the time it was
''' saved and a linked contents object.
''' </summary>
Public Class clsSearchHistoryItem
    ''' <summary>
    ''' Has the form SH plus a two-digit number. clsSearchHistory assigns it and does not store it
    ''' in the file, so it can change on each load.
    ''' </summary>
    Private mstrSearchHistoryID As String = ""
    Private mintContTopicNo As Integer
    Private mdteSaveDate As Date
    ''' <summary>
    ''' Set from Everest.GetCont when the history is loaded or added. It is not written to disk.
    ''' </summary>
    Private mobjCont As clsContents

    Public Property SearchHistoryID() As String
        Get
            Return mstrSearchHistoryID
        End Get
        Set(ByVal Value As String)
            mstrSearchHistoryID = Value
        End Set
    End Property

    Public Property ContTopicNo() As Integer
        Get
            Return mintContTopicNo
        End Get
        Set(ByVal Value As Integer)
            mintContTopicNo = Value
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

    Public Property Cont() As clsContents
        Get
            Return mobjCont
        End Get
        Set(ByVal Value As clsContents)
            mobjCont = Value
        End Set
    End Property
End Class
