' Stand-in for the ComponentOne C1FlexGrid control, which no package registry here serves: a small
' grid with only the members the program calls or its designers set. Columns come from the
' designer's ColumnInfo string and styles from its CellStyleCollection string; cells hold any
' object; the grid paints itself, edits in a text box, sorts, collapses tree nodes and prints.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        FixedSingle
        Fixed3D
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid

    Public Enum AllowDraggingEnum
        None
    End Enum
    Public Enum AllowResizingEnum
        None
        Both
    End Enum
    Public Enum AllowSortingEnum
        None
    End Enum
    Public Enum AllowMergingEnum
        None
        FixedOnly
    End Enum
    Public Enum EditFlags
        None
    End Enum
    Public Enum FocusRectEnum
        None
    End Enum
    Public Enum HighLightEnum
        Never
    End Enum
    Public Enum KeyActionEnum
        None
    End Enum
    Public Enum SelectionModeEnum
        Cell
    End Enum
    <Flags()> Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        ButtonBar = 4
        LightLines = 8
        Complete = 15
    End Enum
    <Flags()> Public Enum SortFlags
        None = 0
        Descending = 2
    End Enum
    <Flags()> Public Enum ClearFlags
        UserData = 4
    End Enum
    Public Enum CellStyleEnum
        Normal
        Alternate
        Fixed
        Subtotal0
        Subtotal1
        Subtotal2
    End Enum
    <Flags()> Public Enum StyleElementFlags
        None = 0
        Font = 1
        BackColor = 2
        ForeColor = 4
    End Enum
    <Flags()> Public Enum PrintGridFlags
        FitToPageWidth = 1
        ShowPreviewDialog = 2
        ShowPrintDialog = 4
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class
    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Cancel As Boolean
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class
    Public Class RangeEventArgs
        Inherits EventArgs
        Public Cancel As Boolean
    End Class
    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Public Cancel As Boolean
    End Class

    Public Class CellStyle
        Public DefinedElements As StyleElementFlags
        Private myFont As Font
        Private myBackColor As Color
        Private myForeColor As Color

        Public Property Font() As Font
            Get
                Return myFont
            End Get
            Set(ByVal value As Font)
                myFont = value
                DefinedElements = DefinedElements Or StyleElementFlags.Font
            End Set
        End Property
        Public Property BackColor() As Color
            Get
                Return myBackColor
            End Get
            Set(ByVal value As Color)
                myBackColor = value
                DefinedElements = DefinedElements Or StyleElementFlags.BackColor
            End Set
        End Property
        Public Property ForeColor() As Color
            Get
                Return myForeColor
            End Get
            Set(ByVal value As Color)
                myForeColor = value
                DefinedElements = DefinedElements Or StyleElementFlags.ForeColor
            End Set
        End Property

        ''' <summary>
        ''' Lays the elements this style defines over a copy of the given one.
        ''' </summary>
        Friend Function Over(ByVal under As CellStyle) As CellStyle
            Dim result As CellStyle = CType(under.MemberwiseClone, CellStyle)
            If (DefinedElements And StyleElementFlags.Font) <> 0 Then result.Font = myFont
            If (DefinedElements And StyleElementFlags.BackColor) <> 0 Then result.BackColor = myBackColor
            If (DefinedElements And StyleElementFlags.ForeColor) <> 0 Then result.ForeColor = myForeColor
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Parses entries "Name{Key:Value;...}" separated by tabs; the keys Font, BackColor and
    ''' ForeColor are kept, colors given by name or as "R, G, B".
    ''' </summary>
    Public Class CellStyleCollection
        Private ReadOnly myStyles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal definition As String)
            For Each entry As String In definition.Split(ControlChars.Tab)
                Dim open As Integer = entry.IndexOf("{"c)
                If open < 1 Then Continue For
                Dim style As CellStyle = Add(entry.Substring(0, open).Trim)
                For Each pair As String In entry.Substring(open + 1).TrimEnd("}"c).Split(";"c)
                    Dim colon As Integer = pair.IndexOf(":"c)
                    If colon < 0 Then Continue For
                    Dim value As String = pair.Substring(colon + 1).Trim
                    ' Keys other than Font, BackColor and ForeColor are dropped here, while
                    ' C1FlexGrid reads every style element in the string, such as TextAlign,
                    ' Border and Margins.
                    Select Case pair.Substring(0, colon).Trim
                        Case "Font"
                            style.Font = CType(New FontConverter().ConvertFromInvariantString(value), Font)
                        Case "BackColor"
                            style.BackColor = ParseColor(value)
                        Case "ForeColor"
                            style.ForeColor = ParseColor(value)
                    End Select
                Next
            Next
        End Sub

        Private Shared Function ParseColor(ByVal value As String) As Color
            Dim parts As String() = value.Split(","c)
            If parts.Length = 3 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
            Return Color.FromName(value)
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As CellStyle
            Get
                Dim style As CellStyle = Nothing
                myStyles.TryGetValue(name, style)
                Return style
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal style As CellStyleEnum) As CellStyle
            Get
                Return Item(style.ToString)
            End Get
        End Property
        Public Function Add(ByVal name As String) As CellStyle
            Add = New CellStyle
            myStyles(name) = Add
        End Function
    End Class

    Public Class Column
        Private ReadOnly myGrid As C1FlexGrid
        Public Name As String = ""
        Public Visible As Boolean = True
        Public AllowEditing As Boolean = True
        Public Width As Integer
        Public Sort As SortFlags

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal width As Integer)
            myGrid = grid
            Me.Width = width
        End Sub
        Public ReadOnly Property Index() As Integer
            Get
                Return myGrid.Cols.List.IndexOf(Me)
            End Get
        End Property
        ''' <summary>
        ''' The caption is the text of the first fixed row.
        ''' </summary>
        Public Property Caption() As String
            Get
                Return CStr(myGrid.GetData(0, Index))
            End Get
            Set(ByVal value As String)
                myGrid.SetData(0, Index, value)
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Friend ReadOnly List As New List(Of Column)
        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal name As String) As Column
            Get
                Return List.Find(Function(c) c.Name = name)
            End Get
        End Property
    End Class

    Public Class Node
        Private ReadOnly myRow As Row
        Public Level As Integer
        Friend Sub New(ByVal row As Row)
            myRow = row
        End Sub
        Public Property Expanded() As Boolean
            Get
                Return myRow.myExpanded
            End Get
            Set(ByVal value As Boolean)
                myRow.myExpanded = value
                myRow.myGrid.Invalidate()
            End Set
        End Property
    End Class

    Public Class Row
        Friend ReadOnly myGrid As C1FlexGrid
        Friend myExpanded As Boolean = True
        Friend ReadOnly Data As New Dictionary(Of Integer, Object)
        Friend ReadOnly CellStyles As New Dictionary(Of Integer, CellStyle)
        Public Style As CellStyle
        Public AllowMerging As Boolean
        Public IsNode As Boolean
        Public ReadOnly Node As Node

        Friend Sub New(ByVal grid As C1FlexGrid)
            myGrid = grid
            Node = New Node(Me)
        End Sub
        Public ReadOnly Property Index() As Integer
            Get
                Return myGrid.Rows.List.IndexOf(Me)
            End Get
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly myGrid As C1FlexGrid
        Friend ReadOnly List As New List(Of Row)
        Public Fixed As Integer = 1
        Public DefaultSize As Integer = 18
        ''' <summary>
        ''' MaxSize and MinSize are only stored, and every row is drawn DefaultSize high, while
        ''' C1FlexGrid keeps each row's height within these limits.
        ''' </summary>
        Public MaxSize As Integer
        Public MinSize As Integer

        Friend Sub New(ByVal grid As C1FlexGrid)
            myGrid = grid
            List.Add(New Row(grid))
        End Sub
        ''' <summary>
        ''' Setting a smaller count drops the rows at the end; a larger one adds empty rows.
        ''' </summary>
        Public Property Count() As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                While List.Count > value
                    List.RemoveAt(List.Count - 1)
                End While
                While List.Count < value
                    List.Add(New Row(myGrid))
                End While
                myGrid.RowsChanged()
            End Set
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return List(index)
            End Get
        End Property
        Public Function Insert(ByVal index As Integer) As Row
            Insert = New Row(myGrid)
            List.Insert(index, Insert)
            myGrid.RowsChanged()
        End Function
        Public Sub RemoveRange(ByVal index As Integer, ByVal count As Integer)
            List.RemoveRange(index, count)
            myGrid.RowsChanged()
        End Sub
    End Class

    Public Class GridTree
        Private ReadOnly myGrid As C1FlexGrid
        Public Column As Integer
        Public LineColor As Color
        Public LineStyle As Drawing2D.DashStyle
        Public Style As TreeStyleFlags
        Friend Sub New(ByVal grid As C1FlexGrid)
            myGrid = grid
        End Sub
        ''' <summary>
        ''' Expands the nodes up to the given level and collapses the deeper ones.
        ''' </summary>
        Public Sub Show(ByVal level As Integer)
            For Each r As Row In myGrid.Rows.List
                If r.IsNode Then r.myExpanded = r.Node.Level <= level
            Next
            myGrid.RowsChanged()
        End Sub
    End Class

    Public Class GridPrinter
        Public PrintDocument As New PrintDocument
        Public HeaderFont As Font
        Public FooterFont As Font
        Public PrintGridFlags As PrintGridFlags
    End Class

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event AfterEdit As EventHandler(Of RowColEventArgs)
        Public Event ValidateEdit As EventHandler(Of ValidateEditEventArgs)
        Public Event BeforeSelChange As EventHandler(Of RangeEventArgs)
        Public Event BeforeRowColChange As EventHandler(Of RangeEventArgs)
        Public Event BeforeMouseDown As EventHandler(Of BeforeMouseDownEventArgs)

        ''' <summary>
        ''' These settings are only stored and nothing in this stub reads them, whereas C1FlexGrid
        ''' acts on them; for example, AllowResizing lets the user drag row and column edges, and
        ''' AllowSorting sorts when a header is clicked.
        ''' </summary>
        Public AllowDragging As AllowDraggingEnum
        Public AllowResizing As AllowResizingEnum
        Public AllowSorting As AllowSortingEnum
        Public AllowMerging As AllowMergingEnum
        Public BorderStyle As Util.BaseControls.BorderStyleEnum
        Public EditOptions As EditFlags
        Public ExtendLastCol As Boolean
        Public FocusRect As FocusRectEnum
        Public HighLight As HighLightEnum
        Public KeyActionEnter As KeyActionEnum
        Public ScrollBars As ScrollBars
        Public SelectionMode As SelectionModeEnum
        Public ShowSort As Boolean
        Public Styles As New CellStyleCollection("Normal{BackColor:Window;ForeColor:WindowText;}" & ControlChars.Tab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;}" & ControlChars.Tab & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & _
            ControlChars.Tab & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & ControlChars.Tab & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}")
        Public ReadOnly Rows As RowCollection
        Public ReadOnly Cols As New ColumnCollection
        Public ReadOnly Tree As GridTree
        Public ReadOnly PrintParameters As New GridPrinter
        Private myRow As Integer = -1
        Private myCol As Integer = -1
        Private myEditor As TextBox
        Private myEditRow, myEditCol As Integer
        Private WithEvents myScroll As New VScrollBar

        Public Sub New()
            Rows = New RowCollection(Me)
            Tree = New GridTree(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            myScroll.Dock = DockStyle.Right
            myScroll.Visible = False
            Controls.Add(myScroll)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' "N,0,0,0,0,W,Columns:" then "i{Key:Value;...}" per column, separated by tabs: N
        ''' columns of default width W, each with its Width, Name, Caption, Visible and
        ''' AllowEditing.
        ''' </summary>
        Public WriteOnly Property ColumnInfo() As String
            Set(ByVal value As String)
                Dim head As String() = value.Substring(0, value.IndexOf("Columns:")).Split(","c)
                Cols.List.Clear()
                For i As Integer = 1 To CInt(head(0))
                    Cols.List.Add(New Column(Me, CInt(head(5))))
                Next
                For Each entry As String In value.Substring(value.IndexOf("Columns:") + 8).Split(ControlChars.Tab)
                    Dim open As Integer = entry.IndexOf("{"c)
                    If open < 1 Then Continue For
                    Dim col As Column = Cols(CInt(entry.Substring(0, open)))
                    For Each pair As String In entry.Substring(open + 1).TrimEnd("}"c).Split(";"c)
                        Dim colon As Integer = pair.IndexOf(":"c)
                        If colon < 0 Then Continue For
                        Dim item As String = pair.Substring(colon + 1).Trim(""""c)
                        Select Case pair.Substring(0, colon)
                            Case "Width" : col.Width = CInt(item)
                            Case "Name" : col.Name = item
                            Case "Caption" : col.Caption = item
                            Case "Visible" : col.Visible = CBool(item)
                            Case "AllowEditing" : col.AllowEditing = CBool(item)
                        End Select
                    Next
                Next
                Invalidate()
            End Set
        End Property

        Public Property Row() As Integer
            Get
                Return myRow
            End Get
            Set(ByVal value As Integer)
                myRow = value
                Invalidate()
            End Set
        End Property
        Public Property Col() As Integer
            Get
                Return myCol
            End Get
            Set(ByVal value As Integer)
                myCol = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' The text box of the cell being edited, or Nothing when no cell is being edited.
        ''' </summary>
        Public ReadOnly Property Editor() As Control
            Get
                Return myEditor
            End Get
        End Property

        ''' <summary>
        ''' The coerce argument is ignored and the value is stored as given, while C1FlexGrid
        ''' converts the value to the column's DataType when coerce is true.
        ''' </summary>
        Public Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object, Optional ByVal coerce As Boolean = True)
            Rows(row).Data(col) = value
            Invalidate()
        End Sub
        Public Sub SetData(ByVal row As Integer, ByVal colName As String, ByVal value As Object, Optional ByVal coerce As Boolean = True)
            SetData(row, Cols(colName).Index, value, coerce)
        End Sub
        Public Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
            Dim value As Object = Nothing
            Rows(row).Data.TryGetValue(col, value)
            Return value
        End Function
        Public Function GetData(ByVal row As Integer, ByVal colName As String) As Object
            Return GetData(row, Cols(colName).Index)
        End Function
        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
            If style Is Nothing Then
                Rows(row).CellStyles.Remove(col)
            Else
                Rows(row).CellStyles(col) = style
            End If
            Invalidate()
        End Sub
        ''' <summary>
        ''' The grid holds no user data beside the cells, so there is nothing to clear.
        ''' </summary>
        Public Sub Clear(ByVal flags As ClearFlags)
        End Sub

        ''' <summary>
        ''' The show argument is ignored here, while C1FlexGrid scrolls the selected cell into view
        ''' when show is true.
        ''' </summary>
        Public Sub [Select](ByVal row As Integer, ByVal col As Integer, Optional ByVal show As Boolean = True)
            If row >= Rows.Count Then row = -1
            myRow = row
            myCol = col
            Invalidate()
        End Sub

        ''' <summary>
        ''' Orders the rows below the fixed ones by the column's values: numbers and dates compare
        ''' as such, the rest as text; equal values keep their order.
        ''' </summary>
        Public Sub Sort(ByVal flags As SortFlags, ByVal col As Integer)
            Dim body As List(Of Row) = Rows.List.GetRange(Rows.Fixed, Rows.Count - Rows.Fixed)
            Dim order As New List(Of Row)(body)
            body.Sort(Function(a, b)
                          Dim result As Integer = CompareValues(GetData(a.Index, col), GetData(b.Index, col))
                          If (flags And SortFlags.Descending) <> 0 Then result = -result
                          If result = 0 Then result = order.IndexOf(a).CompareTo(order.IndexOf(b))
                          Return result
                      End Function)
            Rows.List.RemoveRange(Rows.Fixed, body.Count)
            Rows.List.AddRange(body)
            Invalidate()
        End Sub
        Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            If a Is Nothing OrElse b Is Nothing Then Return (a IsNot Nothing).CompareTo(b IsNot Nothing)
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
            If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
            Return String.Compare(a.ToString, b.ToString, StringComparison.CurrentCulture)
        End Function

        Friend Sub RowsChanged()
            If myRow >= Rows.Count Then myRow = -1
            Invalidate()
        End Sub

        ''' <summary>
        ''' A row is hidden when a collapsed node row stands above it before any node of its own
        ''' level or higher.
        ''' </summary>
        Private Function RowHidden(ByVal index As Integer) As Boolean
            Dim level As Integer = If(Rows(index).IsNode, Rows(index).Node.Level, Integer.MaxValue)
            For i As Integer = index - 1 To Rows.Fixed Step -1
                Dim r As Row = Rows(i)
                If r.IsNode AndAlso r.Node.Level < level Then
                    If Not r.myExpanded Then Return True
                    level = r.Node.Level
                End If
            Next
            Return False
        End Function

        Private Function VisibleRows() As List(Of Integer)
            VisibleRows = New List(Of Integer)
            For i As Integer = 0 To Rows.Count - 1
                If i < Rows.Fixed Then
                    VisibleRows.Add(i)
                ElseIf Not RowHidden(i) Then
                    VisibleRows.Add(i)
                End If
            Next
        End Function

        ''' <summary>
        ''' The left edge and width of each visible column, the last one widened to the edge when
        ''' ExtendLastCol is set.
        ''' </summary>
        Private Function ColumnBounds(ByVal totalWidth As Integer) As Dictionary(Of Integer, Rectangle)
            Dim bounds As New Dictionary(Of Integer, Rectangle)
            Dim x As Integer = 0, last As Integer = -1
            For Each c As Column In Cols.List
                If Not c.Visible Then Continue For
                bounds(c.Index) = New Rectangle(x, 0, c.Width, 0)
                x += c.Width
                last = c.Index
            Next
            If ExtendLastCol AndAlso last >= 0 AndAlso x < totalWidth Then
                bounds(last) = New Rectangle(bounds(last).X, 0, bounds(last).Width + totalWidth - x, 0)
            End If
            Return bounds
        End Function

        ''' <summary>
        ''' The rows on screen: the fixed ones, then the others from the scroll position on.
        ''' </summary>
        Private Function ShownRows() As List(Of Integer)
            Dim all As List(Of Integer) = VisibleRows()
            Dim fixedCount As Integer = Math.Min(Rows.Fixed, all.Count)
            Dim fit As Integer = Math.Max(1, ClientSize.Height \ Rows.DefaultSize)
            Dim body As Integer = all.Count - fixedCount
            myScroll.Visible = fixedCount + body > fit
            myScroll.Maximum = Math.Max(0, body - 1)
            myScroll.LargeChange = Math.Max(1, fit - fixedCount)
            Dim top As Integer = If(myScroll.Visible, Math.Min(myScroll.Value, body), 0)
            ShownRows = all.GetRange(0, fixedCount)
            ShownRows.AddRange(all.GetRange(fixedCount + top, body - top))
        End Function

        Private Function StyleOf(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Dim style As CellStyle = New CellStyle With {.Font = Font, .BackColor = BackColor, .ForeColor = ForeColor}
            If Styles("Normal") IsNot Nothing Then style = Styles("Normal").Over(style)
            If row < Rows.Fixed Then
                If Styles("Fixed") IsNot Nothing Then style = Styles("Fixed").Over(style)
            ElseIf (row - Rows.Fixed) Mod 2 = 1 AndAlso Styles("Alternate") IsNot Nothing Then
                style = Styles("Alternate").Over(style)
            End If
            If Rows(row).Style IsNot Nothing Then style = Rows(row).Style.Over(style)
            If Rows(row).CellStyles.ContainsKey(col) Then style = Rows(row).CellStyles(col).Over(style)
            Return style
        End Function

        Private Function CellText(ByVal row As Integer, ByVal col As Integer) As String
            Dim value As Object = GetData(row, col)
            If value Is Nothing Then Return ""
            If Rows(row).IsNode AndAlso col = Tree.Column Then Return If(Rows(row).myExpanded, "- ", "+ ") & value.ToString
            Return value.ToString
        End Function

        Private Sub DrawRows(ByVal g As Graphics, ByVal rowList As List(Of Integer), ByVal origin As Point, ByVal width As Integer, ByVal scale As Single, Optional ByVal printing As Boolean = False)
            Dim bounds As Dictionary(Of Integer, Rectangle) = ColumnBounds(CInt(width / scale))
            Dim y As Integer = origin.Y
            For Each r As Integer In rowList
                Dim h As Integer = CInt(Rows.DefaultSize * scale)
                For Each c As Integer In bounds.Keys
                    Dim cell As New Rectangle(origin.X + CInt(bounds(c).X * scale), y, CInt(bounds(c).Width * scale), h)
                    Dim style As CellStyle = StyleOf(r, c)
                    Using back As New SolidBrush(style.BackColor), fore As New SolidBrush(style.ForeColor)
                        g.FillRectangle(back, cell)
                        g.DrawRectangle(SystemPens.ControlDark, cell)
                        Dim f As Font = If(scale = 1, style.Font, New Font(style.Font.FontFamily, style.Font.Size * scale))
                        If printing Then
                            PrintText(g, CellText(r, c), f, fore, cell.X + 2, cell.Y + (cell.Height - f.GetHeight(g)) / 2, StringAlignment.Near)
                        Else
                            g.DrawString(CellText(r, c), f, fore, cell, New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.Character})
                        End If
                    End Using
                    If r = myRow AndAlso c = myCol AndAlso scale = 1 Then g.DrawRectangle(Pens.Black, New Rectangle(cell.X + 1, cell.Y + 1, cell.Width - 2, cell.Height - 2))
                Next
                y += h
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            DrawRows(e.Graphics, ShownRows(), Point.Empty, ClientSize.Width - If(myScroll.Visible, myScroll.Width, 0), 1)
        End Sub

        Private Sub myScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myScroll.ValueChanged
            Invalidate()
        End Sub

        Private Function HitTest(ByVal p As Point, ByRef row As Integer, ByRef col As Integer) As Boolean
            Dim rowList As List(Of Integer) = ShownRows()
            Dim ri As Integer = p.Y \ Rows.DefaultSize
            If ri >= rowList.Count Then Return False
            row = rowList(ri)
            For Each kv As KeyValuePair(Of Integer, Rectangle) In ColumnBounds(ClientSize.Width)
                If p.X >= kv.Value.X AndAlso p.X < kv.Value.Right Then col = kv.Key : Return True
            Next
            Return False
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim before As New BeforeMouseDownEventArgs
            RaiseEvent BeforeMouseDown(Me, before)
            If before.Cancel Then Return
            Focus()
            Dim r, c As Integer
            If HitTest(e.Location, r, c) Then
                If r <> myRow OrElse c <> myCol Then
                    Dim change As New RangeEventArgs
                    RaiseEvent BeforeRowColChange(Me, change)
                    If Not change.Cancel Then RaiseEvent BeforeSelChange(Me, change)
                    If change.Cancel Then Return
                    [Select](r, c)
                End If
                If Rows(r).IsNode AndAlso c = Tree.Column Then Rows(r).Node.Expanded = Not Rows(r).myExpanded
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If myScroll.Visible Then myScroll.Value = Math.Max(0, Math.Min(myScroll.Maximum, myScroll.Value - Math.Sign(e.Delta)))
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            StartEditing(Nothing)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not Char.IsControl(e.KeyChar) Then StartEditing(e.KeyChar.ToString)
        End Sub

        ''' <summary>
        ''' Opens the text box on the current cell when its column allows editing; typed text
        ''' replaces the cell's value.
        ''' </summary>
        Private Sub StartEditing(ByVal typed As String)
            If myEditor IsNot Nothing OrElse myRow < Rows.Fixed OrElse myCol < 0 Then Return
            If Not Cols(myCol).AllowEditing OrElse Not Cols(myCol).Visible Then Return
            Dim rowList As List(Of Integer) = ShownRows()
            If Not rowList.Contains(myRow) Then Return
            Dim bounds As Rectangle = ColumnBounds(ClientSize.Width)(myCol)
            myEditRow = myRow
            myEditCol = myCol
            myEditor = New TextBox
            myEditor.Bounds = New Rectangle(bounds.X, rowList.IndexOf(myRow) * Rows.DefaultSize, bounds.Width, Rows.DefaultSize)
            myEditor.Text = If(typed, CStr(If(GetData(myRow, myCol), "")))
            AddHandler myEditor.KeyDown, AddressOf Editor_KeyDown
            AddHandler myEditor.LostFocus, AddressOf Editor_LostFocus
            Controls.Add(myEditor)
            myEditor.Focus()
            myEditor.SelectionStart = myEditor.Text.Length
        End Sub

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then FinishEditing(False) : e.Handled = True
            If e.KeyCode = Keys.Escape Then FinishEditing(True) : e.Handled = True
        End Sub

        Private Sub Editor_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
            FinishEditing(False)
        End Sub

        ''' <summary>
        ''' Ends the edit: unless cancel is set, ValidateEdit may refuse the text; accepted text is
        ''' stored and AfterEdit follows once the editor is closed.
        ''' </summary>
        Public Sub FinishEditing(ByVal cancel As Boolean)
            Dim box As TextBox = myEditor
            If box Is Nothing OrElse box.Tag IsNot Nothing Then Return
            box.Tag = "finishing"
            If Not cancel Then
                Dim validate As New ValidateEditEventArgs(myEditRow, myEditCol)
                RaiseEvent ValidateEdit(Me, validate)
                cancel = validate.Cancel
            End If
            myEditor = Nothing
            Controls.Remove(box)
            box.Dispose()
            If Not cancel Then
                SetData(myEditRow, myEditCol, box.Text)
                RaiseEvent AfterEdit(Me, New RowColEventArgs(myEditRow, myEditCol))
            End If
            Invalidate()
        End Sub

        ''' <summary>
        ''' Prints the visible rows page by page with the header and footer ("left|tab|center|tab|
        ''' right", {0} the page, {1} the page count), after the preview or print dialog the flags
        ''' ask for.
        ''' </summary>
        Public Sub PrintGrid(ByVal docName As String, ByVal flags As PrintGridFlags, ByVal header As String, ByVal footer As String)
            Dim doc As PrintDocument = PrintParameters.PrintDocument
            Dim rowList As List(Of Integer) = VisibleRows()
            Dim nextRow As Integer = 0, page As Integer = 0
            doc.DocumentName = docName
            Dim printPage As PrintPageEventHandler = _
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim area As Rectangle = e.MarginBounds
                    Dim fullWidth As Integer = 0
                    For Each c As Column In Cols.List
                        If c.Visible Then fullWidth += c.Width
                    Next
                    Dim scale As Single = 1
                    If (PrintParameters.PrintGridFlags Or flags And PrintGridFlags.FitToPageWidth) <> 0 AndAlso fullWidth > 0 Then scale = CSng(area.Width / fullWidth)
                    Dim perPage As Integer = Math.Max(1, CInt(Math.Floor((area.Height - 40) / (Rows.DefaultSize * scale))))
                    Dim pages As Integer = Math.Max(1, CInt(Math.Ceiling(rowList.Count / perPage)))
                    page += 1
                    DrawHeadLine(e.Graphics, header, PrintParameters.HeaderFont, area.Left, area.Top - 20, area.Width, page, pages)
                    Dim count As Integer = Math.Min(perPage, rowList.Count - nextRow)
                    DrawRows(e.Graphics, rowList.GetRange(nextRow, count), area.Location, area.Width, scale, True)
                    nextRow += count
                    DrawHeadLine(e.Graphics, footer, PrintParameters.FooterFont, area.Left, area.Bottom, area.Width, page, pages)
                    e.HasMorePages = nextRow < rowList.Count
                    If Not e.HasMorePages Then nextRow = 0 : page = 0
                End Sub
            AddHandler doc.PrintPage, printPage
            Try
                If (flags And PrintGridFlags.ShowPreviewDialog) <> 0 Then
                    Using preview As New PrintPreviewDialog
                        preview.Document = doc
                        preview.ShowDialog()
                    End Using
                ElseIf (flags And PrintGridFlags.ShowPrintDialog) <> 0 Then
                    Using dialog As New PrintDialog
                        dialog.Document = doc
                        If dialog.ShowDialog = DialogResult.OK Then doc.Print()
                    End Using
                Else
                    doc.Print()
                End If
            Finally
                RemoveHandler doc.PrintPage, printPage
            End Try
        End Sub

        Private Sub DrawHeadLine(ByVal g As Graphics, ByVal text As String, ByVal f As Font, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal page As Integer, ByVal pages As Integer)
            If String.IsNullOrEmpty(text) Then Return
            Dim parts As String() = String.Format(text, page, pages).Split(ControlChars.Tab)
            Dim aligns As StringAlignment() = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}
            For i As Integer = 0 To Math.Min(parts.Length, 3) - 1
                PrintText(g, parts(i), If(f, Font), Brushes.Black, x + i * width \ 2, y, aligns(i))
            Next
        End Sub

        ''' <summary>
        ''' On a printer page Mono draws no text given a layout rectangle and misplaces text given a
        ''' point away from the origin, so printed texts are drawn at the origin of a moved page.
        ''' </summary>
        Private Shared Sub PrintText(ByVal g As Graphics, ByVal text As String, ByVal f As Font, ByVal b As Brush, ByVal x As Single, ByVal y As Single, ByVal align As StringAlignment)
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.TranslateTransform(x, y)
            g.DrawString(text, f, b, 0, 0, New StringFormat With {.Alignment = align})
            g.Restore(state)
        End Sub
    End Class

End Namespace
