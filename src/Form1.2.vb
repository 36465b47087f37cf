' Lays out meeting seating: a sheet read from Excel is shown in Grid1, names are copied into the
' attendee grid Grid2 with a seat count, an attendance flag and a location, and Grid3 is a
' page-sized grid of square cells in which merged blocks are marked as seats. The click handlers
' for Grid1 and Grid2, and the tab change, set the shared field acgrid, which the copy and paste
' menu items act on. The paper chosen in Compaper flows through Texw and Texh into setmb, which
' sizes Grid3. The first visit to the second tab runs GetPaperSize, SetPaperSize1 and setmb in
' that order. Each seat cell carries a comment of the form letter-dash-number, which getzwinfo
' reads back and Grid3_CellChange keeps in step with the cell's number.
Imports System.Data.OleDb
Imports FlexCell
Imports System.Drawing
Imports System.Drawing.Printing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TMenexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMenexcel.Click
        Formexcel.ShowDialog()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Grid2 has five columns: column 0 is the row header, then name, seat count, attendance
        ' check box (text "1" or "0") and location combo box. The menu handlers and tjchs below
        ' address cells by these column indexes, so they must change together with this layout.
        With Grid2
            .Cols = 5
            .Cell(0, 0).Text = "入座序号"
            .Cell(0, 1).Text = "姓名"
            .Cell(0, 2).Text = "座位数"
            .Cell(0, 3).Text = "参会否"
            .Column(4).CellType = CellTypeEnum.ComboBox
            .Cell(0, 4).Text = "位置（主席台或会场）"
            .Column(3).CellType = CellTypeEnum.CheckBox

            .Column(0).Width = 60
            .Column(4).Width = 130
        End With

        '加载os文件夹中的分组文件
        ybt = GetSetting("khpzc", "jdtbale", "sheet", "")
        ' GetSetting returns "" when no value was saved, and TButexcel_Click treats an empty sheet
        ' or file name as the signal to open the Excel dialog instead of loading directly.
        fbt = GetSetting("khpzc", "jdtbale", "fname", "")
        Radzx.Checked = True
        Label4.Text = "按会场中的座次依次按顺序从参会名单中安排入座"

        ' The horizontal and vertical resolution are read once from a temporary Graphics for this
        ' form, which is disposed right away; only the two numbers are kept in dpx and dpy.
        Dim grphcs As Graphics = Me.CreateGraphics()
        dpx = grphcs.DpiX '得到每英寸水平像素数
        dpy = grphcs.DpiY '得到每英寸垂直像素数
        grphcs.Dispose()
        getfont()

        TabControl1.SelectedIndex = 0
        TButsave.ToolTipText = "保存名单"
        TButhczw.ToolTipText = "打开名单"
        BjMenuItem.Enabled = True
        CzMenuItem.Enabled = False
        duejjue()

    End Sub

    Private Sub TButexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButexcel.Click
        ' Or evaluates both sides, so an empty value in either setting sends the user to the
        ' dialog.
        If ybt = "" Or fbt = "" Then
            Formexcel.ShowDialog()
        Else

            ' A load error is shown, and the list keeps its previous contents.
            Try
                extable = GetExcelToDataTableBySheet(fbt, ybt)
                ' sxtable and extable then refer to the same DataTable object, because DataTable
                ' is a reference type.
                sxtable = extable
                Grid1.SetDataBinding(extable)
            Catch ex As Exception
                MsgBox("读取Excel失败：" & ex.Message)
            End Try
        End If
        ' This runs on both branches, so the status bar shows the stored file name even when the
        ' dialog was opened or the load failed.
        ToolSfieph.Text = fbt

    End Sub
    '单击会名单
    Private Sub Grid1_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        acgrid = Grid1
    End Sub

    Private Sub Grid1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.Load

    End Sub
    '右击会名单弹出菜单
    Private Sub Grid1_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseDown
        ' Only right clicks update the context menu: "select" needs text in the active cell, and
        ' "select all" needs more than one row in Grid1.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Grid1.ActiveCell.Text <> "" Then
                TMselet.Enabled = True
            Else
                TMselet.Enabled = False
            End If
            If Grid1.Rows > 1 Then
                TMall.Enabled = True
            Else
                TMall.Enabled = False
            End If
            If My.Computer.Clipboard.GetText <> "" Then
            Else
            End If
        End If
    End Sub
    '菜单中左键选定
    Private Sub TMselet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMselet.Click
        Dim atx As String = Grid1.ActiveCell.Text
        Dim acol, arow, alerw As Integer
        Dim x As Integer

        ' Only the first column of the Grid1 selection is read, across all selected rows.
        arow = Grid1.Selection.FirstRow
        acol = Grid1.Selection.FirstCol
        alerw = Grid1.Selection.LastRow
        ' x is pre-decremented because it is incremented before each write, so the first name
        ' lands on Grid2's first selected row; a header selection (row 0) gives -1, which is
        ' clamped to 0 so writing starts at row 1. Example: Grid2 row 3 selected and Grid1 rows
        ' 2–4 holding "A", "", "B" puts A in row 3 and B in row 4.
        x = Grid2.Selection.FirstRow - 1
        Dim flg As Boolean = False
        If x < 0 Then
            x = 0
        End If
        Try
            For i As Integer = arow To alerw
                atx = Grid1.Cell(i, acol).Text
                ' Blank source cells are skipped without using up a target row, and existing Grid2
                ' rows are overwritten rather than shifted down.
                If atx <> "" Then

                    x = x + 1
                    If x > Grid2.Rows - 1 Then
                        Grid2.AddItem("", True)
                        Grid2.Cell(x, 1).Text = atx
                        ' Each copied name gets the defaults seat count 1, attending 1 and
                        ' location "会场", which tjchs counts under the hall total.
                        Grid2.Cell(x, 2).Text = 1
                        Grid2.Cell(x, 3).Text = 1
                        Grid2.Cell(x, 4).Text = "会场"
                        flg = True
                    Else
                        Grid2.Cell(x, 1).Text = atx
                        Grid2.Cell(x, 2).Text = 1
                        Grid2.Cell(x, 3).Text = 1
                        Grid2.Cell(x, 4).Text = "会场"
                    End If
                End If

            Next
            ' When the grid had to grow, one more empty row is appended, keeping an empty last row
            ' that the Rows - 2 loops in tjchs and the attendance menus leave out.
            If flg = True Then
                Grid2.AddItem("", True)
            End If
            ' Focus moves to the row after the last name written, or stays on the last row.
            Grid2.Cell(Math.Min(x + 1, Grid2.Rows - 1), 1).SetFocus()
            ' Totals are recomputed after every copy; any error in this block is swallowed and the
            ' status bar keeps its old text.
            tjchs()
        Catch ex As Exception

        End Try


    End Sub
    '菜单中全部选定
    Private Sub TMall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMall.Click
        Dim atx As String = Grid1.ActiveCell.Text
        Dim acol, arow, alerw As Integer
        Dim x As Integer
        ' Copying starts at Grid1 row 2, so rows 0 and 1 are never copied, whatever is selected.
        arow = 2
        alerw = Grid1.Rows - 1
        acol = Grid1.Selection.FirstCol
        x = Grid2.Selection.FirstRow - 1
        Dim flg As Boolean = False
        If x < 0 Then
            x = 0
        End If
        ' Redraw is switched off during the bulk write and switched back on with a Refresh once
        ' the loop ends.
        Grid2.AutoRedraw = False

        Try
            For i As Integer = arow To alerw
                atx = Grid1.Cell(i, acol).Text
                If atx <> "" Then

                    x = x + 1
                    If x > Grid2.Rows - 1 Then
                        Grid2.AddItem("", True)
                        Grid2.Cell(x, 1).Text = atx
                        Grid2.Cell(x, 2).Text = 1
                        Grid2.Cell(x, 3).Text = 1
                        Grid2.Cell(x, 4).Text = "会场"
                        flg = True
                    Else
                        Grid2.Cell(x, 1).Text = atx
                        Grid2.Cell(x, 2).Text = 1
                        Grid2.Cell(x, 3).Text = 1
                        Grid2.Cell(x, 4).Text = "会场"
                    End If
                End If
            Next
            If flg = True Then
                Grid2.AddItem("", True)
            End If
            Grid2.AutoRedraw = True
            Grid2.Refresh()
            Grid2.Cell(Math.Min(x + 1, Grid2.Rows - 1), 1).SetFocus()
            tjchs()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '菜单中上移
    Private Sub UpmMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpmMen.Click
        Dim arow = Grid2.ActiveCell.Row
        If arow < 2 Then
            MsgBox("已经第一行了，不能上移！")
            Exit Sub
        End If
        Dim dcell, ucell As String
        ' Column i is swapped with the row above only when the current row's cell in that column
        ' is non-empty, so an empty cell never overwrites the one above.
        For i As Integer = 1 To 4
            dcell = Grid2.Cell(arow, i).Text
            ucell = Grid2.Cell(arow - 1, i).Text
            If dcell <> "" Then
                Grid2.Cell(arow - 1, i).Text = dcell
                Grid2.Cell(arow, i).Text = ucell
            End If

        Next
        Grid2.Cell(arow - 1, 1).SetFocus()
    End Sub
    '菜单中下移
    Private Sub domMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles domMen.Click
        Dim arow = Grid2.ActiveCell.Row
        ' The last row cannot move down, because moving it would need a row below it.
        If arow >= Grid2.Rows - 1 Then

            MsgBox("已经最后一行了，不能下移！")
            Exit Sub
        End If
        Dim dcell, ucell As String
        For i As Integer = 1 To 4
            dcell = Grid2.Cell(arow, i).Text
            ucell = Grid2.Cell(arow + 1, i).Text
            If dcell <> "" Then
                Grid2.Cell(arow + 1, i).Text = dcell
                Grid2.Cell(arow, i).Text = ucell
            End If
        Next
        Grid2.Cell(arow + 1, 1).SetFocus()
    End Sub
    '菜单中 移动到
    Private Sub mtoMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtoMen.Click
        Dim arow = Grid2.ActiveCell.Row
        Dim mis As Integer = 0
        Dim toxu As Integer = -1
        Dim prompt As String = ""
        Dim answer As String = ""
        Dim direction As Integer = 0
        If arow < 0 Then
            Exit Sub
        End If
        prompt = "当前[" & Grid2.ActiveCell.Text & "]序号是：" & arow & " 你想将移动到第：" & vbCrLf & vbCrLf & "请在下面输入[1-" & Grid2.Rows - 1 & "]之间的数字"
        answer = InputBox(prompt, "请输入", "")
        If answer = "" Then
            Exit Sub
        End If
        toxu = Val(answer)
        ' The target must be from 1 to Rows - 2, so the trailing row is never a target, and Val
        ' turns non-numeric input into 0, which is rejected here.
        If toxu < 1 Or toxu >= Grid2.Rows - 1 Then
            MsgBox("请在下面输入[1-" & Grid2.Rows - 1 & "]之间的数字")
            Exit Sub
        End If
        If toxu = arow Then
            Exit Sub
        End If
        If arow > toxu Then
            direction = -1
        Else
            direction = 1
        End If
        mis = arow
        ' The row is carried to its target by swapping it with each neighbour in turn. Example:
        ' moving row 5 to row 2 swaps 5↔4, 4↔3 and 3↔2, then stops when xu reaches 2, so rows 2–4
        ' each shift down by one.
        For xu As Integer = arow To toxu Step direction
            If xu = toxu Then
                Exit For
            End If
            Dim dcell, ucell As String
            dcell = ""
            ucell = ""
            If mis + direction >= 0 And mis + direction <= Grid2.Rows - 1 Then
            Else
                Exit For
            End If
            For i As Integer = 1 To 4
                dcell = Grid2.Cell(xu, i).Text
                Grid2.Cell(xu, i).Text = Grid2.Cell(xu + direction, i).Text
                Grid2.Cell(xu + direction, i).Text = dcell
            Next

        Next
        Grid2.Cell(toxu, 1).SetFocus()

    End Sub
    '菜单中插入行
    Private Sub Intrmeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Intrmeu.Click
        Grid2.InsertRow(Grid2.ActiveCell.Row, 1)

    End Sub
    '菜单中 删除行
    Private Sub Delrmeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delrmeu.Click
        Grid2.Selection.DeleteByRow()

    End Sub
    '单击会场列表
    Private Sub Grid2_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid2.Click
        acgrid = Grid2
    End Sub
    '菜单中 复制单元格
    Private Sub Copymeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copymeu.Click
        ' acgrid is whichever grid was last clicked or selected through the tabs, so both menu
        ' copies act on that grid and not necessarily the one under the mouse.
        acgrid.Selection.CopyData()
    End Sub
    '菜单中 粘贴单元格
    Private Sub Pastmeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pastmeu.Click
        acgrid.Selection.PasteData()
    End Sub

    '菜单中 复制单元格
    Private Sub CopyMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMen.Click
        acgrid.Selection.CopyData()
    End Sub
    '菜单中 粘贴单元格
    Private Sub PastMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastMen.Click
        acgrid.Selection.PasteData()
    End Sub
    '菜单中 参会 
    Private Sub Chmeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chmeu.Click
        Dim i As Integer
        With Grid2
            .AutoRedraw = False
            Dim ffr As Integer = .Selection.FirstRow
            Dim eer As Integer = .Selection.LastRow
            ' Only the attendance column of the selected rows is set; seat counts and locations
            ' are left unchanged.
            For i = ffr To eer
                Grid2.Cell(i, 3).Text = 1
            Next
            .Refresh()
            .AutoRedraw = True
        End With

    End Sub
    '菜单中 全选
    Private Sub Achmeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Achmeu.Click
        Dim i As Integer
        With Grid2
            .AutoRedraw = False
            ' Rows 1 to Rows - 2 are covered, so the header row and the trailing empty row are
            ' left untouched.
            For i = 1 To .Rows - 2
                Grid2.Cell(i, 3).Text = 1
            Next
            .Refresh()
            .AutoRedraw = True
        End With
    End Sub
    '菜单中 去全
    Private Sub Qnchmeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Qnchmeu.Click
        Dim i As Integer
        With Grid2
            .AutoRedraw = False
            For i = 1 To .Rows - 2
                Grid2.Cell(i, 3).Text = 0
            Next
            .Refresh()
            .AutoRedraw = True
        End With
    End Sub
    '统计会场人数
    '统计会名单总数
    Private Sub tjchs()
        Dim i As Integer
        Dim zrenshu As Integer = 0
        Dim zjrenshu As Integer = 0
        Dim hcrenshu As Integer = 0
        For i = 1 To Grid2.Rows - 2
            If Grid2.Cell(i, 1).Text <> "" Then
                If Grid2.Cell(i, 3).Text = "1" Then
                    zrenshu = zrenshu + Val(Grid2.Cell(i, 2).Text)

                    If Grid2.Cell(i, 4).Text = "主席台" Then
                        zjrenshu = zjrenshu + Val(Grid2.Cell(i, 2).Text)
                    End If
                    If Grid2.Cell(i, 4).Text = "会场" Then
                        hcrenshu = hcrenshu + Val(Grid2.Cell(i, 2).Text)
                    End If
                End If


            End If

        Next

        ToolShjch.Text = "   参会人数共：[" & zrenshu & "]人，" _
            & "其中主席台[" & zjrenshu & "]人，会场[" & hcrenshu & "]人"


    End Sub
    '设置纸张大小
    Private Sub SetPaperSize()

        Dim pd As New PrintDocument()
        ' An empty printer name leaves the PrintDocument on the system default printer.
        If Len(Grid1.PageSetup.PrinterName) > 0 Then
            pd.PrinterSettings.PrinterName = Grid1.PageSetup.PrinterName
        End If

        If pd.PrinterSettings.IsValid Then
            ' The first paper size of kind A5 is applied to Grid1's page setup; if the printer is
            ' invalid or lists no A5, the message box is shown instead.
            For i As Integer = 0 To pd.PrinterSettings.PaperSizes.Count - 1
                If pd.PrinterSettings.PaperSizes(i).Kind = PaperKind.A5 Then
                    Grid1.PageSetup.PaperSize = pd.PrinterSettings.PaperSizes(i)
                    pd.Dispose()
                    Exit Sub
                End If
            Next
        End If
        pd.Dispose()

        MsgBox("打印机不支持您设置的纸张大小。")

    End Sub
    '设置会场 纸张大小
    Private Sub SetPaperSize1(ByVal pername As String)
        ' A new PageSettings uses the default printer's settings, so papers are matched by name
        ' against that printer only.
        Dim pd As New PageSettings()
        Dim pr As PaperSize
        ' Copies, margins and orientation are applied before the paper search, so they take effect
        ' even when no paper name matches.
        With Grid3.PageSetup
            .Copies = 1
            .DocumentName = "开会排座文档"
            .Landscape = Radhx.Checked
            .TopMargin = 0
            .BottomMargin = 0
            .FooterMargin = 0
            .RightMargin = 0
            .LeftMargin = 0
            .HeaderMargin = 0
        End With
        For Each pr In pd.PrinterSettings.PaperSizes
            If pr.PaperName = pername Then
                Grid3.PageSetup.PaperSize = pr
                Exit Sub
            End If
        Next
        MsgBox("打印机不支持您设置的纸张大小。")
    End Sub
    '获取纸张大小
    Private Sub GetPaperSize()
        Dim pd As New PageSettings
        Dim pr As PaperSize
        Dim i As Integer = 0
        Dim indexA4 As Integer = 0
        Compaper.Items.Clear()
        Try
            ' The combo lists the printer's paper names in order, and the index of "A4" is
            ' selected, or index 0 if A4 is absent.
            For Each pr In pd.PrinterSettings.PaperSizes
                Compaper.Items.Add(pr.PaperName)
                If pr.PaperName = "A4" Then
                    indexA4 = i
                End If
                i = i + 1
            Next
            ' Setting SelectedIndex raises Compaper_SelectedIndexChanged, which fills Texw and
            ' Texh; setmb reads those boxes, which is why this runs before setmb in the tab
            ' handler.
            Compaper.SelectedIndex = indexA4
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try

        Catch ex As Exception

        End Try
        If TabControl1.SelectedIndex = 1 Then
            ' Paper setup runs only on the first visit to the second tab, when the combo is still
            ' empty and spaper is False; later visits only switch tooltips, menus and acgrid.
            If Compaper.Items.Count = 0 Then
                GetPaperSize()
                If spaper = False Then
                    SetPaperSize1(Compaper.Text)
                    setmb()
                    spaper = True
                End If
            End If
            TButsave.ToolTipText = "保存会场"
            TButhczw.ToolTipText = "打开会场"
            acgrid = Grid3
            BjMenuItem.Enabled = False
            CzMenuItem.Enabled = True
        Else
            TButsave.ToolTipText = "保存名单"
            TButhczw.ToolTipText = "打开名单"
            BjMenuItem.Enabled = True
            CzMenuItem.Enabled = False


        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SetPaperSize1(Compaper.Text)
        setmb()
    End Sub

    Private Sub Compaper_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Compaper.SelectedIndexChanged
        Dim pd As New PageSettings()
        Dim pr As PaperSize
        For Each pr In pd.PrinterSettings.PaperSizes
            If pr.PaperName = Compaper.Text Then
                ' PaperSize dimensions are in hundredths of an inch, so multiplying by 2.54 and
                ' dividing by 10 gives millimetres, truncated by Int. Example: A4 at 827 × 1169
                ' gives 210 × 296.
                Texw.Text = Int(pr.Width * 2.54 / 10)
                Texh.Text = Int(pr.Height * 2.54 / 10)
                ' In landscape the width and height shown are swapped.
                If Grid3.PageSetup.Landscape = True Then
                    Texw.Text = Int(pr.Height * 2.54 / 10)
                    Texh.Text = Int(pr.Width * 2.54 / 10)
                End If
                Exit Sub
            End If
        Next
    End Sub
    '设定页面大小。
    Private Sub setmb()
        pw = Texw.Text
        ph = Texh.Text


        ' The millimetre values from Texw and Texh go through mmtoxsX and mmtoxsY, and the results
        ' are divided by jw to give row and column counts.
        Dim mw As Integer = mmtoxsX(pw)
        Dim mh As Integer = mmtoxsY(ph)
        If Grid3.PageSetup.Landscape = True Then

        End If
        ' The default row height and every column width are set to jw, so the page becomes a grid
        ' of equal cells.
        With Grid3
            .AutoRedraw = False
            .Rows = mh / jw
            .Cols = (mw / jw) - 1
            .DefaultRowHeight = jw
            For i As Integer = 0 To .Cols - 1
                .Column(i).Width = jw
            Next
            .Refresh()
            .AutoRedraw = True
            ' Cell (1,1) keeps the chosen paper name in its Tag.
            .Cell(1, 1).Tag = Compaper.Text
        End With


    End Sub
    '打印会场
    Private Sub TMprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMprint.Click
        Grid3.PrintPreview()
    End Sub
    '设置会场座位号
    Private Sub SehMItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SehMItem.Click
        ' The selected block is merged into one bordered, centred seat whose comment is "B-1" and
        ' whose text is 1; getzwinfo reads the B as a hall seat.
        Dim s As FlexCell.Selection = Grid3.Selection
        s.MergeCells = True
        s.WrapText = True
        s.Alignment = AlignmentEnum.CenterCenter
        s.Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
        Grid3.Cell(s.FirstRow, s.FirstCol).Comment = "B-1"
        Grid3.Cell(s.FirstRow, s.FirstCol).Text = 1
        Grid3.Cell(s.FirstRow, s.FirstCol).Orientation = TextOrientationEnum.Horizontal
        s = Nothing
    End Sub
    Private Sub getzwinfo() '获取当前会场座位的信息
        Dim stf As String = ""
        With Grid3.ActiveCell
            ' Only merged cells are reported; a plain cell leaves the info panel unchanged.
            If .MergeCell = False Then
                Exit Sub
            End If
            Dim j, i, y, x As Integer
            j = Grid3.Selection.FirstCol
            x = Grid3.Selection.LastCol
            i = Grid3.Selection.FirstRow
            y = Grid3.Selection.LastRow
            Dim m, h As Integer
            ' Width uses the active column's width times the number of selected columns, and
            ' height uses the default row height, since setmb gives every row and column the same
            ' size.
            m = xstommX((x - j + 1) * Grid3.Column(.Col).Width)
            h = xstommY((y - i + 1) * Grid3.DefaultRowHeight)
            Dim atn As String = .Comment
            Dim mx As String = ""
            If atn <> "" Then
                ' The comment before the dash picks the type (A rostrum seat, B hall seat, C row
                ' number), stored in tpy, and the part after the dash is the seat number.
                Dim avex As String() = atn.Split("-")
                If avex(0) = "A" Then
                    mx = "座位-主席台"
                End If
                If avex(0) = "B" Then
                    mx = "座位-会场"
                End If
                If avex(0) = "C" Then
                    mx = "排号"
                End If
                tpy = avex(0)
                stf = "类型：[" & mx & "]" & hcf
                stf = stf & "座次号：[" & avex(1) & "]" & hcf
            End If

            Try
                stf = stf & "宽：[" & m & "]mm" & hcf
                stf = stf & "高：[" & h & "]mm" & hcf
                ' Dividing the page size by the seat size gives how many seats of this size fit
                ' across and down. Any error in this block is swallowed, leaving the panel partly
                ' updated.
                stf = stf & "最多：[" & Int(pw / m) & "]列" & hcf
                stf = stf & "最多：[" & Int(ph / h) & "]排" & hcf
                Labinfo.Text = "座位信息" & hcf & stf
                Label3.Text = Grid3.ActiveCell.Row & "," & Grid3.ActiveCell.Col
                Comfont.Text = .FontName
                Sizecom.Text = .FontSize
                bolBut.Checked = .FontBold
                ItaBut.Checked = .FontItalic
                UnlBut.Checked = .FontUnderline
                ColBut.BackColor = .ForeColor

            Catch ex As Exception
            End Try
        End With
    End Sub

    Private Sub Grid3_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles Grid3.CellChange
        ' Only while cechan is True, a merged seat whose text is edited gets its comment rebuilt
        ' from its type letter and the new integer value, for example "B-1" becomes "B-7" after
        ' typing 7.
        If cechan = True Then
            If Grid3.Cell(e.Row, e.Col).Comment <> "" Then
                If Grid3.Cell(e.Row, e.Col).MergeCell = True Then
                    Grid3.Cell(e.Row, e.Col).Comment = Grid3.Cell(e.Row, e.Col).Comment.Substring(0, 1) & "-" & Grid3.Cell(e.Row, e.Col).IntegerValue.ToString
                End If
            End If
        End If

    End Sub

    Private Sub Grid3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid3.Load


    End Sub

    ''' <summary>
    ''' The seat info panel is refreshed after every mouse release on Grid3.
    ''' </summary>
    Private Sub Grid3_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid3.MouseUp
        getzwinfo()
    End Sub
    '拷贝座位的同时拷座位的类型
    Private Sub CopyMItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMItem.Click

        ' The seat type letter of the active cell is kept in coplx before the copy; a cell without
        ' a comment leaves the previous letter in place.
        If Grid3.ActiveCell.Comment <> "" Then
            coplx = Grid3.ActiveCell.Comment.Substring(0, 1)
        End If
        Grid3.Selection.CopyData()
    End Sub
    Private Sub PastMItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastMItem.Click
        Grid3.Selection.PasteData()
        If coplx <> "" Then
            With Grid3.Selection
                For i As Integer = .FirstCol To .LastCol
                    For j As Integer = .FirstRow To .LastRow
                        If Grid3.Cell(j, i).MergeCell Then

                        End If
                    Next
                Next

            End With
        End If

    End Sub
End Class
