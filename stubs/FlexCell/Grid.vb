' 替身（stand-in）：FlexCell 表格控件不能从任何软件源获得，这是一个按本程序调用方式写成的小型可用替代品，
' 只含程序用到的成员：单元格、选择、合并、编辑、绘制、文件保存与打开、打印预览和导出 Excel。
' 第 0 行和第 0 列是固定表头；合并区域按左上角单元格绘制。文件格式为本替身自有格式。
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary

Namespace FlexCell

    Public Enum AlignmentEnum
        General
        CenterCenter
        MiddleCenter = CenterCenter
        flexAlignCenterCenter = CenterCenter
    End Enum

    Public Enum EdgeEnum
        Outside
        AllBorders
    End Enum

    Public Enum LineStyleEnum
        lsNone
        Thin
        lsThin = Thin
    End Enum

    Public Enum TextOrientationEnum
        Horizontal
        txtHorizontal = Horizontal
        Normal = Horizontal
        txtVerticalLtR
        Rotate90 = txtVerticalLtR
    End Enum

    Public Enum CellTypeEnum
        TextBox
        ComboBox
        CheckBox
    End Enum

    Public Enum ResizeEnum
        None
    End Enum

    Public Enum ScrollBarsEnum
        None
        Vertical
    End Enum

    <Serializable()> Friend Class CellData
        Public Text As String = ""
        Public Tag As String = ""
        Public Comment As String = ""
        Public FontName As String
        Public FontSize As Single
        Public FontBold, FontItalic, FontUnderline As Boolean
        Public ForeColor As Color = Color.Black
        Public Orientation As TextOrientationEnum
        Public Alignment As AlignmentEnum
        Public WrapText As Boolean
        Public Borders(3) As LineStyleEnum '左、上、右、下

        Public Function Clone() As CellData
            Dim c As CellData = DirectCast(MemberwiseClone(), CellData)
            c.Borders = DirectCast(Borders.Clone(), LineStyleEnum())
            Return c
        End Function
    End Class

    <Serializable()> Public Class Column
        <NonSerialized()> Friend grid As Grid
        Private w As Integer = 80
        Private ct As CellTypeEnum

        Public Property Width() As Integer
            Get
                Return w
            End Get
            Set(ByVal value As Integer)
                w = value
                If grid IsNot Nothing Then grid.Redraw()
            End Set
        End Property

        Public Property CellType() As CellTypeEnum
            Get
                Return ct
            End Get
            Set(ByVal value As CellTypeEnum)
                ct = value
                If grid IsNot Nothing Then grid.Redraw()
            End Set
        End Property
    End Class

    <Serializable()> Public Class PageSetup
        Public PrinterName As String = ""
        Public Copies As Short = 1
        Public DocumentName As String = ""
        Public Landscape As Boolean
        Public TopMargin, BottomMargin, LeftMargin, RightMargin, HeaderMargin, FooterMargin As Single
        Private pName As String
        Private pW, pH, pKind As Integer

        Public Property PaperSize() As PaperSize
            Get
                If pName Is Nothing Then Return Nothing
                Dim p As New PaperSize(pName, pW, pH)
                p.RawKind = pKind
                Return p
            End Get
            Set(ByVal value As PaperSize)
                pName = value.PaperName
                pW = value.Width
                pH = value.Height
                pKind = value.RawKind
            End Set
        End Property
    End Class

    Public Class Range
        Private g As Grid
        Private r1, c1, r2, c2 As Integer

        Friend Sub New(ByVal grid As Grid, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            g = grid : r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub

        Public Sub SelectCells()
            g.SelectRange(r1, c1, r2, c2, r1, c1)
        End Sub
    End Class

    Public Class Cell
        Private g As Grid
        Private r, c As Integer

        Friend Sub New(ByVal grid As Grid, ByVal row As Integer, ByVal col As Integer)
            If row < 0 Or row >= grid.Rows Or col < 0 Or col >= grid.Cols Then Throw New ArgumentOutOfRangeException("row, col")
            g = grid : r = row : c = col
        End Sub

        Private ReadOnly Property D() As CellData
            Get
                Return g.Data(r, c)
            End Get
        End Property

        Public ReadOnly Property Row() As Integer
            Get
                Return r
            End Get
        End Property

        Public ReadOnly Property Col() As Integer
            Get
                Return c
            End Get
        End Property

        Public Property Text() As String
            Get
                Return D.Text
            End Get
            Set(ByVal value As String)
                g.SetText(r, c, value)
            End Set
        End Property

        Public Property Tag() As String
            Get
                Return D.Tag
            End Get
            Set(ByVal value As String)
                D.Tag = If(value, "")
            End Set
        End Property

        Public Property Comment() As String
            Get
                Return D.Comment
            End Get
            Set(ByVal value As String)
                D.Comment = If(value, "")
                g.Redraw()
            End Set
        End Property

        Public ReadOnly Property MergeCell() As Boolean
            Get
                Return g.MergeAt(r, c) >= 0
            End Get
        End Property

        Public ReadOnly Property IntegerValue() As Integer
            Get
                Return CInt(Int(Val(D.Text)))
            End Get
        End Property

        Public ReadOnly Property BooleanValue() As Boolean
            Get
                Return D.Text = "1" Or String.Compare(D.Text, "True", True) = 0
            End Get
        End Property

        Public Property FontName() As String
            Get
                Return If(D.FontName, g.DefaultFont.Name)
            End Get
            Set(ByVal value As String)
                D.FontName = value
                g.Redraw()
            End Set
        End Property

        Public Property FontSize() As Single
            Get
                Return If(D.FontSize > 0, D.FontSize, g.DefaultFont.Size)
            End Get
            Set(ByVal value As Single)
                D.FontSize = value
                g.Redraw()
            End Set
        End Property

        Public Property FontBold() As Boolean
            Get
                Return D.FontBold
            End Get
            Set(ByVal value As Boolean)
                D.FontBold = value
                g.Redraw()
            End Set
        End Property

        Public Property FontItalic() As Boolean
            Get
                Return D.FontItalic
            End Get
            Set(ByVal value As Boolean)
                D.FontItalic = value
                g.Redraw()
            End Set
        End Property

        Public Property FontUnderline() As Boolean
            Get
                Return D.FontUnderline
            End Get
            Set(ByVal value As Boolean)
                D.FontUnderline = value
                g.Redraw()
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return D.ForeColor
            End Get
            Set(ByVal value As Color)
                D.ForeColor = value
                g.Redraw()
            End Set
        End Property

        Public Property Orientation() As TextOrientationEnum
            Get
                Return D.Orientation
            End Get
            Set(ByVal value As TextOrientationEnum)
                D.Orientation = value
                g.Redraw()
            End Set
        End Property

        Public WriteOnly Property Border(ByVal edge As EdgeEnum) As LineStyleEnum
            Set(ByVal value As LineStyleEnum)
                For i As Integer = 0 To 3
                    D.Borders(i) = value
                Next
                g.Redraw()
            End Set
        End Property

        Public Sub SetFocus()
            g.SelectRange(r, c, r, c, r, c)
            g.Focus()
        End Sub
    End Class

    Public Class Selection
        Private g As Grid

        Friend Sub New(ByVal grid As Grid)
            g = grid
        End Sub

        Public ReadOnly Property FirstRow() As Integer
            Get
                Return g.selR1
            End Get
        End Property

        Public ReadOnly Property LastRow() As Integer
            Get
                Return g.selR2
            End Get
        End Property

        Public ReadOnly Property FirstCol() As Integer
            Get
                Return g.selC1
            End Get
        End Property

        Public ReadOnly Property LastCol() As Integer
            Get
                Return g.selC2
            End Get
        End Property

        Private Sub ForAll(ByVal act As Action(Of CellData))
            For r As Integer = g.selR1 To g.selR2
                For c As Integer = g.selC1 To g.selC2
                    act(g.Data(r, c))
                Next
            Next
            g.Redraw()
        End Sub

        Public WriteOnly Property MergeCells() As Boolean
            Set(ByVal value As Boolean)
                g.Merge(g.selR1, g.selC1, g.selR2, g.selC2, value)
            End Set
        End Property

        Public WriteOnly Property WrapText() As Boolean
            Set(ByVal value As Boolean)
                ForAll(Sub(d) d.WrapText = value)
            End Set
        End Property

        Public WriteOnly Property Alignment() As AlignmentEnum
            Set(ByVal value As AlignmentEnum)
                ForAll(Sub(d) d.Alignment = value)
            End Set
        End Property

        Public WriteOnly Property Borders(ByVal edge As EdgeEnum) As LineStyleEnum
            Set(ByVal value As LineStyleEnum)
                For r As Integer = g.selR1 To g.selR2
                    For c As Integer = g.selC1 To g.selC2
                        Dim b() As LineStyleEnum = g.Data(r, c).Borders
                        If edge = EdgeEnum.AllBorders Or c = g.selC1 Then b(0) = value
                        If edge = EdgeEnum.AllBorders Or r = g.selR1 Then b(1) = value
                        If edge = EdgeEnum.AllBorders Or c = g.selC2 Then b(2) = value
                        If edge = EdgeEnum.AllBorders Or r = g.selR2 Then b(3) = value
                    Next
                Next
                g.Redraw()
            End Set
        End Property

        Public Sub CopyData()
            g.Copy(False)
        End Sub

        Public Sub CutData()
            g.Copy(True)
        End Sub

        Public Sub PasteData()
            g.Paste()
        End Sub

        Public Sub DeleteByRow()
            g.DeleteRows(g.selR1, g.selR2)
        End Sub

        Public Sub ClearText()
            For r As Integer = g.selR1 To g.selR2
                For c As Integer = g.selC1 To g.selC2
                    g.SetText(r, c, "")
                Next
            Next
        End Sub
    End Class

    ''' <summary>
    ''' 表格控件。每个单元格保存自己的文字、标记、批注和格式；合并区域记录在 merges 中。
    ''' </summary>
    Public Class Grid
        Inherits UserControl

        Public Class CellChangeEventArgs
            Inherits EventArgs
            Public ReadOnly Row, Col As Integer
            Public Sub New(ByVal r As Integer, ByVal c As Integer)
                Row = r : Col = c
            End Sub
        End Class

        Public Class ComboDropDownEventArgs
            Inherits EventArgs
            Public ReadOnly Col As Integer
            Public Sub New(ByVal c As Integer)
                Col = c
            End Sub
        End Class

        Public Event CellChange(ByVal Sender As Object, ByVal e As CellChangeEventArgs)
        Public Event ComboDropDown(ByVal Sender As Object, ByVal e As ComboDropDownEventArgs)

        '剪贴板在所有表格之间共用
        Private Shared clipCells(,) As CellData
        Private Shared clipMerges As New List(Of Rectangle)

        Private cells As New List(Of List(Of CellData))
        Private cols1 As New List(Of Column)
        Private merges As New List(Of Rectangle) 'X=列, Y=行
        Private combos As New Dictionary(Of Integer, ComboBox)
        Private fonts As New Dictionary(Of String, Font)
        Private WithEvents editor As New TextBox
        Private WithEvents vbar As New VScrollBar
        Private editR, editC As Integer
        Private topRow As Integer = 1
        Private dragging As Boolean
        Friend selR1, selC1, selR2, selC2, actR, actC As Integer

        Private rowH As Integer = 20
        Private redrawOn As Boolean = True
        Private dFont As New Font("宋体", 9.0!)
        Private gColor As Color = Color.Silver
        Private bars As ScrollBarsEnum = ScrollBarsEnum.Vertical

        Public PageSetup As New PageSetup
        Public DisplayRowNumber As Boolean
        Public NullText As String = ""
        Public CommentIndicatorColor As Color = Color.Red
        ''' <summary>
        ''' CheckedImage and UncheckedImage are stored but never read in this stub. Check box cells
        ''' here are always drawn with the standard ControlPaint box. FlexCell's own grid instead
        ''' shows these bitmaps in its checked and unchecked check box cells.
        ''' </summary>
        Public CheckedImage As Bitmap
        Public UncheckedImage As Bitmap
        Public AllowUserResizing As ResizeEnum
        Public ShowResizeTip As Boolean

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
            editor.Visible = False
            editor.BorderStyle = BorderStyle.None
            vbar.Dock = DockStyle.Right
            vbar.TabStop = False
            Controls.Add(vbar)
            Rows = 10
            Cols = 5
            SelectRange(1, 1, 1, 1, 1, 1)
        End Sub

#Region "属性"
        Public Property Rows() As Integer
            Get
                Return cells.Count
            End Get
            Set(ByVal value As Integer)
                EndEdit()
                While cells.Count > Math.Max(value, 1)
                    cells.RemoveAt(cells.Count - 1)
                End While
                While cells.Count < value
                    Dim row As New List(Of CellData)
                    For c As Integer = 1 To cols1.Count
                        row.Add(New CellData)
                    Next
                    cells.Add(row)
                End While
                merges.RemoveAll(Function(m) m.Bottom > cells.Count)
                ClampSelection()
            End Set
        End Property

        Public Property Cols() As Integer
            Get
                Return cols1.Count
            End Get
            Set(ByVal value As Integer)
                EndEdit()
                While cols1.Count > Math.Max(value, 1)
                    cols1.RemoveAt(cols1.Count - 1)
                    For Each row As List(Of CellData) In cells
                        row.RemoveAt(row.Count - 1)
                    Next
                End While
                While cols1.Count < value
                    cols1.Add(New Column With {.grid = Me})
                    For Each row As List(Of CellData) In cells
                        row.Add(New CellData)
                    Next
                End While
                merges.RemoveAll(Function(m) m.Right > cols1.Count)
                ClampSelection()
            End Set
        End Property

        Public Property DefaultRowHeight() As Integer
            Get
                Return rowH
            End Get
            Set(ByVal value As Integer)
                rowH = Math.Max(value, 1)
                Redraw()
            End Set
        End Property

        Public Property AutoRedraw() As Boolean
            Get
                Return redrawOn
            End Get
            Set(ByVal value As Boolean)
                redrawOn = value
                Redraw()
            End Set
        End Property

        Public Shadows Property DefaultFont() As Font
            Get
                Return dFont
            End Get
            Set(ByVal value As Font)
                dFont = value
                Redraw()
            End Set
        End Property

        Public Property GridColor() As Color
            Get
                Return gColor
            End Get
            Set(ByVal value As Color)
                gColor = value
                Redraw()
            End Set
        End Property

        Public Property ScrollBars() As ScrollBarsEnum
            Get
                Return bars
            End Get
            Set(ByVal value As ScrollBarsEnum)
                bars = value
                Redraw()
            End Set
        End Property

        Public ReadOnly Property Cell(ByVal row As Integer, ByVal col As Integer) As Cell
            Get
                Return New Cell(Me, row, col)
            End Get
        End Property

        Public ReadOnly Property Column(ByVal col As Integer) As Column
            Get
                Return cols1(col)
            End Get
        End Property

        Public ReadOnly Property Selection() As Selection
            Get
                Return New Selection(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveCell() As Cell
            Get
                Return New Cell(Me, actR, actC)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As Range
            Get
                Return New Range(Me, row1, col1, row2, col2)
            End Get
        End Property

        ''' <summary>下拉列的选项框；ComboDropDown 事件中可改写它的 Items。</summary>
        Public ReadOnly Property ComboBox(ByVal col As Integer) As ComboBox
            Get
                If Not combos.ContainsKey(col) Then
                    Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Visible = False}
                    AddHandler cb.SelectionChangeCommitted, Sub() If cb.Visible Then SetText(editR, editC, cb.Text) : HideCombo(cb)
                    AddHandler cb.DropDownClosed, Sub() HideCombo(cb)
                    combos(col) = cb
                End If
                Return combos(col)
            End Get
        End Property
#End Region

#Region "数据"
        Friend Function Data(ByVal r As Integer, ByVal c As Integer) As CellData
            Return cells(r)(c)
        End Function

        Friend Sub SetText(ByVal r As Integer, ByVal c As Integer, ByVal value As String)
            Dim d As CellData = cells(r)(c)
            value = If(value, "")
            If d.Text = value Then Return
            d.Text = value
            Redraw()
            RaiseEvent CellChange(Me, New CellChangeEventArgs(r, c))
        End Sub

        Friend Sub Redraw()
            If redrawOn Then
                UpdateBar()
                Invalidate()
            End If
        End Sub

        Public Overrides Sub Refresh()
            UpdateBar()
            MyBase.Refresh()
        End Sub

        ''' <summary>返回包含 (r, c) 的合并区域序号，没有则为 -1。</summary>
        Friend Function MergeAt(ByVal r As Integer, ByVal c As Integer) As Integer
            For i As Integer = 0 To merges.Count - 1
                If merges(i).Contains(c, r) Then Return i
            Next
            Return -1
        End Function

        Friend Sub Merge(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal mergeOn As Boolean)
            Dim area As New Rectangle(c1, r1, c2 - c1 + 1, r2 - r1 + 1)
            merges.RemoveAll(Function(m) m.IntersectsWith(area))
            If mergeOn Then merges.Add(area)
            Redraw()
        End Sub

        Public Sub SetDataBinding(ByVal table As DataTable)
            cells.Clear()
            merges.Clear()
            Cols = table.Columns.Count + 1
            Rows = table.Rows.Count + 1
            For c As Integer = 0 To table.Columns.Count - 1
                cells(0)(c + 1).Text = table.Columns(c).ColumnName
                For r As Integer = 0 To table.Rows.Count - 1
                    cells(r + 1)(c + 1).Text = If(table.Rows(r)(c), "").ToString
                Next
            Next
            SelectRange(1, 1, 1, 1, 1, 1)
            Redraw()
        End Sub

        Public Sub AddItem(ByVal text As String, ByVal redraw As Boolean)
            Rows = Rows + 1
            Dim parts() As String = text.Split(ControlChars.Tab)
            For c As Integer = 1 To Math.Min(parts.Length, Cols - 1)
                cells(Rows - 1)(c).Text = parts(c - 1)
            Next
            If redraw Then Me.Redraw()
        End Sub

        Public Sub InsertRow(ByVal row As Integer, ByVal count As Integer)
            EndEdit()
            For i As Integer = 1 To count
                Dim newRow As New List(Of CellData)
                For c As Integer = 1 To Cols
                    newRow.Add(New CellData)
                Next
                cells.Insert(row, newRow)
            Next
            For i As Integer = 0 To merges.Count - 1
                If merges(i).Top >= row Then merges(i) = New Rectangle(merges(i).X, merges(i).Y + count, merges(i).Width, merges(i).Height)
            Next
            Redraw()
        End Sub

        Friend Sub DeleteRows(ByVal r1 As Integer, ByVal r2 As Integer)
            EndEdit()
            r1 = Math.Max(r1, 1)
            If r2 < r1 Then Return
            Dim area As New Rectangle(0, r1, Cols, r2 - r1 + 1)
            merges.RemoveAll(Function(m) m.IntersectsWith(area))
            For i As Integer = 0 To merges.Count - 1
                If merges(i).Top > r2 Then merges(i) = New Rectangle(merges(i).X, merges(i).Y - area.Height, merges(i).Width, merges(i).Height)
            Next
            cells.RemoveRange(r1, area.Height)
            ClampSelection()
        End Sub

        Friend Sub Copy(ByVal cut As Boolean)
            EndEdit()
            ReDim clipCells(selR2 - selR1, selC2 - selC1)
            clipMerges.Clear()
            Dim area As New Rectangle(selC1, selR1, selC2 - selC1 + 1, selR2 - selR1 + 1)
            For Each m As Rectangle In merges
                If area.Contains(m) Then clipMerges.Add(New Rectangle(m.X - selC1, m.Y - selR1, m.Width, m.Height))
            Next
            For r As Integer = selR1 To selR2
                For c As Integer = selC1 To selC2
                    clipCells(r - selR1, c - selC1) = cells(r)(c).Clone
                Next
            Next
            If Not cut Then Return
            Dim changed As New List(Of Point)
            For r As Integer = selR1 To selR2
                For c As Integer = selC1 To selC2
                    Dim d As CellData = cells(r)(c)
                    If d.Text <> "" Then changed.Add(New Point(c, r))
                    d.Text = "" : d.Comment = "" : d.Tag = ""
                    d.Borders = New LineStyleEnum(3) {}
                Next
            Next
            Redraw()
            For Each p As Point In changed
                RaiseEvent CellChange(Me, New CellChangeEventArgs(p.Y, p.X))
            Next
        End Sub

        ''' <summary>把剪贴板中的区域粘贴到选择区域的左上角，并选中粘贴后的区域。</summary>
        Friend Sub Paste()
            If clipCells Is Nothing Then Return
            EndEdit()
            Dim r0 As Integer = selR1, c0 As Integer = selC1
            Dim r2 As Integer = Math.Min(r0 + clipCells.GetLength(0), Rows) - 1
            Dim c2 As Integer = Math.Min(c0 + clipCells.GetLength(1), Cols) - 1
            Dim area As New Rectangle(c0, r0, c2 - c0 + 1, r2 - r0 + 1)
            merges.RemoveAll(Function(m) m.IntersectsWith(area))
            For Each m As Rectangle In clipMerges
                Dim t As New Rectangle(m.X + c0, m.Y + r0, m.Width, m.Height)
                If area.Contains(t) Then merges.Add(t)
            Next
            Dim changed As New List(Of Point)
            For r As Integer = r0 To r2
                For c As Integer = c0 To c2
                    Dim d As CellData = clipCells(r - r0, c - c0).Clone
                    If d.Text <> cells(r)(c).Text Then changed.Add(New Point(c, r))
                    cells(r)(c) = d
                Next
            Next
            SelectRange(r0, c0, r2, c2, r0, c0)
            For Each p As Point In changed
                RaiseEvent CellChange(Me, New CellChangeEventArgs(p.Y, p.X))
            Next
        End Sub
#End Region

#Region "选择"
        ''' <summary>选中一个区域；区域会扩大到完整包含它碰到的合并区域，活动单元格取合并区域的左上角。</summary>
        Friend Sub SelectRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal ar As Integer, ByVal ac As Integer)
            Dim area As Rectangle = Rectangle.FromLTRB(Math.Min(c1, c2), Math.Min(r1, r2), Math.Max(c1, c2) + 1, Math.Max(r1, r2) + 1)
            Dim grown As Boolean = True
            While grown
                grown = False
                For Each m As Rectangle In merges
                    If m.IntersectsWith(area) And Not area.Contains(m) Then
                        area = Rectangle.Union(area, m)
                        grown = True
                    End If
                Next
            End While
            selR1 = area.Top : selC1 = area.Left : selR2 = area.Bottom - 1 : selC2 = area.Right - 1
            Dim i As Integer = MergeAt(ar, ac)
            If i >= 0 Then
                ar = merges(i).Top
                ac = merges(i).Left
            End If
            actR = ar : actC = ac
            ClampSelection()
            ScrollTo(actR)
            Redraw()
        End Sub

        Private Sub ClampSelection()
            Dim maxR As Integer = Math.Max(Rows - 1, 0), maxC As Integer = Math.Max(Cols - 1, 0)
            selR1 = Math.Min(selR1, maxR) : selR2 = Math.Min(selR2, maxR)
            selC1 = Math.Min(selC1, maxC) : selC2 = Math.Min(selC2, maxC)
            actR = Math.Min(actR, maxR) : actC = Math.Min(actC, maxC)
            topRow = Math.Max(Math.Min(topRow, Rows - 1), 1)
            Redraw()
        End Sub
#End Region

#Region "绘制"
        Private Function VisibleRows() As Integer
            Return Math.Max((ClientSize.Height - rowH) \ rowH, 1)
        End Function

        Private Sub UpdateBar()
            Dim need As Boolean = bars <> ScrollBarsEnum.None And Rows - 1 > VisibleRows()
            vbar.Visible = need
            If need Then
                vbar.Minimum = 1
                vbar.Maximum = Rows - 1
                vbar.LargeChange = VisibleRows()
                vbar.Value = Math.Min(topRow, vbar.Maximum)
            End If
        End Sub

        Private Sub ScrollTo(ByVal r As Integer)
            If r >= 1 And r < topRow Then topRow = r
            If r >= topRow + VisibleRows() Then topRow = r - VisibleRows() + 1
        End Sub

        Private Sub vbar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles vbar.Scroll
            topRow = e.NewValue
            EndEdit()
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            UpdateBar()
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            topRow = Math.Max(Math.Min(topRow - Math.Sign(e.Delta) * 3, Rows - 1), 1)
            EndEdit()
            Redraw()
            MyBase.OnMouseWheel(e)
        End Sub

        Private Function GetFont(ByVal d As CellData) As Font
            Dim style As FontStyle = If(d.FontBold, FontStyle.Bold, 0) Or If(d.FontItalic, FontStyle.Italic, 0) Or If(d.FontUnderline, FontStyle.Underline, 0)
            Dim name As String = If(d.FontName, dFont.Name)
            Dim size As Single = If(d.FontSize > 0, d.FontSize, dFont.Size)
            Dim key As String = name & "|" & size & "|" & style
            If Not fonts.ContainsKey(key) Then fonts(key) = New Font(name, size, style)
            Return fonts(key)
        End Function

        ''' <summary>单元格左上角的位置；x0、y0 是第 1 列、首个可见行的左上角。</summary>
        Private Function CellRect(ByVal r As Integer, ByVal c As Integer, ByVal x0 As Integer, ByVal y0 As Integer, ByVal top As Integer) As Rectangle
            Dim x As Integer = x0
            For i As Integer = 1 To c - 1
                x += cols1(i).Width
            Next
            Dim i2 As Integer = MergeAt(r, c)
            If i2 < 0 Then Return New Rectangle(x, y0 + (r - top) * rowH, cols1(c).Width, rowH)
            Dim m As Rectangle = merges(i2)
            Dim w As Integer = 0
            For i As Integer = m.Left To m.Right - 1
                w += cols1(i).Width
            Next
            Return New Rectangle(x, y0 + (r - top) * rowH, w, m.Height * rowH)
        End Function

        Private Function HitTest(ByVal p As Point) As Point
            Dim c As Integer = 0, x As Integer = cols1(0).Width
            If p.X >= x Then
                c = 1
                While c < Cols - 1 And p.X >= x + cols1(c).Width
                    x += cols1(c).Width
                    c += 1
                End While
            End If
            Dim r As Integer = If(p.Y < rowH, 0, Math.Min(topRow + (p.Y - rowH) \ rowH, Rows - 1))
            Return New Point(c, r)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim w As Integer = ClientSize.Width - If(vbar.Visible, vbar.Width, 0)
            DrawCells(e.Graphics, cols1(0).Width, rowH, topRow, Math.Min(Rows - 1, topRow + VisibleRows()), True)
            Using pen As New Pen(gColor), back As New SolidBrush(SystemColors.Control), sf As New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                sf.FormatFlags = StringFormatFlags.NoWrap
                Dim x As Integer = 0
                For c As Integer = 0 To Cols - 1
                    Dim rc As New Rectangle(x, 0, cols1(c).Width, rowH)
                    e.Graphics.FillRectangle(back, rc)
                    e.Graphics.DrawRectangle(pen, rc)
                    e.Graphics.DrawString(cells(0)(c).Text, dFont, Brushes.Black, rc, sf)
                    x += cols1(c).Width
                Next
                For r As Integer = topRow To Rows - 1
                    Dim rc As New Rectangle(0, rowH + (r - topRow) * rowH, cols1(0).Width, rowH)
                    If rc.Top > ClientSize.Height Then Exit For
                    e.Graphics.FillRectangle(back, rc)
                    e.Graphics.DrawRectangle(pen, rc)
                    e.Graphics.DrawString(If(DisplayRowNumber, r.ToString, cells(r)(0).Text), dFont, Brushes.Black, rc, sf)
                Next
            End Using
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>
        ''' 画第 top 到 last 行的数据单元格：网格线、文字、复选框、边框；screen 为 True 时还画选择区域。
        ''' </summary>
        Private Sub DrawCells(ByVal g As Graphics, ByVal x0 As Integer, ByVal y0 As Integer, ByVal top As Integer, ByVal last As Integer, ByVal screen As Boolean)
            Dim borders As New List(Of Action)
            Using pen As New Pen(gColor), sf As New StringFormat, selBrush As New SolidBrush(Color.FromArgb(60, SystemColors.Highlight))
                For r As Integer = top To last
                    For c As Integer = 1 To Cols - 1
                        Dim mi As Integer = MergeAt(r, c)
                        '合并区域只由左上角画；区域起点在首个可见行之上时由首个可见行代画
                        If mi >= 0 AndAlso (merges(mi).Left <> c Or (merges(mi).Top <> r And r <> top)) Then Continue For
                        Dim d As CellData = cells(r)(c)
                        Dim rc As Rectangle = CellRect(r, c, x0, y0, top)
                        If mi >= 0 AndAlso merges(mi).Top < r Then
                            d = cells(merges(mi).Top)(c)
                            rc = CellRect(merges(mi).Top, c, x0, y0, top)
                        End If
                        If screen Then g.DrawRectangle(pen, rc)
                        If cols1(c).CellType = CellTypeEnum.CheckBox And r > 0 Then
                            ControlPaint.DrawCheckBox(g, rc.X + (rc.Width - 13) \ 2, rc.Y + (rc.Height - 13) \ 2, 13, 13, If(d.Text = "1", ButtonState.Checked, ButtonState.Normal))
                        ElseIf d.Text <> "" Then
                            sf.Alignment = If(d.Alignment = AlignmentEnum.General, StringAlignment.Near, StringAlignment.Center)
                            sf.LineAlignment = StringAlignment.Center
                            sf.FormatFlags = If(d.WrapText, 0, StringFormatFlags.NoWrap)
                            Dim s As String = d.Text
                            If d.Orientation = TextOrientationEnum.txtVerticalLtR Then s = String.Join(vbLf, s.Select(Function(ch) ch.ToString).ToArray)
                            Using b As New SolidBrush(d.ForeColor)
                                g.DrawString(s, GetFont(d), b, rc, sf)
                            End Using
                        End If
                        If screen AndAlso d.Comment <> "" AndAlso CommentIndicatorColor <> Color.White Then
                            g.FillPolygon(New SolidBrush(CommentIndicatorColor), {New Point(rc.Right - 5, rc.Top), New Point(rc.Right, rc.Top), New Point(rc.Right, rc.Top + 5)})
                        End If
                        Dim br As Integer = r, bc As Integer = c, brc As Rectangle = rc, bmi As Integer = mi
                        borders.Add(Sub() DrawBorders(g, br, bc, brc, bmi))
                        If screen And r >= selR1 And r <= selR2 And c >= selC1 And c <= selC2 Then g.FillRectangle(selBrush, rc)
                    Next
                Next
            End Using
            '边框最后画，不让相邻单元格的网格线盖住
            borders.ForEach(Sub(a) a())
            If screen AndAlso actR >= top AndAlso actR > 0 AndAlso actC > 0 Then
                g.DrawRectangle(Pens.Black, CellRect(actR, actC, x0, y0, top))
            End If
        End Sub

        Private Sub DrawBorders(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rc As Rectangle, ByVal mi As Integer)
            Dim m As Rectangle = If(mi >= 0, merges(mi), New Rectangle(c, r, 1, 1))
            Dim x As Integer = rc.Left
            For cc As Integer = m.Left To m.Right - 1
                Dim w As Integer = cols1(cc).Width
                If cells(m.Top)(cc).Borders(1) <> LineStyleEnum.lsNone Then g.DrawLine(Pens.Black, x, rc.Top, x + w, rc.Top)
                If cells(m.Bottom - 1)(cc).Borders(3) <> LineStyleEnum.lsNone Then g.DrawLine(Pens.Black, x, rc.Bottom, x + w, rc.Bottom)
                x += w
            Next
            For rr As Integer = m.Top To m.Bottom - 1
                Dim y As Integer = rc.Top + (rr - m.Top) * rowH
                If cells(rr)(m.Left).Borders(0) <> LineStyleEnum.lsNone Then g.DrawLine(Pens.Black, rc.Left, y, rc.Left, y + rowH)
                If cells(rr)(m.Right - 1).Borders(2) <> LineStyleEnum.lsNone Then g.DrawLine(Pens.Black, rc.Right, y, rc.Right, y + rowH)
            Next
        End Sub
#End Region

#Region "鼠标与键盘"
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            EndEdit()
            Dim p As Point = HitTest(e.Location)
            If p.Y = 0 And p.X > 0 Then
                SelectRange(1, p.X, Rows - 1, p.X, 1, p.X)
            ElseIf p.X = 0 And p.Y > 0 Then
                SelectRange(p.Y, 1, p.Y, Cols - 1, p.Y, 1)
            ElseIf p.X > 0 And p.Y > 0 Then
                Dim inside As Boolean = p.Y >= selR1 And p.Y <= selR2 And p.X >= selC1 And p.X <= selC2
                If e.Button = MouseButtons.Left Or Not inside Then SelectRange(p.Y, p.X, p.Y, p.X, p.Y, p.X)
                If e.Button = MouseButtons.Left Then
                    dragging = True
                    If cols1(actC).CellType = CellTypeEnum.CheckBox Then
                        SetText(actR, actC, If(cells(actR)(actC).Text = "1", "0", "1"))
                    ElseIf cols1(actC).CellType = CellTypeEnum.ComboBox Then
                        StartEdit(Nothing)
                    End If
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If dragging Then
                Dim p As Point = HitTest(e.Location)
                If p.X > 0 And p.Y > 0 Then SelectRange(actR, actC, p.Y, p.X, actR, actC)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            dragging = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            StartEdit(Nothing)
            MyBase.OnDoubleClick(e)
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            Dim r As Integer = actR, c As Integer = actC
            Select Case e.KeyCode
                Case Keys.Up : r = actR - 1
                Case Keys.Down : r = If(actR = selR1, selR2, actR) + 1
                Case Keys.Left : c = actC - 1
                Case Keys.Right : c = If(actC = selC1, selC2, actC) + 1
                Case Keys.F2, Keys.Enter : StartEdit(Nothing)
                Case Keys.Delete : Selection.ClearText()
            End Select
            If (r <> actR Or c <> actC) And r >= 1 And c >= 1 And r < Rows And c < Cols Then SelectRange(r, c, r, c, r, c)
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) Then StartEdit(e.KeyChar.ToString)
            MyBase.OnKeyPress(e)
        End Sub

        ''' <summary>在活动单元格上打开编辑框；下拉列先引发 ComboDropDown，再给出 ComboBox(列).Items。</summary>
        Private Sub StartEdit(ByVal typed As String)
            If actR < 1 Or actC < 1 Then Return
            editR = actR : editC = actC
            Dim rc As Rectangle = CellRect(actR, actC, cols1(0).Width, rowH, topRow)
            Select Case cols1(actC).CellType
                Case CellTypeEnum.CheckBox
                    Return
                Case CellTypeEnum.ComboBox
                    RaiseEvent ComboDropDown(Me, New ComboDropDownEventArgs(actC))
                    Dim cb As ComboBox = ComboBox(actC)
                    Place(cb, rc)
                    cb.SelectedIndex = cb.Items.IndexOf(cells(actR)(actC).Text)
                    cb.Visible = True
                    cb.Focus()
                    cb.DroppedDown = True
                Case Else
                    editor.Font = GetFont(cells(actR)(actC))
                    Place(editor, rc)
                    editor.Text = If(typed, cells(actR)(actC).Text)
                    editor.Visible = True
                    editor.Focus()
                    editor.SelectionStart = editor.Text.Length
            End Select
        End Sub

        ''' <summary>编辑框放在表格的容器里、盖在单元格上，这样编辑结束后表格能重新得到键盘焦点。</summary>
        Private Sub Place(ByVal box As Control, ByVal rc As Rectangle)
            If box.Parent IsNot Parent Then Parent.Controls.Add(box)
            box.Bounds = New Rectangle(rc.X + Left, rc.Y + Top, rc.Width, rc.Height)
            box.BringToFront()
        End Sub

        Private Sub EndEdit()
            If editor.Visible Then
                editor.Visible = False
                If editR < Rows And editC < Cols Then SetText(editR, editC, editor.Text)
            End If
        End Sub

        Private Sub HideCombo(ByVal cb As ComboBox)
            cb.Visible = False
            Focus()
        End Sub

        Private Sub editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles editor.KeyDown
            If e.KeyCode = Keys.Escape Then editor.Text = cells(editR)(editC).Text
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then Focus()
        End Sub

        Private Sub editor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles editor.Leave
            EndEdit()
        End Sub
#End Region

#Region "文件、打印与导出"
        ''' <summary>保存整个表格（本替身自有的二进制格式）。</summary>
        Public Sub SaveFile(ByVal fileName As String)
            EndEdit()
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create)
                Dim bf As New BinaryFormatter
                bf.Serialize(fs, New Object() {cells, cols1, merges, rowH, PageSetup})
            End Using
        End Sub

        Public Sub OpenFile(ByVal fileName As String)
            EndEdit()
            Dim o() As Object
            Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                Dim bf As New BinaryFormatter
                o = DirectCast(bf.Deserialize(fs), Object())
            End Using
            cells = DirectCast(o(0), List(Of List(Of CellData)))
            cols1 = DirectCast(o(1), List(Of Column))
            merges = DirectCast(o(2), List(Of Rectangle))
            rowH = CInt(o(3))
            PageSetup = DirectCast(o(4), PageSetup)
            For Each col As Column In cols1
                col.grid = Me
            Next
            topRow = 1
            SelectRange(1, 1, 1, 1, 1, 1)
        End Sub

        ''' <summary>按 PageSetup 的纸张、方向和页边距（毫米）打印预览；打印时不画网格线和表头。</summary>
        Public Sub PrintPreview()
            EndEdit()
            Dim pd As New PrintDocument
            If PageSetup.PrinterName <> "" Then pd.PrinterSettings.PrinterName = PageSetup.PrinterName
            pd.DocumentName = PageSetup.DocumentName
            pd.PrinterSettings.Copies = PageSetup.Copies
            With pd.DefaultPageSettings
                If PageSetup.PaperSize IsNot Nothing Then .PaperSize = PageSetup.PaperSize
                .Landscape = PageSetup.Landscape
                .Margins = New Margins(CInt(PageSetup.LeftMargin / 0.254), CInt(PageSetup.RightMargin / 0.254), CInt(PageSetup.TopMargin / 0.254), CInt(PageSetup.BottomMargin / 0.254))
            End With
            Dim dpi As SizeF
            Using sg As Graphics = CreateGraphics()
                dpi = New SizeF(sg.DpiX, sg.DpiY)
            End Using
            Dim nextRow As Integer = 1
            AddHandler pd.BeginPrint, Sub() nextRow = 1
            'Mono 的预览按纸张的纵向尺寸生成页面：横向时预览改用转过来的纸张
            AddHandler pd.QueryPageSettings,
                Sub(sender As Object, e As QueryPageSettingsEventArgs)
                    If pd.PrintController.IsPreview And e.PageSettings.Landscape Then
                        Dim p As PaperSize = e.PageSettings.PaperSize
                        e.PageSettings.PaperSize = New PaperSize(p.PaperName, p.Height, p.Width)
                        e.PageSettings.Landscape = False
                    End If
                End Sub
            AddHandler pd.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim b As Rectangle = e.MarginBounds
                    'Mono 在打印机上按磅放置文字而不管 PageUnit：改用磅为单位，线条和文字才对得上
                    If Not pd.PrintController.IsPreview Then
                        e.Graphics.PageUnit = GraphicsUnit.Point
                        e.Graphics.ScaleTransform(0.72!, 0.72!)
                    End If
                    e.Graphics.TranslateTransform(b.Left, b.Top)
                    e.Graphics.ScaleTransform(100.0! / dpi.Width, 100.0! / dpi.Height)
                    Dim perPage As Integer = Math.Max(CInt(Math.Floor(b.Height * dpi.Height / 100 / rowH)), 1)
                    Dim last As Integer = Math.Min(nextRow + perPage - 1, Rows - 1)
                    e.Graphics.SetClip(New Rectangle(0, 0, CInt(b.Width * dpi.Width / 100), (last - nextRow + 1) * rowH))
                    DrawCells(e.Graphics, 0, 0, nextRow, last, False)
                    nextRow = last + 1
                    e.HasMorePages = nextRow < Rows
                End Sub
            '预览窗口自带“打印”按钮，直接交给打印机
            Using dlg As New Form, bar As New ToolStrip, view As New PrintPreviewControl
                dlg.Text = "打印预览"
                dlg.Size = New Size(800, 600)
                view.Dock = DockStyle.Fill
                view.Document = pd
                bar.Items.Add("打印", Nothing, Sub()
                                                 pd.PrintController = New StandardPrintController '预览用过的文档要换回打印机
                                                 pd.Print()
                                             End Sub)
                bar.Items.Add("关闭", Nothing, Sub() dlg.Close())
                dlg.Controls.Add(view)
                dlg.Controls.Add(bar)
                dlg.ShowDialog()
            End Using
        End Sub

        ''' <summary>把数据单元格的文字和合并区域写入 .xls（表格第 1 行第 1 列对应工作表的 A1）。</summary>
        Public Sub ExportToExcel(ByVal fileName As String, ByVal sheetName As String, ByVal b1 As Boolean, ByVal b2 As Boolean)
            EndEdit()
            Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook
            Dim sh As NPOI.SS.UserModel.ISheet = wb.CreateSheet(sheetName)
            For c As Integer = 1 To Cols - 1
                sh.SetColumnWidth(c - 1, Math.Min(cols1(c).Width * 256 \ 7 + 1, 255 * 256))
            Next
            For r As Integer = 1 To Rows - 1
                Dim row As NPOI.SS.UserModel.IRow = sh.CreateRow(r - 1)
                row.HeightInPoints = rowH * 0.75!
                For c As Integer = 1 To Cols - 1
                    If cells(r)(c).Text <> "" Then row.CreateCell(c - 1).SetCellValue(cells(r)(c).Text)
                Next
            Next
            For Each m As Rectangle In merges
                If m.Width * m.Height > 1 And m.Top > 0 And m.Left > 0 Then
                    sh.AddMergedRegion(New NPOI.SS.Util.CellRangeAddress(m.Top - 1, m.Bottom - 2, m.Left - 1, m.Right - 2))
                End If
            Next
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create)
                wb.Write(fs)
            End Using
        End Sub
#End Region

    End Class

End Namespace
