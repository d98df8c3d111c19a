' Stand-in for ComponentOne's C1.Win.C1FlexGrid (see C1FlexGrid.vb): the row, column and style
' collections, CellRange, the enums and the event argument types, with the members the program
' calls. The grid control itself is in C1FlexGrid.vb.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing

Namespace C1.Win.C1FlexGrid

    Public Enum SelectionModeEnum
        CellRange
        ByRow
    End Enum

    ''' <summary>What Enter does after an edit or on a cell: nothing, the next row, or the next column.</summary>
    Public Enum KeyActionEnum
        None
        MoveDown
        MoveAcross
    End Enum

    Public Enum AllowSortingEnum
        None
    End Enum

    Public Enum AllowDraggingEnum
        None
    End Enum

    Public Enum AllowResizingEnum
        Both
    End Enum

    Public Enum AutoSizeFlags
        SameSize
    End Enum

    Public Enum SortFlags
        Ascending = 1
        Descending = 2
    End Enum

    <Flags>
    Public Enum FileFlags
        IncludeFixedCells = 1
        VisibleOnly = 2
    End Enum

    Public Enum FileFormatEnum
        Binary
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
    End Class

    Public Class KeyPressEditEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub RowColEventHandler(ByVal sender As Object, ByVal e As RowColEventArgs)
    Public Delegate Sub RangeEventHandler(ByVal sender As Object, ByVal e As RangeEventArgs)
    Public Delegate Sub KeyPressEditEventHandler(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)

    ''' <summary>
    ''' The grid's rows. Row 0 is the one fixed row (the header with the column captions); the
    ''' rows after it hold data. Count includes the fixed row.
    ''' </summary>
    Public Class RowCollection
        Private ReadOnly m_Grid As C1FlexGrid
        Friend ReadOnly List As New List(Of Row)
        Private m_DefaultSize As Integer = 17

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_Grid = grid
        End Sub

        Public Property Count() As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                SetCount(value)
                m_Grid.StructureChanged()
            End Set
        End Property

        Public ReadOnly Property Fixed() As Integer
            Get
                Return 1
            End Get
        End Property

        Public Property DefaultSize() As Integer
            Get
                Return m_DefaultSize
            End Get
            Set(ByVal value As Integer)
                m_DefaultSize = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return List(index)
            End Get
        End Property

        ''' <summary>Grows or cuts the list at its end; rows that stay keep their contents.</summary>
        Friend Sub SetCount(ByVal value As Integer)
            If value < 0 Then Throw New ArgumentOutOfRangeException("Count")
            If value < List.Count Then List.RemoveRange(value, List.Count - value)
            While List.Count < value
                List.Add(New Row(m_Grid, List.Count))
            End While
        End Sub

        Friend Sub Renumber()
            For i As Integer = 0 To List.Count - 1
                List(i).Index = i
            Next
        End Sub
    End Class

    Public Class Row
        Private ReadOnly m_Grid As C1FlexGrid
        Friend Index As Integer
        ''' <summary>The bound table row shown here, or Nothing for an unbound row.</summary>
        Friend DataRow As DataRow
        ''' <summary>Contents of the unbound cells, by column.</summary>
        Friend ReadOnly Values As New Dictionary(Of Column, Object)
        Friend CellStyles As Dictionary(Of Column, CellStyle)
        Friend Style As CellStyle
        Friend Height As Integer = -1

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal index As Integer)
            m_Grid = grid
            Me.Index = index
        End Sub

        Default Public ReadOnly Property Item(ByVal col As Integer) As Object
            Get
                Return m_Grid(Index, col)
            End Get
        End Property

        ''' <summary>The row's own style, made on first use; it shows over the column's style.</summary>
        Public ReadOnly Property StyleDisplay() As CellStyle
            Get
                If Style Is Nothing Then Style = New CellStyle(m_Grid)
                Return Style
            End Get
        End Property

        ''' <summary>The row's own style, made on first use.</summary>
        Public ReadOnly Property StyleNew() As CellStyle
            Get
                Return StyleDisplay
            End Get
        End Property

        Public Property HeightDisplay() As Integer
            Get
                Return If(Height < 0, m_Grid.DefaultRowHeight, Height)
            End Get
            Set(ByVal value As Integer)
                Height = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        ''' <summary>This grid hides no rows (a bound view's filter leaves rows out instead).</summary>
        Public ReadOnly Property Visible() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The grid's columns. The first Fixed of them are fixed (row headers); Fixed stays as set
    ''' when Count falls below it and applies again as columns are added.
    ''' </summary>
    Public Class ColumnCollection
        Private ReadOnly m_Grid As C1FlexGrid
        Friend ReadOnly List As New List(Of Column)
        Private m_Fixed As Integer = 1

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_Grid = grid
        End Sub

        Public Property Count() As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException("Count")
                If value < List.Count Then List.RemoveRange(value, List.Count - value)
                While List.Count < value
                    List.Add(New Column(m_Grid))
                End While
                m_Grid.StructureChanged()
            End Set
        End Property

        Public Property Fixed() As Integer
            Get
                Return m_Fixed
            End Get
            Set(ByVal value As Integer)
                m_Fixed = value
                m_Grid.StructureChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property

        ''' <summary>A column by name; the program also passes a column number as text (IndexOf(...).ToString).</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Column
            Get
                Return List(Resolve(name))
            End Get
        End Property

        ''' <summary>The index of the column with this name (compared as DataTable names are, case aside), or -1.</summary>
        Public Function IndexOf(ByVal name As String) As Integer
            Dim i As Integer = List.FindIndex(Function(c) c.Name = name)
            If i < 0 Then i = List.FindIndex(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            Return i
        End Function

        Public Sub Insert(ByVal index As Integer)
            List.Insert(index, New Column(m_Grid))
            m_Grid.StructureChanged()
        End Sub

        Public Sub Move(ByVal indexOld As Integer, ByVal indexNew As Integer)
            Dim c As Column = List(indexOld)
            List.RemoveAt(indexOld)
            List.Insert(indexNew, c)
            m_Grid.LayoutChanged()
        End Sub

        ''' <summary>A column name, else a number written as text.</summary>
        Friend Function Resolve(ByVal name As String) As Integer
            Dim i As Integer = IndexOf(name)
            If i < 0 AndAlso Not Integer.TryParse(name, i) Then i = -1
            Return i
        End Function
    End Class

    Public Class Column
        Private ReadOnly m_Grid As C1FlexGrid
        Private m_Name As String = ""
        Private m_Caption As String = ""
        Private m_DataType As Type
        Private m_Width As Integer = -1
        Private m_Visible As Boolean = True
        Private m_AllowEditing As Boolean = True
        Private m_ComboList As String = ""
        Friend m_Style As CellStyle
        ''' <summary>The bound table column this column shows, or Nothing for an unbound column.</summary>
        Friend Field As DataColumn

        Friend Const DefaultWidth As Integer = 75

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_Grid = grid
        End Sub

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        ''' <summary>The text of this column's cell in the fixed row 0.</summary>
        Public Property Caption() As String
            Get
                Return m_Caption
            End Get
            Set(ByVal value As String)
                m_Caption = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        Public Property DataType() As Type
            Get
                Return m_DataType
            End Get
            Set(ByVal value As Type)
                m_DataType = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return If(m_Width < 0, DefaultWidth, m_Width)
            End Get
            Set(ByVal value As Integer)
                m_Width = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        Public Property AllowEditing() As Boolean
            Get
                Return m_AllowEditing
            End Get
            Set(ByVal value As Boolean)
                m_AllowEditing = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        Public Property AllowSorting() As Boolean = True

        Public Property AllowDragging() As Boolean = True

        ''' <summary>Choices for the cell editor, separated by "|"; "..." asks for a button and gives no list.</summary>
        Public Property ComboList() As String
            Get
                Return m_ComboList
            End Get
            Set(ByVal value As String)
                m_ComboList = If(value, "")
                m_Grid.LayoutChanged()
            End Set
        End Property

        Public Property Format() As String
            Get
                Return Style.Format
            End Get
            Set(ByVal value As String)
                Style.Format = value
            End Set
        End Property

        ''' <summary>The column's style, made on first use.</summary>
        Public Property Style() As CellStyle
            Get
                If m_Style Is Nothing Then m_Style = New CellStyle(m_Grid)
                Return m_Style
            End Get
            Set(ByVal value As CellStyle)
                m_Style = value
                m_Grid.LayoutChanged()
            End Set
        End Property

        Public ReadOnly Property StyleDisplay() As CellStyle
            Get
                Return Style
            End Get
        End Property

        Public ReadOnly Property Index() As Integer
            Get
                Return m_Grid.Cols.List.IndexOf(Me)
            End Get
        End Property

        Public Sub Move(ByVal indexNew As Integer)
            m_Grid.Cols.Move(Index, indexNew)
        End Sub

        ''' <summary>The choices of ComboList, or Nothing when it gives no list.</summary>
        Friend ReadOnly Property Choices() As String()
            Get
                If m_ComboList = "" OrElse m_ComboList = "..." Then Return Nothing
                Return m_ComboList.Split("|"c)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The grid's styles: Normal (scrollable cells) and Fixed (header row and fixed columns)
    ''' first, then those made with Add.
    ''' </summary>
    Public Class CellStyleCollection
        Implements IEnumerable

        Private ReadOnly m_List As New List(Of CellStyle)

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_List.Add(New CellStyle(grid) With {.Name = "Normal", .BackColor = SystemColors.Window, .ForeColor = SystemColors.WindowText})
            m_List.Add(New CellStyle(grid) With {.Name = "Fixed", .BackColor = SystemColors.Control, .ForeColor = SystemColors.ControlText})
        End Sub

        Friend ReadOnly Property Normal() As CellStyle
            Get
                Return m_List(0)
            End Get
        End Property

        Public ReadOnly Property Fixed() As CellStyle
            Get
                Return m_List(1)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As CellStyle
            Get
                Return m_List(index)
            End Get
        End Property

        ''' <summary>A new style of this name; a name already there gives that style back.</summary>
        Public Function Add(ByVal name As String) As CellStyle
            Dim cs As CellStyle = m_List.Find(Function(s) s.Name = name)
            If cs Is Nothing Then
                cs = New CellStyle(Normal.Grid) With {.Name = name}
                m_List.Add(cs)
            End If
            Return cs
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A set of display settings. Unset colours (Color.Empty), font (Nothing), format (Nothing)
    ''' and word wrap leave the setting of the style beneath: cell over row over column over the
    ''' Normal or Fixed style.
    ''' </summary>
    Public Class CellStyle
        Friend ReadOnly Grid As C1FlexGrid
        Friend Name As String
        Private m_Format As String
        Private m_ForeColor As Color
        Private m_BackColor As Color
        Private m_Font As Font
        Private m_WordWrap As Boolean?

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public Property Format() As String
            Get
                Return m_Format
            End Get
            Set(ByVal value As String)
                m_Format = value
                Changed()
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return m_ForeColor
            End Get
            Set(ByVal value As Color)
                m_ForeColor = value
                Changed()
            End Set
        End Property

        Public Property BackColor() As Color
            Get
                Return m_BackColor
            End Get
            Set(ByVal value As Color)
                m_BackColor = value
                Changed()
            End Set
        End Property

        Public Property Font() As Font
            Get
                Return m_Font
            End Get
            Set(ByVal value As Font)
                m_Font = value
                Changed()
            End Set
        End Property

        Public Property WordWrap() As Boolean
            Get
                Return m_WordWrap.GetValueOrDefault()
            End Get
            Set(ByVal value As Boolean)
                m_WordWrap = value
                Changed()
            End Set
        End Property

        Friend ReadOnly Property WordWrapSet() As Boolean?
            Get
                Return m_WordWrap
            End Get
        End Property

        ''' <summary>Takes over every setting that the other style has set.</summary>
        Friend Sub MergeFrom(ByVal other As CellStyle)
            If other Is Nothing Then Return
            If other.m_Format IsNot Nothing Then m_Format = other.m_Format
            If Not other.m_ForeColor.IsEmpty Then m_ForeColor = other.m_ForeColor
            If Not other.m_BackColor.IsEmpty Then m_BackColor = other.m_BackColor
            If other.m_Font IsNot Nothing Then m_Font = other.m_Font
            If other.m_WordWrap.HasValue Then m_WordWrap = other.m_WordWrap
        End Sub

        Private Sub Changed()
            If Grid IsNot Nothing Then Grid.LayoutChanged()
        End Sub
    End Class

    ''' <summary>A block of cells from (r1, c1) to (r2, c2).</summary>
    Public Class CellRange
        Private ReadOnly m_Grid As C1FlexGrid
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            m_Grid = grid
            Row1 = Math.Min(r1, r2) : Row2 = Math.Max(r1, r2)
            Col1 = Math.Min(c1, c2) : Col2 = Math.Max(c1, c2)
        End Sub

        ''' <summary>Gives every cell of the range this style.</summary>
        Public WriteOnly Property Style() As CellStyle
            Set(ByVal value As CellStyle)
                For r As Integer = Row1 To Row2
                    Dim row As Row = m_Grid.Rows(r)
                    If row.CellStyles Is Nothing Then row.CellStyles = New Dictionary(Of Column, CellStyle)
                    For c As Integer = Col1 To Col2
                        row.CellStyles(m_Grid.Cols(c)) = value
                    Next
                Next
                m_Grid.LayoutChanged()
            End Set
        End Property

        ''' <summary>The cells' text as shown, tab between columns and a line break between rows.</summary>
        Public ReadOnly Property Clip() As String
            Get
                Dim lines As New List(Of String)
                For r As Integer = Row1 To Row2
                    Dim cells As New List(Of String)
                    For c As Integer = Col1 To Col2
                        cells.Add(m_Grid.GetText(r, c))
                    Next
                    lines.Add(String.Join(vbTab, cells))
                Next
                Return String.Join(vbCrLf, lines)
            End Get
        End Property
    End Class

End Namespace
