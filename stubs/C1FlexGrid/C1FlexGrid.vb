' Stand-in for ComponentOne's C1FlexGrid grid control (C1.Win.C1FlexGrid), which no registry
' serves. It has the members the program calls, written from those callers: the grid keeps its
' own rows, columns and styles, or follows a bound DataTable's DefaultView, and shows them in an
' inner DataGridView in virtual mode, where the user moves the cursor and edits cells.
' Layout the callers rely on: row 0 is the fixed header row, shown as the column headers, whose
' cells are the column captions; the first Cols.Fixed columns (1 unless set) are fixed row
' headers; with a DataSource, row i of the view is grid row i + Rows.Fixed and table column j is
' grid column j + Cols.Fixed, read and written in the table itself.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event AfterEdit As RowColEventHandler
        Public Event CellChanged As RowColEventHandler
        Public Event KeyPressEdit As KeyPressEditEventHandler
        Public Event AfterRowColChange As RangeEventHandler
        Public Event RowColChange As EventHandler
        Public Event EnterCell As EventHandler

        Private ReadOnly m_Rows As RowCollection
        Private ReadOnly m_Cols As ColumnCollection
        Private ReadOnly m_Styles As CellStyleCollection
        Private WithEvents m_Grid As GridView
        Private WithEvents m_View As DataView
        Private m_DataSource As Object
        Private m_ColumnInfo As String
        Private m_Row As Integer = -1
        Private m_Col As Integer = -1
        Private m_Selection As CellRange
        Private m_Init As Boolean
        Private m_Redraw As Boolean = True
        Private m_Syncing As Boolean
        Private m_SyncPosted As Boolean
        Private m_ExtendLastCol As Boolean
        Private m_SelectionMode As SelectionModeEnum
        Private m_AllowEditing As Boolean = True

        Public Sub New()
            m_Rows = New RowCollection(Me)
            m_Cols = New ColumnCollection(Me)
            m_Styles = New CellStyleCollection(Me)
            m_Grid = New GridView(Me)
            Controls.Add(m_Grid)
            m_Rows.SetCount(10)
            m_Cols.Count = 10
        End Sub

        ''' <summary>
        ''' The designers' column layout. Their strings start with the column count
        ''' ("2,0,0,0,0,85,Columns:"), which is taken; Cols.Fixed is left as it is, because the
        ''' forms read bound data from column 1 even where the second field is 0. Nothing or ""
        ''' leaves the columns as they are.
        ''' </summary>
        Public Property ColumnInfo() As String
            Get
                Return m_ColumnInfo
            End Get
            Set(ByVal value As String)
                m_ColumnInfo = value
                Dim n As Integer
                If value IsNot Nothing AndAlso Integer.TryParse(value.Split(","c)(0), n) Then m_Cols.Count = n
            End Set
        End Property

        ''' <summary>The designers' style strings; the grid keeps its own Normal and Fixed styles.</summary>
        Public Property StyleInfo() As String

        ''' <summary>The last visible column widens to fill the grid.</summary>
        Public Property ExtendLastCol() As Boolean
            Get
                Return m_ExtendLastCol
            End Get
            Set(ByVal value As Boolean)
                m_ExtendLastCol = value
                LayoutChanged()
            End Set
        End Property

        Public Property KeyActionEnter() As KeyActionEnum = KeyActionEnum.MoveDown

        Public Property SelectionMode() As SelectionModeEnum
            Get
                Return m_SelectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                m_SelectionMode = value
                LayoutChanged()
            End Set
        End Property

        Public Property AllowEditing() As Boolean
            Get
                Return m_AllowEditing
            End Get
            Set(ByVal value As Boolean)
                m_AllowEditing = value
                LayoutChanged()
            End Set
        End Property

        ''' <summary>This grid sorts only through Sort; None is the one setting there is.</summary>
        Public Property AllowSorting() As AllowSortingEnum

        ''' <summary>Columns keep their places; None is the one setting there is.</summary>
        Public Property AllowDragging() As AllowDraggingEnum

        ''' <summary>The user can resize rows and columns (Both).</summary>
        Public Property AllowResizing() As AllowResizingEnum

        ''' <summary>The grid has no new-row line; rows come from Rows.Count or the DataSource.</summary>
        Public Property AllowAddNew() As Boolean

        Public ReadOnly Property Rows() As RowCollection
            Get
                Return m_Rows
            End Get
        End Property

        Public ReadOnly Property Cols() As ColumnCollection
            Get
                Return m_Cols
            End Get
        End Property

        Public ReadOnly Property Styles() As CellStyleCollection
            Get
                Return m_Styles
            End Get
        End Property

        ''' <summary>The cursor's row: -1 for none, 0 for the header row.</summary>
        Public Property Row() As Integer
            Get
                Return m_Row
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= m_Rows.Count Then Throw New ArgumentOutOfRangeException("Row")
                MoveCursor(value, m_Col)
            End Set
        End Property

        Public Property Col() As Integer
            Get
                Return m_Col
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= m_Cols.Count Then Throw New ArgumentOutOfRangeException("Col")
                MoveCursor(m_Row, value)
            End Set
        End Property

        ''' <summary>False holds back repainting until it is True again.</summary>
        Public Property Redraw() As Boolean
            Get
                Return m_Redraw
            End Get
            Set(ByVal value As Boolean)
                m_Redraw = value
                LayoutChanged()
            End Set
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(ByVal value As Object)
                SetData(row, col, value, False)
                RaiseEvent CellChanged(Me, New RowColEventArgs())
            End Set
        End Property

        ''' <summary>
        ''' The program passes column numbers as text here (Cols.IndexOf("Qty").ToString); a
        ''' column name is looked up first, then the text is read as a number.
        ''' </summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As String) As Object
            Get
                Return Item(row, m_Cols.Resolve(col))
            End Get
            Set(ByVal value As Object)
                Item(row, m_Cols.Resolve(col)) = value
            End Set
        End Property

        ''' <summary>
        ''' A DataTable (or a DataSet, whose first table is shown). The grid follows the table's
        ''' DefaultView: its filter and sort decide the rows. The fixed columns stay in front of
        ''' the table's columns. Nothing unbinds: the columns stay, the data rows go.
        ''' </summary>
        Public Property DataSource() As Object
            Get
                Return m_DataSource
            End Get
            Set(ByVal value As Object)
                m_DataSource = value
                Dim table As DataTable = TryCast(value, DataTable)
                If TypeOf value Is DataSet Then table = DirectCast(value, DataSet).Tables(0)
                m_View = Nothing
                For Each c As Column In m_Cols.List
                    c.Field = Nothing
                Next
                m_Rows.SetCount(m_Rows.Fixed)
                If table IsNot Nothing Then
                    m_Cols.List.RemoveRange(FixedCols, m_Cols.Count - FixedCols)
                    While m_Cols.Count < m_Cols.Fixed
                        m_Cols.List.Add(New Column(Me))
                    End While
                    For Each dc As DataColumn In table.Columns
                        Dim c As New Column(Me) With {.Name = dc.ColumnName, .Caption = dc.Caption, .DataType = dc.DataType}
                        c.Field = dc
                        m_Cols.List.Add(c)
                    Next
                    m_View = table.DefaultView
                    LoadRows()
                End If
                Dim r As Integer = m_Row, c0 As Integer = m_Col
                m_Row = -1 : m_Col = -1
                FixCursor()
                Dim r1 As Integer = m_Row, c1 As Integer = m_Col
                m_Row = r : m_Col = c0
                MoveCursor(r1, c1)
                LayoutChanged()
            End Set
        End Property

        ''' <summary>The cells last selected with Select, else those the user selected, else the cursor cell.</summary>
        Public ReadOnly Property Selection() As CellRange
            Get
                If m_Selection IsNot Nothing Then Return m_Selection
                Dim cells As List(Of DataGridViewCell) = m_Grid.SelectedCells.Cast(Of DataGridViewCell)().ToList()
                If cells.Count = 0 Then Return New CellRange(Me, m_Row, m_Col, m_Row, m_Col)
                Return New CellRange(Me, cells.Min(Function(x) x.RowIndex) + m_Rows.Fixed, cells.Min(Function(x) x.ColumnIndex),
                                     cells.Max(Function(x) x.RowIndex) + m_Rows.Fixed, cells.Max(Function(x) x.ColumnIndex))
            End Get
        End Property

        ''' <summary>Selects the cells from (row1, col1) to (row2, col2) and puts the cursor on the first, in view.</summary>
        Public Overloads Sub [Select](ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal show As Boolean)
            MoveCursor(row1, col1)
            m_Selection = New CellRange(Me, row1, col1, row2, col2)
            LayoutChanged()
        End Sub

        Public Function GetCellRange(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        ''' <summary>
        ''' Sorts the data rows by a column. A bound column sorts the DataView (so a later filter
        ''' keeps the order); other columns reorder the grid's rows. Fixed cells keep their places.
        ''' </summary>
        Public Sub Sort(ByVal flags As SortFlags, ByVal col As Integer)
            Dim column As Column = m_Cols(col)
            Dim descending As Boolean = flags = SortFlags.Descending
            If m_View IsNot Nothing AndAlso column.Field IsNot Nothing Then
                m_View.Sort = "[" & column.Field.ColumnName.Replace("]", "\]") & "]" & If(descending, " DESC", " ASC")
                Return
            End If
            Dim byValue As IComparer(Of Object) = Comparer(Of Object).Create(AddressOf CompareValues)
            Dim data As IEnumerable(Of Row) = m_Rows.List.Skip(m_Rows.Fixed)
            data = If(descending, data.OrderByDescending(Function(x) GetData(x.Index, col), byValue), data.OrderBy(Function(x) GetData(x.Index, col), byValue)).ToList()
            m_Rows.List.RemoveRange(m_Rows.Fixed, m_Rows.Count - m_Rows.Fixed)
            m_Rows.List.AddRange(data)
            m_Rows.Renumber()
            LayoutChanged()
        End Sub

        ''' <summary>Fits every row's height to its text.</summary>
        Public Sub AutoSizeRows()
            AutoSizeRows(0, 0, m_Rows.Count - 1, m_Cols.Count - 1, 0, AutoSizeFlags.SameSize)
        End Sub

        ''' <summary>Fits the heights of rows row1 to row2 to the text of columns col1 to col2, plus extraSpace.</summary>
        Public Sub AutoSizeRows(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal extraSpace As Integer, ByVal flags As AutoSizeFlags)
            For r As Integer = Math.Max(0, row1) To Math.Min(row2, m_Rows.Count - 1)
                Dim h As Integer = Font.Height
                For c As Integer = Math.Max(0, col1) To Math.Min(col2, m_Cols.Count - 1)
                    If Not m_Cols(c).Visible Then Continue For
                    Dim st As CellStyle = StyleAt(r, c)
                    Dim wrap As TextFormatFlags = If(st.WordWrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
                    h = Math.Max(h, TextRenderer.MeasureText(GetText(r, c), If(st.Font, Font), New Size(m_Cols(c).Width, 0), wrap).Height)
                Next
                m_Rows(r).Height = h + 4 + extraSpace
            Next
            LayoutChanged()
        End Sub

        ''' <summary>Fits the widths of columns col1 to col2 to the text of rows row1 to row2, plus extraSpace.</summary>
        Public Sub AutoSizeCols(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal extraSpace As Integer, ByVal flags As AutoSizeFlags)
            For c As Integer = Math.Max(0, col1) To Math.Min(col2, m_Cols.Count - 1)
                Dim w As Integer = 0
                For r As Integer = Math.Max(0, row1) To Math.Min(row2, m_Rows.Count - 1)
                    w = Math.Max(w, TextRenderer.MeasureText(GetText(r, c), If(StyleAt(r, c).Font, Font)).Width)
                Next
                m_Cols(c).Width = w + extraSpace
            Next
        End Sub

        ''' <summary>Empties every unbound cell and caption and drops the row and cell styles; bound data stays in its table.</summary>
        Public Sub Clear()
            For Each r As Row In m_Rows.List
                r.Values.Clear()
                r.CellStyles = Nothing
                r.Style = Nothing
                r.Height = -1
            Next
            For Each c As Column In m_Cols.List
                c.Caption = ""
            Next
            LayoutChanged()
        End Sub

        ''' <summary>
        ''' Writes the cells, as shown, to a comma-separated text file (the program saves ".csv"
        ''' files through this); a CSV file has no sheets, so sheetName has nowhere to go.
        ''' </summary>
        Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String, ByVal flags As FileFlags)
            Dim fixedToo As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim visibleOnly As Boolean = (flags And FileFlags.VisibleOnly) <> 0
            Using w As New StreamWriter(fileName, False, Encoding.UTF8)
                For r As Integer = If(fixedToo, 0, m_Rows.Fixed) To m_Rows.Count - 1
                    Dim cells As New List(Of String)
                    For c As Integer = If(fixedToo, 0, FixedCols) To m_Cols.Count - 1
                        If visibleOnly AndAlso Not m_Cols(c).Visible Then Continue For
                        Dim t As String = GetText(r, c)
                        If t.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then t = """" & t.Replace("""", """""") & """"
                        cells.Add(t)
                    Next
                    w.WriteLine(String.Join(",", cells))
                Next
            End Using
        End Sub

        ''' <summary>Saves the columns (name, caption, type, width, visibility, editing, format) and the cell contents to a file LoadGrid reads.</summary>
        Public Sub SaveGrid(ByVal fileName As String, ByVal fileFormat As FileFormatEnum, ByVal flags As FileFlags)
            Dim fixedToo As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim n As Integer = m_Cols.Count
            Dim names(n - 1), captions(n - 1), types(n - 1), formats(n - 1) As String
            Dim widths(n - 1) As Integer
            Dim shown(n - 1), editing(n - 1) As Boolean
            Dim cells(m_Rows.Count - 1, n - 1) As Object
            For c As Integer = 0 To n - 1
                Dim col As Column = m_Cols(c)
                names(c) = col.Name
                captions(c) = If(fixedToo, col.Caption, "")
                types(c) = If(col.DataType Is Nothing, Nothing, col.DataType.AssemblyQualifiedName)
                formats(c) = If(col.m_Style Is Nothing, Nothing, col.m_Style.Format)
                widths(c) = col.Width
                shown(c) = col.Visible
                editing(c) = col.AllowEditing
                For r As Integer = m_Rows.Fixed To m_Rows.Count - 1
                    If fixedToo OrElse c >= FixedCols Then cells(r, c) = GetData(r, c)
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create)
                Call New BinaryFormatter().Serialize(fs, New Object() {m_Cols.Fixed, names, captions, types, formats, widths, shown, editing, cells})
            End Using
        End Sub

        ''' <summary>Replaces the grid's columns and cells with a file SaveGrid wrote; the grid is unbound afterwards.</summary>
        Public Sub LoadGrid(ByVal fileName As String, ByVal fileFormat As FileFormatEnum, ByVal flags As FileFlags)
            Dim data As Object()
            Using fs As New FileStream(fileName, FileMode.Open)
                data = DirectCast(New BinaryFormatter().Deserialize(fs), Object())
            End Using
            Dim names As String() = DirectCast(data(1), String()), captions As String() = DirectCast(data(2), String())
            Dim types As String() = DirectCast(data(3), String()), formats As String() = DirectCast(data(4), String())
            Dim widths As Integer() = DirectCast(data(5), Integer())
            Dim shown As Boolean() = DirectCast(data(6), Boolean()), editing As Boolean() = DirectCast(data(7), Boolean())
            Dim cells As Object(,) = DirectCast(data(8), Object(,))
            DataSource = Nothing
            m_Cols.List.Clear()
            m_Cols.Fixed = CInt(data(0))
            For c As Integer = 0 To names.Length - 1
                Dim col As New Column(Me) With {.Name = names(c), .Caption = captions(c), .Width = widths(c), .Visible = shown(c), .AllowEditing = editing(c)}
                If types(c) IsNot Nothing Then col.DataType = Type.GetType(types(c))
                If formats(c) IsNot Nothing Then col.Format = formats(c)
                m_Cols.List.Add(col)
            Next
            m_Rows.SetCount(0)
            m_Rows.SetCount(cells.GetLength(0))
            For r As Integer = m_Rows.Fixed To m_Rows.Count - 1
                For c As Integer = 0 To names.Length - 1
                    If cells(r, c) IsNot Nothing Then m_Rows(r).Values(m_Cols(c)) = cells(r, c)
                Next
            Next
            StructureChanged()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_Init = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            FixCursor()
            m_Init = False
            LayoutChanged()
        End Sub

        Public Overrides Sub Refresh()
            SyncView()
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            SyncView()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not m_Grid.Focused Then m_Grid.Focus()
        End Sub

        ' ---- the model ----

        Friend ReadOnly Property FixedCols() As Integer
            Get
                Return Math.Min(m_Cols.Fixed, m_Cols.Count)
            End Get
        End Property

        ''' <summary>
        ''' Rows.DefaultSize, or taller when the grid's font needs it: the inner grid draws no
        ''' text at all in a cell lower than the text's drawn height plus 4, which can exceed
        ''' Font.Height (8.25pt Microsoft Sans Serif: 13, drawn 14).
        ''' </summary>
        Friend ReadOnly Property DefaultRowHeight() As Integer
            Get
                Return Math.Max(m_Rows.DefaultSize, Math.Max(Font.Height, TextRenderer.MeasureText("Ag", Font).Height) + 4)
            End Get
        End Property

        Friend Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
            Dim r As Row = m_Rows(row)
            Dim c As Column = m_Cols(col)
            If row < m_Rows.Fixed Then Return c.Caption
            If r.DataRow IsNot Nothing AndAlso c.Field IsNot Nothing Then Return r.DataRow(c.Field)
            Dim v As Object = Nothing
            r.Values.TryGetValue(c, v)
            Return v
        End Function

        ''' <summary>
        ''' Stores a cell: a caption in row 0, the table's field in a bound cell, else the value,
        ''' turned into the column's DataType where it can be. The program also keeps text such
        ''' as "" or "1" in typed columns, which stays as given; an edit the type refuses throws.
        ''' </summary>
        Friend Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object, ByVal fromEditor As Boolean)
            Dim r As Row = m_Rows(row)
            Dim c As Column = m_Cols(col)
            If IsDBNull(value) Then value = Nothing
            If row < m_Rows.Fixed Then
                c.Caption = If(value Is Nothing, "", value.ToString())
            ElseIf r.DataRow IsNot Nothing AndAlso c.Field IsNot Nothing Then
                r.DataRow(c.Field) = If(value, DBNull.Value)
            Else
                If value IsNot Nothing AndAlso c.DataType IsNot Nothing Then
                    Try
                        value = Convert.ChangeType(value, c.DataType)
                    Catch ex As Exception When Not fromEditor AndAlso (TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException)
                    End Try
                End If
                r.Values(c) = value
            End If
            LayoutChanged()
        End Sub

        ''' <summary>A cell's text as shown: its value in the cell's format.</summary>
        Friend Function GetText(ByVal row As Integer, ByVal col As Integer) As String
            Return FormatValue(GetData(row, col), StyleAt(row, col).Format)
        End Function

        Private Shared Function FormatValue(ByVal v As Object, ByVal fmt As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If Not String.IsNullOrEmpty(fmt) AndAlso TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(fmt, Nothing)
            Return v.ToString()
        End Function

        ''' <summary>The settings a cell shows: Normal or Fixed, then its column's, row's and own style.</summary>
        Private Function StyleAt(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Dim st As New CellStyle(Nothing)
            st.MergeFrom(If(row < m_Rows.Fixed OrElse col < FixedCols, m_Styles.Fixed, m_Styles.Normal))
            Dim c As Column = m_Cols(col)
            Dim r As Row = m_Rows(row)
            st.MergeFrom(c.m_Style)
            st.MergeFrom(r.Style)
            Dim own As CellStyle = Nothing
            If r.CellStyles IsNot Nothing AndAlso r.CellStyles.TryGetValue(c, own) Then st.MergeFrom(own)
            Return st
        End Function

        Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            Dim aNull As Boolean = a Is Nothing OrElse IsDBNull(a), bNull As Boolean = b Is Nothing OrElse IsDBNull(b)
            If aNull OrElse bNull Then Return If(aNull, 0, 1) - If(bNull, 0, 1)
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return DirectCast(a, IComparable).CompareTo(b)
            Dim x, y As Double
            If Double.TryParse(a.ToString(), x) AndAlso Double.TryParse(b.ToString(), y) Then Return x.CompareTo(y)
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
        End Function

        ''' <summary>Puts one grid row after the fixed rows for each row of the view; rows that stay keep their unbound cells.</summary>
        Private Sub LoadRows()
            m_Rows.SetCount(m_Rows.Fixed + m_View.Count)
            For i As Integer = 0 To m_View.Count - 1
                m_Rows(m_Rows.Fixed + i).DataRow = m_View(i).Row
            Next
        End Sub

        Private Sub m_View_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles m_View.ListChanged
            If e.ListChangedType = ListChangedType.ItemChanged Then
                LayoutChanged()
            Else
                LoadRows()
                StructureChanged()
            End If
        End Sub

        ''' <summary>After rows or columns come or go: the cursor stays inside the grid, on a data cell if there is one.</summary>
        Friend Sub StructureChanged()
            FixCursor()
            LayoutChanged()
        End Sub

        Private Sub FixCursor()
            Dim r As Integer = Math.Min(m_Row, m_Rows.Count - 1)
            Dim c As Integer = Math.Min(m_Col, m_Cols.Count - 1)
            If r < m_Rows.Fixed AndAlso m_Rows.Count > m_Rows.Fixed Then r = m_Rows.Fixed
            If c < FixedCols AndAlso m_Cols.Count > FixedCols Then c = FixedCols
            MoveCursor(r, c)
        End Sub

        ''' <summary>Moves the cursor and raises RowColChange, EnterCell and AfterRowColChange (not while the designer sets the grid up).</summary>
        Private Sub MoveCursor(ByVal r As Integer, ByVal c As Integer)
            If r = m_Row AndAlso c = m_Col Then Return
            m_Row = r
            m_Col = c
            m_Selection = Nothing
            LayoutChanged()
            If m_Init Then Return
            RaiseEvent RowColChange(Me, EventArgs.Empty)
            RaiseEvent EnterCell(Me, EventArgs.Empty)
            RaiseEvent AfterRowColChange(Me, New RangeEventArgs())
        End Sub

        ''' <summary>Enter, after ending an edit: KeyActionEnter says where the cursor goes.</summary>
        Private Sub EnterKey()
            If m_Grid.IsCurrentCellInEditMode Then m_Grid.EndEdit()
            If m_Row < 0 OrElse m_Col < 0 Then Return
            If KeyActionEnter = KeyActionEnum.MoveDown AndAlso m_Row < m_Rows.Count - 1 Then MoveCursor(m_Row + 1, m_Col)
            If KeyActionEnter = KeyActionEnum.MoveAcross Then
                Dim c As Integer = NextVisibleCol(m_Col)
                If c >= 0 Then
                    MoveCursor(m_Row, c)
                ElseIf m_Row < m_Rows.Count - 1 AndAlso NextVisibleCol(FixedCols - 1) >= 0 Then
                    MoveCursor(m_Row + 1, NextVisibleCol(FixedCols - 1))
                End If
            End If
            SyncView()
        End Sub

        Private Function NextVisibleCol(ByVal c As Integer) As Integer
            For i As Integer = c + 1 To m_Cols.Count - 1
                If m_Cols(i).Visible Then Return i
            Next
            Return -1
        End Function

        ' ---- the view ----

        ''' <summary>Something shown changed: the inner grid is brought up to date once the current message is done.</summary>
        Friend Sub LayoutChanged()
            If m_SyncPosted OrElse m_Grid Is Nothing OrElse Not IsHandleCreated Then Return
            m_SyncPosted = True
            BeginInvoke(New MethodInvoker(AddressOf SyncView))
        End Sub

        ''' <summary>Brings the inner DataGridView in line with the model: columns, row count and heights, header, cursor and selection.</summary>
        Private Sub SyncView()
            m_SyncPosted = False
            If m_Init OrElse Not m_Redraw OrElse IsDisposed Then Return
            m_Syncing = True
            Try
                SyncColumns()
                Dim h As Integer = DefaultRowHeight
                Dim n As Integer = If(m_Cols.Count = 0, 0, Math.Max(0, m_Rows.Count - m_Rows.Fixed))
                m_Grid.RowTemplate.Height = h
                If m_Grid.RowCount <> n Then m_Grid.RowCount = n
                For i As Integer = 0 To n - 1
                    Dim rh As Integer = m_Rows(i + m_Rows.Fixed).Height
                    If rh < 0 Then rh = h
                    If m_Grid.Rows(i).Height <> Math.Max(2, rh) Then m_Grid.Rows(i).Height = Math.Max(2, rh)
                Next
                Dim head As New CellStyle(Nothing)
                head.MergeFrom(m_Styles.Fixed)
                If m_Rows.Count > 0 Then head.MergeFrom(m_Rows(0).Style)
                With m_Grid.ColumnHeadersDefaultCellStyle
                    If .BackColor <> head.BackColor Then .BackColor = head.BackColor : .SelectionBackColor = head.BackColor
                    If .ForeColor <> head.ForeColor Then .ForeColor = head.ForeColor : .SelectionForeColor = head.ForeColor
                    If .Font IsNot If(head.Font, Font) Then .Font = If(head.Font, Font)
                End With
                If m_Grid.DefaultCellStyle.Font IsNot Font Then m_Grid.DefaultCellStyle.Font = Font
                m_Grid.ColumnHeadersVisible = m_Rows.Count > 0 AndAlso m_Cols.Count > 0
                m_Grid.ColumnHeadersHeight = Math.Max(4, If(m_Rows.Count > 0, m_Rows(0).HeightDisplay, h))
                Dim mode As DataGridViewSelectionMode = If(m_SelectionMode = SelectionModeEnum.ByRow, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
                If m_Grid.SelectionMode <> mode Then m_Grid.SelectionMode = mode
                If m_Row >= m_Rows.Fixed AndAlso m_Row < m_Rows.Count AndAlso m_Col >= 0 AndAlso m_Col < m_Cols.Count AndAlso m_Cols(m_Col).Visible Then
                    If m_Grid.CurrentCellAddress <> New Point(m_Col, m_Row - m_Rows.Fixed) Then m_Grid.CurrentCell = m_Grid(m_Col, m_Row - m_Rows.Fixed)
                ElseIf m_Grid.CurrentCell IsNot Nothing Then
                    m_Grid.CurrentCell = Nothing
                End If
                If m_Selection IsNot Nothing Then
                    m_Grid.ClearSelection()
                    For r As Integer = Math.Max(m_Selection.Row1, m_Rows.Fixed) To Math.Min(m_Selection.Row2, m_Rows.Count - 1)
                        For c As Integer = Math.Max(m_Selection.Col1, 0) To Math.Min(m_Selection.Col2, m_Cols.Count - 1)
                            m_Grid(c, r - m_Rows.Fixed).Selected = True
                        Next
                    Next
                End If
            Finally
                m_Syncing = False
            End Try
            m_Grid.Invalidate()
        End Sub

        ''' <summary>One DataGridView column per grid column: check boxes for Boolean columns, a list for a ComboList, else text.</summary>
        Private Sub SyncColumns()
            Dim widths(m_Cols.Count - 1) As Integer
            Dim last As Integer = -1, total As Integer = 0
            For c As Integer = 0 To m_Cols.Count - 1
                widths(c) = Math.Max(2, m_Cols(c).Width)
                If m_Cols(c).Visible Then last = c : total += widths(c)
            Next
            If m_ExtendLastCol AndAlso last >= 0 Then
                Dim room As Integer = m_Grid.ClientSize.Width - 2 - total - If(m_Grid.VerticalScrollVisible, SystemInformation.VerticalScrollBarWidth, 0)
                If room > 0 Then widths(last) += room
            End If
            While m_Grid.Columns.Count > m_Cols.Count
                m_Grid.Columns.RemoveAt(m_Grid.Columns.Count - 1)
            End While
            For c As Integer = 0 To m_Cols.Count - 1
                Dim col As Column = m_Cols(c)
                Dim isFixed As Boolean = c < FixedCols
                Dim choices As String() = If(isFixed, Nothing, col.Choices)
                Dim kind As Type = GetType(DataGridViewTextBoxColumn)
                If choices IsNot Nothing Then
                    kind = GetType(DataGridViewComboBoxColumn)
                ElseIf Not isFixed AndAlso col.DataType Is GetType(Boolean) Then
                    kind = GetType(DataGridViewCheckBoxColumn)
                End If
                Dim gc As DataGridViewColumn = If(c < m_Grid.Columns.Count, m_Grid.Columns(c), Nothing)
                Dim combo As DataGridViewComboBoxColumn = TryCast(gc, DataGridViewComboBoxColumn)
                If gc Is Nothing OrElse gc.GetType() IsNot kind OrElse (combo IsNot Nothing AndAlso Not combo.Items.Cast(Of Object)().SequenceEqual(choices)) Then
                    Dim fresh As DataGridViewColumn = DirectCast(Activator.CreateInstance(kind), DataGridViewColumn)
                    fresh.SortMode = DataGridViewColumnSortMode.NotSortable
                    fresh.MinimumWidth = 2
                    If kind IsNot GetType(DataGridViewCheckBoxColumn) Then fresh.ValueType = GetType(Object)
                    If choices IsNot Nothing Then DirectCast(fresh, DataGridViewComboBoxColumn).Items.AddRange(choices)
                    If gc IsNot Nothing Then m_Grid.Columns.RemoveAt(c)
                    m_Grid.Columns.Insert(c, fresh)
                    gc = fresh
                End If
                If gc.HeaderText <> col.Caption Then gc.HeaderText = col.Caption
                gc.Visible = col.Visible
                gc.ReadOnly = isFixed OrElse Not m_AllowEditing OrElse Not col.AllowEditing
                gc.Frozen = isFixed
                If gc.Width <> widths(c) Then gc.Width = widths(c)
            Next
        End Sub

        Private Sub m_Grid_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles m_Grid.CellValueNeeded
            Dim r As Integer = e.RowIndex + m_Rows.Fixed
            If r >= m_Rows.Count OrElse e.ColumnIndex >= m_Cols.Count Then Return
            Dim v As Object = GetData(r, e.ColumnIndex)
            If TypeOf m_Grid.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then v = IsTrue(v)
            e.Value = v
        End Sub

        ''' <summary>A tick for True and for the text "True" or "1", as the program stores ticks both ways.</summary>
        Private Shared Function IsTrue(ByVal v As Object) As Boolean
            Try
                Return v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CBool(v)
            Catch ex As InvalidCastException
                Return False
            End Try
        End Function

        Private Sub m_Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles m_Grid.CellFormatting
            Dim r As Integer = e.RowIndex + m_Rows.Fixed
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse r >= m_Rows.Count OrElse e.ColumnIndex >= m_Cols.Count Then Return
            Dim st As CellStyle = StyleAt(r, e.ColumnIndex)
            If Not st.BackColor.IsEmpty Then e.CellStyle.BackColor = st.BackColor
            If Not st.ForeColor.IsEmpty Then e.CellStyle.ForeColor = st.ForeColor
            If st.Font IsNot Nothing Then e.CellStyle.Font = st.Font
            If st.WordWrapSet.HasValue Then e.CellStyle.WrapMode = If(st.WordWrap, DataGridViewTriState.True, DataGridViewTriState.False)
            If TypeOf m_Grid.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then Return
            e.Value = FormatValue(e.Value, st.Format)
            e.FormattingApplied = True
        End Sub

        ''' <summary>A finished edit: the value goes into the cell (or is refused by the column's type), then CellChanged and AfterEdit.</summary>
        Private Sub m_Grid_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles m_Grid.CellValuePushed
            Try
                SetData(e.RowIndex + m_Rows.Fixed, e.ColumnIndex, e.Value, True)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
                Return
            End Try
            RaiseEvent CellChanged(Me, New RowColEventArgs())
            RaiseEvent AfterEdit(Me, New RowColEventArgs())
        End Sub

        Private Sub m_Grid_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Grid.CurrentCellDirtyStateChanged
            ' A tick counts as soon as it is clicked.
            If m_Grid.IsCurrentCellDirty AndAlso TypeOf m_Grid.CurrentCell Is DataGridViewCheckBoxCell Then m_Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub m_Grid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles m_Grid.DataError
            ' A list cell whose value is not among its choices shows the value as it is.
            e.ThrowException = False
        End Sub

        ''' <summary>The user moved the inner grid's current cell; a move the DataGridView makes by itself is put back.</summary>
        Private Sub m_Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Grid.CurrentCellChanged
            If m_Syncing Then Return
            If m_Grid.UserInput = 0 OrElse m_Grid.CurrentCell Is Nothing Then
                LayoutChanged()
            Else
                MoveCursor(m_Grid.CurrentCell.RowIndex + m_Rows.Fixed, m_Grid.CurrentCell.ColumnIndex)
            End If
        End Sub

        Private Sub m_Grid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Grid.SelectionChanged
            If Not m_Syncing Then m_Selection = Nothing
        End Sub

        Private Sub m_Grid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles m_Grid.EditingControlShowing
            RemoveHandler e.Control.KeyPress, AddressOf Editor_KeyPress
            AddHandler e.Control.KeyPress, AddressOf Editor_KeyPress
        End Sub

        Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            RaiseEvent KeyPressEdit(Me, New KeyPressEditEventArgs())
        End Sub

        Private Sub m_Grid_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Grid.SizeChanged
            LayoutChanged()
        End Sub

        ' The user's keys, clicks and focus on the inner grid are the grid's own.
        Private Sub m_Grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_Grid.KeyDown
            OnKeyDown(e)
        End Sub

        Private Sub m_Grid_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_Grid.KeyUp
            OnKeyUp(e)
        End Sub

        Private Sub m_Grid_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles m_Grid.KeyPress
            OnKeyPress(e)
        End Sub

        Private Sub m_Grid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_Grid.Click
            OnClick(e)
        End Sub

        Private Sub m_Grid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Grid.DoubleClick
            OnDoubleClick(e)
        End Sub

        Private Sub m_Grid_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_Grid.GotFocus
            OnGotFocus(e)
        End Sub

        ''' <summary>The inner DataGridView; Enter goes to the grid's KeyActionEnter.</summary>
        Private Class GridView
            Inherits DataGridView

            Private ReadOnly m_Owner As C1FlexGrid

            Public Sub New(ByVal owner As C1FlexGrid)
                m_Owner = owner
                Dock = DockStyle.Fill
                VirtualMode = True
                AllowUserToAddRows = False
                AllowUserToDeleteRows = False
                AllowUserToOrderColumns = False
                RowHeadersVisible = False
                EnableHeadersVisualStyles = False
                ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                DoubleBuffered = True
            End Sub

            ''' <summary>Above 0 while a mouse press or key of the user is being handled.</summary>
            Friend UserInput As Integer

            Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
                UserInput += 1
                Try
                    MyBase.OnMouseDown(e)
                Finally
                    UserInput -= 1
                End Try
            End Sub

            Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
                MyBase.OnMouseUp(e)
                ' A click on a tick box changes it in the cell's editor; the change is stored at once.
                If TypeOf CurrentCell Is DataGridViewCheckBoxCell AndAlso IsCurrentCellInEditMode Then EndEdit()
            End Sub

            Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
                UserInput += 1
                Try
                    MyBase.OnKeyDown(e)
                Finally
                    UserInput -= 1
                End Try
            End Sub

            Friend ReadOnly Property VerticalScrollVisible() As Boolean
                Get
                    Return VerticalScrollBar.Visible
                End Get
            End Property

            ' Enter reaches KeyDown and KeyPress like any other key, then moves the cursor.
            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                If keyData = Keys.Enter Then Return True
                Return MyBase.IsInputKey(keyData)
            End Function

            Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
                If keyData = Keys.Enter Then m_Owner.EnterKey() : Return True
                UserInput += 1
                Try
                    Return MyBase.ProcessDialogKey(keyData)
                Finally
                    UserInput -= 1
                End Try
            End Function

            Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
                If e.KeyData = Keys.Enter Then m_Owner.EnterKey() : Return True
                Return MyBase.ProcessDataGridViewKey(e)
            End Function
        End Class

    End Class

End Namespace
