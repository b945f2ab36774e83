' Stand-in for the ComponentOne C1FlexGrid grid (C1.Win.C1FlexGrid): enums, event arguments, cell
' styles, rows and columns, as far as the program's code uses them.

Namespace C1.Win.C1FlexGrid

    Public Enum ClearFlags
        All = 3
    End Enum

    Public Enum SelectionModeEnum
        Cell
        Row
        ListBox
    End Enum

    Public Enum HighLightEnum
        Always = 1
    End Enum

    Public Enum FocusRectEnum
        None
    End Enum

    Public Enum AllowDraggingEnum
        None
    End Enum

    Public Enum KeyActionEnum
        None
    End Enum

    Public Enum SortFlags
        Ascending = 1
        Descending = 2
    End Enum

    ' The unset value 0 is the general alignment: text to the left, numbers to the right.
    Public Enum TextAlignEnum
        CenterCenter = 4
    End Enum

    Public Enum BorderDirEnum
        Both
        Horizontal
    End Enum

    Public Structure CellRange
        Public r1 As Integer
        Public c1 As Integer
        ''' <summary>
        ''' r2 and c2 are Friend here, so code outside the stub can reach the far corner only
        ''' through TopRow and LeftCol. In C1FlexGrid all four fields are public, and a range also
        ''' has BottomRow and RightCol.
        ''' </summary>
        Friend r2 As Integer
        Friend c2 As Integer

        Friend Sub New(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property

        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
    End Structure

    Public Class RangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean

        Friend Sub New(ByVal oldR As CellRange, ByVal newR As CellRange)
            OldRange = oldR : NewRange = newR
        End Sub
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean

        Friend Sub New(ByVal column As Integer)
            Col = column
        End Sub
    End Class

    Public Class Border
        Friend Color As Color = Color.Empty
        Friend HasDirection As Boolean
        Private mDirection As BorderDirEnum

        Public Property Direction As BorderDirEnum
            Get
                Return mDirection
            End Get
            Set(ByVal value As BorderDirEnum)
                mDirection = value : HasDirection = True
            End Set
        End Property
    End Class

    ' A style sets only what it was given (Color.Empty, Nothing and the Has flags mean "not set");
    ' a cell takes Normal, then Fixed or Frozen, then its column's, row's and own style, then
    ' Highlight when selected.
    Public Class CellStyle
        Friend Font As Font
        Friend HasTrimming As Boolean
        Private mTrimming As StringTrimming
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public ReadOnly Property Border As New Border

        Public Property Trimming As StringTrimming
            Get
                Return mTrimming
            End Get
            Set(ByVal value As StringTrimming)
                mTrimming = value : HasTrimming = True
            End Set
        End Property
    End Class

    Public Class CellStyleCollection
        Private ReadOnly mStyles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        ' Takes the designer's text: Name{Key:Value;...} entries separated by tabs. BackColor,
        ' ForeColor, Font, Trimming and Border (Flat,width,color,direction) are read.
        Public Sub New(ByVal definition As String)
            Normal.BackColor = SystemColors.Window : Normal.ForeColor = SystemColors.WindowText
            Normal.Border.Color = Color.LightGray
            Fixed.BackColor = SystemColors.Control : Fixed.ForeColor = SystemColors.ControlText
            Fixed.Border.Color = SystemColors.ControlDark
            Highlight.BackColor = SystemColors.Highlight : Highlight.ForeColor = SystemColors.HighlightText
            For Each entry As String In definition.Split(ControlChars.Tab)
                Dim b As Integer = entry.IndexOf("{"c)
                If b <= 0 Then Continue For
                Dim cs As CellStyle = Add(entry.Substring(0, b).Trim())
                For Each item As String In entry.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                    Dim k As Integer = item.IndexOf(":"c)
                    If k < 0 Then Continue For
                    Dim v As String = item.Substring(k + 1).Trim()
                    Dim parts() As String = v.Split(","c)
                    ' Keys other than these five are skipped without notice, whereas C1FlexGrid
                    ' reads every style element its designer text can hold, such as TextAlign,
                    ' WordWrap and Margins.
                    Select Case item.Substring(0, k).Trim()
                        Case "BackColor" : cs.BackColor = Color.FromName(v)
                        Case "ForeColor" : cs.ForeColor = Color.FromName(v)
                        Case "Font" : cs.Font = New Font(parts(0).Trim(), CSng(Val(parts(1))))
                        Case "Trimming" : cs.Trimming = [Enum].Parse(GetType(StringTrimming), v)
                        Case "Border"
                            ' Only the colour and direction of a Border entry are kept, and its
                            ' style and width are dropped; C1FlexGrid applies those as well.
                            If parts.Length > 2 Then cs.Border.Color = Color.FromName(parts(2).Trim())
                            If parts.Length > 3 Then cs.Border.Direction = [Enum].Parse(GetType(BorderDirEnum), parts(3).Trim())
                    End Select
                Next
            Next
        End Sub

        ' Gives the style of that name, made when it is new.
        Public Function Add(ByVal name As String) As CellStyle
            If Not mStyles.ContainsKey(name) Then mStyles(name) = New CellStyle
            Return mStyles(name)
        End Function

        Public ReadOnly Property Normal As CellStyle
            Get
                Return Add("Normal")
            End Get
        End Property

        Public ReadOnly Property Highlight As CellStyle
            Get
                Return Add("Highlight")
            End Get
        End Property

        Public ReadOnly Property Frozen As CellStyle
            Get
                Return Add("Frozen")
            End Get
        End Property

        Friend ReadOnly Property Fixed As CellStyle
            Get
                Return Add("Fixed")
            End Get
        End Property
    End Class

    Public Class Row
        Private ReadOnly mGrid As C1FlexGrid
        Private mStyle As CellStyle
        Friend Data() As Object = {}
        Friend CellStyles() As CellStyle = {}
        Friend IsSelected As Boolean
        Public Property UserData As Object

        Friend Sub New(ByVal grid As C1FlexGrid)
            mGrid = grid
        End Sub

        Public Property Style As CellStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As CellStyle)
                mStyle = value : mGrid.Changed()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return mGrid.Rows.List.IndexOf(Me)
            End Get
        End Property

        ' Place of the row in the cell area, as if nothing were scrolled.
        Public ReadOnly Property Top As Integer
            Get
                Return Index * mGrid.RowH
            End Get
        End Property

        ''' <summary>
        ''' Every row reports the grid's single RowH, whereas C1FlexGrid keeps a height for each
        ''' row, so rows there can differ.
        ''' </summary>
        Public ReadOnly Property HeightDisplay As Integer
            Get
                Return mGrid.RowH
            End Get
        End Property

        Friend Function GetData(ByVal col As Integer) As Object
            If col < Data.Length Then Return Data(col)
            Return Nothing
        End Function

        Friend Sub SetData(ByVal col As Integer, ByVal value As Object)
            If col >= Data.Length Then ReDim Preserve Data(col)
            Data(col) = value
        End Sub

        Friend Function GetStyle(ByVal col As Integer) As CellStyle
            If col < CellStyles.Length Then Return CellStyles(col)
            Return Nothing
        End Function

        Friend Sub SetStyle(ByVal col As Integer, ByVal value As CellStyle)
            If col >= CellStyles.Length Then ReDim Preserve CellStyles(col)
            CellStyles(col) = value
        End Sub
    End Class

    ' What rows and columns share: the list the grid keeps, and its fixed and frozen counts.
    Public MustInherit Class GridItemCollection(Of T)
        Protected ReadOnly mGrid As C1FlexGrid
        Protected mFixed As Integer
        Private mFrozen As Integer
        Friend ReadOnly List As New List(Of T)
        Private ReadOnly mMake As Func(Of T)

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal fixed As Integer, ByVal make As Func(Of T))
            mGrid = grid : mFixed = fixed : mMake = make
        End Sub

        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                While List.Count < value
                    List.Add(mMake())
                End While
                If List.Count > value Then List.RemoveRange(value, List.Count - value)
                mGrid.Changed()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(ByVal value As Integer)
                mFixed = value : mGrid.Changed()
            End Set
        End Property

        Public Property Frozen As Integer
            Get
                Return mFrozen
            End Get
            Set(ByVal value As Integer)
                mFrozen = value : mGrid.Changed()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class RowCollection
        Inherits GridItemCollection(Of Row)

        Friend Sub New(ByVal grid As C1FlexGrid)
            MyBase.New(grid, 1, Function() New Row(grid))
        End Sub


        Public Function Add() As Row
            Return Insert(List.Count)
        End Function

        Public Function Insert(ByVal index As Integer) As Row
            Dim r As New Row(mGrid)
            List.Insert(index, r)
            mGrid.Changed()
            Return r
        End Function

        Public Sub Remove(ByVal index As Integer)
            List.RemoveAt(index)
            mGrid.Changed()
        End Sub

        ' The selected rows, top to bottom: the marked rows in ListBox mode, else the current row.
        Public ReadOnly Property Selected As List(Of Row)
            Get
                If mGrid.SelectionMode = SelectionModeEnum.ListBox Then Return List.Where(Function(r) r.IsSelected).ToList()
                Dim sel As New List(Of Row)
                If mGrid.Row >= mFixed Then sel.Add(List(mGrid.Row))
                Return sel
            End Get
        End Property

        ' Orders the rows below the fixed ones by one column; equal values keep their order.
        Friend Sub Sort(ByVal col As Integer, ByVal asText As Boolean, ByVal descending As Boolean)
            Dim f As Integer = Math.Min(mFixed, List.Count)
            Dim cmp As New ValueComparer With {.AsText = asText}
            Dim body As List(Of Row) = List.GetRange(f, List.Count - f)
            List.RemoveRange(f, body.Count)
            If descending Then
                List.AddRange(body.OrderByDescending(Function(r) r.GetData(col), cmp))
            Else
                List.AddRange(body.OrderBy(Function(r) r.GetData(col), cmp))
            End If
        End Sub

        ' Empty cells first; text columns compare as text, others by value when both are the same type.
        Private Class ValueComparer
            Implements IComparer(Of Object)
            Public AsText As Boolean

            Public Function Compare(ByVal a As Object, ByVal b As Object) As Integer Implements IComparer(Of Object).Compare
                If a Is Nothing OrElse b Is Nothing Then Return If(a Is Nothing, 0, 1) - If(b Is Nothing, 0, 1)
                If AsText OrElse a.GetType() IsNot b.GetType() OrElse Not TypeOf a Is IComparable Then
                    Return String.CompareOrdinal(a.ToString(), b.ToString())
                End If
                Return CType(a, IComparable).CompareTo(b)
            End Function
        End Class
    End Class

    Public Class Column
        Private ReadOnly mGrid As C1FlexGrid
        Private mWidth As Integer = 80
        Private mVisible As Boolean = True
        Friend mStyle As CellStyle
        Public Property DataType As Type
        Public Property Format As String = ""
        Public Property TextAlign As TextAlignEnum
        Public Property TextAlignFixed As TextAlignEnum

        Friend Sub New(ByVal grid As C1FlexGrid)
            mGrid = grid
        End Sub

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(ByVal value As Integer)
                ' Negative widths become 0 here, whereas in C1FlexGrid a width of -1 means the
                ' column takes the collection's default size.
                mWidth = Math.Max(0, value) : mGrid.Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value : mGrid.Changed()
            End Set
        End Property

        ' The column's own style, made on first use, for the caller to change.
        Public ReadOnly Property Style As CellStyle
            Get
                ' Reading Style creates a style here, and the property cannot be assigned. In
                ' C1FlexGrid, Style is Nothing until a style is set, and StyleNew is what creates
                ' one.
                If mStyle Is Nothing Then mStyle = New CellStyle
                Return mStyle
            End Get
        End Property
    End Class

    Public Class ColumnCollection
        Inherits GridItemCollection(Of Column)
        Public Property MinSize As Integer

        Friend Sub New(ByVal grid As C1FlexGrid)
            ' Columns start with no fixed column, whereas a new C1FlexGrid has one fixed column
            ' just as it has one fixed row.
            MyBase.New(grid, 0, Function() New Column(grid))
        End Sub

    End Class

End Namespace
