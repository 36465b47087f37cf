Imports System.IO
Imports NPOI.HSSF.UserModel

''' <summary>纸张、会场布置、编座号、填充、会场文件、打印预览和导出（任务 7 至 13）。</summary>
Public Class VenueTests

    Private Shared ReadOnly Property G() As FlexCell.Grid
        Get
            Return F.Grid3
        End Get
    End Property

    ''' <summary>打开会场页，纵向 A4，新建空会场。</summary>
    Private Shared Sub NewVenue()
        ' The order matters: the tab, the portrait option and the paper name are set before the
        ' new-file click, so the empty venue is built with them. Calling this again puts portrait
        ' back, which PaperFromPrinterSizesTheVenue relies on after it has switched to landscape.
        F.TabControl1.SelectedIndex = 1
        F.Radzx.Checked = True
        F.Compaper.Text = "A4"
        F.TButnewfile.PerformClick()
    End Sub

    ''' <summary>在 Grid3 上选中一个区域后点菜单项，如同右键菜单。</summary>
    Private Shared Sub OnSeats(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal item As ToolStripItem)
        ' The range is selected before the click because the menu item acts on the current
        ' selection. Rows r1..r2 and columns c1..c2 are both inclusive.
        G.Range(r1, c1, r2, c2).SelectCells()
        item.PerformClick()
    End Sub

    ''' <summary>第 10、11 行上五个会场座位，每个 4 列宽，间隔 1 列；选中这一行，从 1 起自动编座号（左右）。</summary>
    Private Shared Sub FiveSeats()
        ' For k = 0..4 the seats start at columns 10, 15, 20, 25 and 30 and end at 13, 18, 23, 28
        ' and 33. For example, k = 2 covers columns 20–23, which leaves column 24 blank.
        For k As Integer = 0 To 4
            OnSeats(10, 10 + k * 5, 11, 13 + k * 5, F.SehMItem)
        Next
        ' The selection spans columns 10–33 on rows 10–11, so all five seats are numbered together
        ' as one row. The "1" given to Answer is the start number the tests then expect to see.
        G.Range(10, 10, 11, 33).SelectCells()
        Using d = Answer("1")
            F.ZdbhMItem.PerformClick()
        End Using
    End Sub

    Private Shared Function RowTexts() As String()
        ' This reads the top-left cell of each seat, left to right, at columns 10, 15, 20, 25 and
        ' 30.
        Return Enumerable.Range(0, 5).Select(Function(k) G.Cell(10, 10 + k * 5).Text).ToArray
    End Function

    <Fact>
    Public Sub PaperFromPrinterSizesTheVenue()
        Run(Sub()
                NewVenue()
                Assert.Contains("A4", F.Compaper.Items.Cast(Of String))
                ' Portrait A4 reads 209 × 296. The grid's total height (rows × default row height)
                ' must be within 5 pixels of 296 mm as converted by khpzcxt.mmtoxsY.
                Assert.Equal({"209", "296"}, {F.Texw.Text, F.Texh.Text})
                Assert.InRange(G.Rows * G.DefaultRowHeight, khpzcxt.mmtoxsY(296) - 5, khpzcxt.mmtoxsY(296) + 5)
                Assert.Equal("A4", G.Cell(1, 1).Tag)

                ' Checking the landscape option swaps the width and height text at once. The grid
                ' is only reshaped, and PageSetup.Landscape set, by the Button1 click that
                ' follows.
                F.Radhx.Checked = True
                Assert.Equal({"296", "209"}, {F.Texw.Text, F.Texh.Text})
                F.Button1.PerformClick()
                Assert.True(G.PageSetup.Landscape)
                Assert.InRange(G.Rows * G.DefaultRowHeight, khpzcxt.mmtoxsY(209) - 5, khpzcxt.mmtoxsY(209) + 5)
                NewVenue()
                Assert.Equal({"209", "296"}, {F.Texw.Text, F.Texh.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub LayOutMoveCopyCutDeleteAndFormatSeats()
        Run(Sub()
                NewVenue()
                ' The seat spans rows 10–12 and columns 10–15. The merge reaching (12,15) but not
                ' row 13 shows its 3 × 6 size. The comment prefix is B, whereas the SehMItemzxt
                ' seat at row 20 gets A.
                OnSeats(10, 10, 12, 15, F.SehMItem)
                Assert.Equal({"B-1", "1"}, {G.Cell(10, 10).Comment, G.Cell(10, 10).Text})
                Assert.True(G.Cell(12, 15).MergeCell)
                Assert.False(G.Cell(13, 15).MergeCell)
                OnSeats(20, 10, 22, 15, F.SehMItemzxt)
                Assert.Equal("A-1", G.Cell(20, 10).Comment)

                ' With the focus inside the seat and a step of 1, the whole seat moves one column
                ' right: column 10 unmerges and the merge now reaches (12,16).
                G.Cell(11, 12).SetFocus()
                F.Butright.PerformClick()
                Assert.Equal("B-1", G.Cell(10, 11).Comment)
                Assert.False(G.Cell(10, 10).MergeCell)
                Assert.True(G.Cell(12, 16).MergeCell)
                ' A downward step of 8 would put the seat on rows 18–20, which overlaps the A-1
                ' seat on rows 20–22. The move is refused with a message and the seat stays at
                ' (10,11).
                F.NuUpDown1.Value = 8
                Using d = Answer(DialogResult.OK)
                    F.Butboot.PerformClick()
                    Assert.Equal("下面有座位，不能移动了！", d.Texts(0))
                End Using
                F.NuUpDown1.Value = 1
                Assert.Equal("B-1", G.Cell(10, 11).Comment)
                ' OnMouseUp is protected, so it is invoked by reflection with a left click.
                ' Labinfo then describes the seat holding the focus. The expected width is 6 of
                ' column 11's widths in mm and the height is 3 default rows. The "most" figures
                ' are integer divisions of 209 and 296 mm; for example, a 30 mm seat gives 209 \
                ' 30 = 6 columns.
                GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(G, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                Dim w As Integer = khpzcxt.xstommX(6 * G.Column(11).Width), h As Integer = khpzcxt.xstommY(3 * G.DefaultRowHeight)
                Assert.Equal("座位信息" & vbCrLf & "类型：[座位-会场]" & vbCrLf & "座次号：[1]" & vbCrLf & "宽：[" & w & "]mm" & vbCrLf & "高：[" & h & "]mm" & vbCrLf &
                             "最多：[" & 209 \ w & "]列" & vbCrLf & "最多：[" & 296 \ h & "]排" & vbCrLf, F.Labinfo.Text)

                '步长越过表格边缘：提示，座位不动
                OnSeats(G.Rows - 3, G.Cols - 4, G.Rows - 2, G.Cols - 2, F.SehMItem)
                ' Each tuple holds the button, the step, the focus row, the focus column and the
                ' expected message. Top: row 10 − 10 = 0. Left: column 11 − 11 = 0. The corner
                ' seat on rows Rows−3..Rows−2 and columns Cols−4..Cols−2 would pass the last row
                ' or column with a step of 2.
                For Each m In {Tuple.Create(F.Buttop, 10, 10, 11, "已经到最顶了"), Tuple.Create(F.Butleft, 11, 10, 11, "已经到最 左边了"),
                               Tuple.Create(F.Butboot, 2, G.Rows - 3, G.Cols - 4, "已经到最底了"), Tuple.Create(F.Butright, 2, G.Rows - 3, G.Cols - 4, "已经到最右边了")}
                    G.Cell(m.Item3, m.Item4).SetFocus()
                    F.NuUpDown1.Value = m.Item2
                    Using d = Answer(DialogResult.OK)
                        m.Item1.PerformClick()
                        Assert.Equal({m.Item5}, d.Texts)
                    End Using
                    ' The top-left cell still holding B-1 after each message shows the seat did
                    ' not move.
                    Assert.Equal("B-1", G.Cell(m.Item3, m.Item4).Comment)
                Next
                F.NuUpDown1.Value = 1

                ' Copying from one cell inside the seat copies the whole seat, so the paste at
                ' (30,10) merges out to (32,15). The cut then clears the comment and the merge.
                ' The later paste at row 40 shows the cut seat is still held. Delete clears the
                ' comment, the text and the merge.
                OnSeats(10, 11, 10, 11, F.CopyMItem)
                OnSeats(30, 10, 30, 10, F.PastMItem)
                Assert.Equal("B-1", G.Cell(30, 10).Comment)
                Assert.True(G.Cell(32, 15).MergeCell)
                OnSeats(30, 10, 30, 10, F.CutMItem)
                Assert.Equal("", G.Cell(30, 10).Comment)
                Assert.False(G.Cell(30, 10).MergeCell)
                OnSeats(40, 10, 40, 10, F.PastMItem)
                Assert.Equal("B-1", G.Cell(40, 10).Comment)
                OnSeats(40, 10, 40, 10, F.DelMItem)
                Assert.Equal({"", ""}, {G.Cell(40, 10).Comment, G.Cell(40, 10).Text})
                Assert.False(G.Cell(41, 12).MergeCell)

                G.Range(20, 10, 20, 10).SelectCells()
                ' Bold toggles, so the expected state is the opposite of the button's state before
                ' the click rather than a fixed value.
                Dim wasBold As Boolean = F.bolBut.Checked
                F.bolBut.PerformClick()
                Assert.Equal(Not wasBold, G.Cell(20, 10).FontBold)
                F.Sizecom.SelectedIndex = F.Sizecom.Items.IndexOf("14")
                Assert.Equal(14.0!, G.Cell(20, 10).FontSize)
                F.Comfont.SelectedIndex = F.Comfont.Items.Count - 1
                Assert.Equal(F.Comfont.Items(F.Comfont.Items.Count - 1), G.Cell(20, 10).FontName)
                ' The colour is set directly first, so cancelling the colour dialog must leave it
                ' red.
                G.Cell(20, 10).ForeColor = Drawing.Color.Red
                Using d = Answer(DialogResult.Cancel)
                    F.ColBut.PerformClick()
                End Using
                Assert.Equal(Drawing.Color.Red, G.Cell(20, 10).ForeColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub NumberRowCentreOutAndEmptySeats()
        Run(Sub()
                NewVenue()
                FiveSeats()
                ' Centre-out numbering puts 1 in the middle seat (column 20), then 2 on the left,
                ' 3 on the right, 4 further left and 5 further right. The comment B-4 follows the
                ' number. ZdbhlefMItem mirrors this: 2 goes right and 3 goes left.
                Assert.Equal({"4", "2", "1", "3", "5"}, RowTexts())
                Assert.Equal("B-4", G.Cell(10, 10).Comment)
                Using d = Answer("1")
                    F.ZdbhlefMItem.PerformClick()
                End Using
                Assert.Equal({"5", "3", "1", "2", "4"}, RowTexts())

                ' Emptying the seat numbered 3 (column 15) shows 0 there and lowers each higher
                ' number by one: 5→4 and 4→3. Emptying 2 (column 25) next gives 4→3 and 3→2, while
                ' column 15 keeps 0.
                G.Range(10, 15, 10, 15).SelectCells()
                Using d = Answer(DialogResult.Yes, DialogResult.Yes)
                    F.NulzwMenuItem.PerformClick()
                End Using
                Assert.Equal({"4", "0", "1", "2", "3"}, RowTexts())
                '再空一个座位：先前已调整过的空座位不再计入
                G.Range(10, 25, 10, 25).SelectCells()
                Using d = Answer(DialogResult.Yes, DialogResult.Yes)
                    F.NulzwMenuItem.PerformClick()
                End Using
                Assert.Equal({"3", "0", "1", "0", "2"}, RowTexts())

                '只有一个座位的一行得到起始号
                OnSeats(40, 10, 41, 13, F.SehMItem)
                For Each item In {F.ZdbhMItem, F.ZdbhlefMItem}
                    G.Range(40, 10, 41, 33).SelectCells()
                    Using d = Answer("7")
                        item.PerformClick()
                    End Using
                    Assert.Equal("7", G.Cell(40, 10).Text)
                Next

                ' Rows 30–31 have no seats, so numbering only shows the prompt.
                G.Range(30, 10, 31, 33).SelectCells()
                Using d = Answer(DialogResult.OK)
                    F.ZdbhMItem.PerformClick()
                    Assert.Equal("请选择一行座位再进行自动编号！", d.Texts(0))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub FillInSeatOrderAndClear()
        Run(Sub()
                ' The names come from Grid2. Its row 3, column 1 is overwritten with 王, which then
                ' appears unchanged in seat 3 (column 25). Seat 1 gets 张*, seat 2 gets 李四*, and
                ' seats 4 and 5 stay empty.
                NameListTests.LoadNames()
                F.TMall.PerformClick()
                F.Grid2.Cell(3, 1).Text = "王"
                NewVenue()
                FiveSeats()
                '没有填充过就清除：座号不变
                F.Butdeltc.PerformClick()
                Assert.Equal({"4", "2", "1", "3", "5"}, RowTexts())
                F.Radzc.Checked = True
                Using d = Answer(DialogResult.Yes, DialogResult.OK)
                    F.Buttc.PerformClick()
                    Assert.Contains("会场入座：[3]人", d.Texts(0))
                    Assert.StartsWith("软件还没注册", d.Texts(1))
                End Using
                Assert.Equal({"", "李四*", "张*", "王", ""}, RowTexts())
                ' Once filled, the fill button is disabled and the menu item shows no dialog at
                ' all. Clearing restores the numbers and enables the button again.
                Assert.False(F.Buttc.Enabled)
                '填充后菜单里的填充入座也不能再用
                Using d = Answer()
                    F.TcMenuItem.PerformClick()
                    Assert.Empty(d.Texts)
                End Using
                F.Butdeltc.PerformClick()
                Assert.Equal({"4", "2", "1", "3", "5"}, RowTexts())
                Assert.True(F.Buttc.Enabled)
                Assert.Equal("开会排座次系统（未注册）", F.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub FillSeatsUnitTogether()
        Run(Sub()
                NameListTests.LoadNames()
                F.TMall.PerformClick()
                ' Grid2 row 1 becomes a unit of 3 people, and row 3, column 4 sends that person to
                ' the A seat at row 20. With Radyq checked, the unit takes seats 1, 3 and 5, 李四
                ' takes 2 and seat 4 stays empty.
                F.Grid2.Cell(1, 1).Text = "某单位"
                F.Grid2.Cell(1, 2).Text = "3"
                F.Grid2.Cell(3, 4).Text = "主席台"
                NewVenue()
                FiveSeats()
                OnSeats(20, 10, 21, 13, F.SehMItemzxt)
                F.Radyq.Checked = True
                Using d = Answer(DialogResult.Yes, DialogResult.OK)
                    F.TcMenuItem.PerformClick()
                    Assert.StartsWith("主席台入座：[1]人" & vbCrLf & "会场入座：[4]人" & vbCrLf & "共入座：[5]人", d.Texts(0))
                End Using
                F.Radzc.Checked = True
                Assert.Equal({"", "李四*", "某单*", "某单*", "某单*"}, RowTexts())
                Assert.Equal("王*", G.Cell(20, 10).Text)
                ' QcMenuItem clears the fill just as Butdeltc does, putting every number back.
                F.QcMenuItem.PerformClick()
                Assert.Equal({"4", "2", "1", "3", "5"}, RowTexts())
            End Sub)
    End Sub

    <Fact>
    Public Sub FillUnitOnToTheLastRowAndPastMissingSeats()
        Run(Sub()
                NameListTests.LoadNames()
                F.TMall.PerformClick()
                F.Grid2.Cell(2, 1).Text = "某单位"
                ' Column 4 of row 3 is emptied, so nobody is sent to an A seat.
                F.Grid2.Cell(3, 4).Text = ""
                NewVenue()
                FiveSeats()
                '表格最后一行上的三个座位，从 6 起编号：7 6 8
                Dim last As Integer = G.Rows - 1
                For k As Integer = 0 To 2
                    OnSeats(last, 10 + k * 5, last, 13 + k * 5, F.SehMItem)
                Next
                G.Range(last, 10, last, 23).SelectCells()
                Using d = Answer("6")
                    F.ZdbhMItem.PerformClick()
                End Using
                F.Radyq.Checked = True
                '单位从第 10 行排尾接到最后一行；步进或排尾之后没有空座号的人坐最小的空座号；没有位置的王五不入座
                For Each c In {Tuple.Create("4", ""), Tuple.Create("5", "某单*")}
                    F.Grid2.Cell(2, 2).Text = c.Item1
                    Using d = Answer(DialogResult.Yes, DialogResult.OK)
                        F.Buttc.PerformClick()
                    End Using
                    Assert.Equal({"某单*", "某单*", "张*", "某单*", ""}, RowTexts())
                    Assert.Equal({c.Item2, "某单*", ""}, Enumerable.Range(0, 3).Select(Function(k) G.Cell(last, 10 + k * 5).Text))
                    ' The fill is cleared after each round, so the next count starts again from
                    ' numbered seats.
                    F.Butdeltc.PerformClick()
                Next
                F.Radzc.Checked = True
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndOpenVenue()
        ' A new Guid name keeps separate runs from sharing a file.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".hcb")
        Run(Sub()
                NewVenue()
                OnSeats(10, 10, 11, 13, F.SehMItem)
                OnSeats(20, 10, 21, 13, F.SehMItemzxt)
                Using d = Answer(path)
                    F.TButsaveas.PerformClick()
                End Using
                NewVenue()
                Assert.False(G.Cell(10, 10).MergeCell)
                ' Emptying the paper box before opening proves that A4 and its sizes come back
                ' from the saved file.
                F.Compaper.Text = ""
                Using d = Answer(path)
                    F.TButhczw.PerformClick()
                End Using
                Assert.Equal({"B-1", "A-1"}, {G.Cell(10, 10).Comment, G.Cell(20, 10).Comment})
                Assert.True(G.Cell(21, 13).MergeCell)
                Assert.Equal("A4", F.Compaper.Text)
                Assert.Equal({"209", "296"}, {F.Texw.Text, F.Texh.Text})

                ' A landscape venue is saved to a second file. Reopening it after a portrait
                ' NewVenue must restore the landscape option and the swapped sizes.
                F.Radhx.Checked = True
                F.Button1.PerformClick()
                Using d = Answer(path.Replace(".hcb", "-2.hcb"))
                    F.TButsaveas.PerformClick()
                End Using
                NewVenue()
                Using d = Answer(path.Replace(".hcb", "-2.hcb"))
                    F.TButhczw.PerformClick()
                End Using
                Assert.True(F.Radhx.Checked)
                Assert.Equal({"296", "209"}, {F.Texw.Text, F.Texh.Text})
            End Sub)
    End Sub

    ''' <summary>在打印预览里点“打印”，返回 cups-pdf 写出的 PDF 中每个词的方框（pdftotext -bbox，磅）；preview 取回预览生成的第一页。</summary>
    Private Shared Function PrintFromPreview(ByRef preview As Drawing.Image) As String
        ' The PDF is looked for in the PDF folder under the user profile.
        Dim pdfDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Starting one second early lets a PDF written up to a second before the call still match
        ' the write-time filter.
        Dim start As Date = Date.Now.AddSeconds(-1)
        Dim shown As Drawing.Image = Nothing
        ' The handler first renders the preview document through a PreviewPrintController to
        ' capture the first page image. That controller has to be assigned before Print. It then
        ' clicks the 打印 toolbar item and closes the dialog.
        Using d = Answer(New Action(Of Form)(Sub(dlg)
                             Dim doc = dlg.Controls.OfType(Of PrintPreviewControl).First.Document
                             Dim pc As New Drawing.Printing.PreviewPrintController
                             doc.PrintController = pc
                             doc.Print()
                             shown = pc.GetPreviewPageInfo()(0).Image
                             dlg.Controls.OfType(Of ToolStrip).First.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "打印").PerformClick()
                             dlg.Close()
                         End Sub))
            F.TMprint.PerformClick()
            Assert.Equal({"打印预览"}, d.Texts)
        End Using
        preview = shown
        ' The loop polls up to 150 times, 200 ms apart, about 30 seconds in all.
        For i As Integer = 1 To 150
            Dim pdf As String = If(Directory.Exists(pdfDir), Directory.GetFiles(pdfDir, "*.pdf").FirstOrDefault(Function(x) File.GetLastWriteTime(x) > start), Nothing)
            If pdf IsNot Nothing Then
                ' The "-" argument sends pdftotext's word-box HTML to standard output. That output
                ' is read to the end before WaitForExit.
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-bbox """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                    Dim text As String = p.StandardOutput.ReadToEnd
                    p.WaitForExit()
                    '还没写完的 PDF 读不出来，等下一轮
                    If p.ExitCode = 0 Then
                        ' Deleting the PDF keeps a later call from finding this file again.
                        File.Delete(pdf)
                        Return text
                    End If
                End Using
            End If
            Threading.Thread.Sleep(200)
        Next
        Throw New TimeoutException("cups-pdf 没有写出 PDF")
    End Function

    ''' <summary>PDF 中的词 word 的中心落在第 r 行第 c 列起、h 行 w 列的座位里（会场无页边距，屏幕像素按 dpx 换算成磅）。</summary>
    Private Shared Sub AssertPrintedInSeat(ByVal bbox As String, ByVal word As String, ByVal r As Integer, ByVal c As Integer, ByVal h As Integer, ByVal w As Integer)
        ' The regex takes the four coordinates of the first word box whose text is exactly word.
        ' Word is inserted unescaped, and the tests pass only digits.
        Dim m = Text.RegularExpressions.Regex.Match(bbox, "xMin=""([\d.]+)"" yMin=""([\d.]+)"" xMax=""([\d.]+)"" yMax=""([\d.]+)"">" & word & "<")
        Assert.True(m.Success, word & " 没有打印出来：" & bbox)
        ' Pixels become points as px × 72 / khpzcxt.dpx. For example, with a dpx of 96, 96 px
        ' gives 72 pt.
        Dim pt As Func(Of Integer, Double) = Function(px) px * 72 / khpzcxt.dpx
        ' The left edge of column c is the sum of the widths of columns 1..c−1, which is 0 when c
        ' = 1. The right edge is w times column c's width, and the top is (r−1) default rows.
        Dim x0 As Integer = Enumerable.Range(1, c - 1).Sum(Function(i) G.Column(i).Width)
        Dim cx As Double = (CDbl(m.Groups(1).Value) + CDbl(m.Groups(3).Value)) / 2, cy As Double = (CDbl(m.Groups(2).Value) + CDbl(m.Groups(4).Value)) / 2
        Assert.InRange(cx, pt(x0), pt(x0 + w * G.Column(c).Width))
        Assert.InRange(cy, pt((r - 1) * G.DefaultRowHeight), pt((r - 1 + h) * G.DefaultRowHeight))
    End Sub

    <Fact>
    Public Sub PrintPreviewPrintsCellTextInBothOrientations()
        Dim preview As Drawing.Image = Nothing
        Run(Sub()
                NewVenue()
                FiveSeats()
                Dim bbox As String = PrintFromPreview(preview)
                ' A portrait A4 page is about 595 pt wide, which matches 59\d.; a landscape page
                ' is about 842 pt, which matches 84\d. The preview image's shape must agree.
                Assert.Matches("<page width=""59\d\.", bbox)
                Assert.True(preview.Height > preview.Width)
                AssertPrintedInSeat(bbox, "4", 10, 10, 2, 4)
                AssertPrintedInSeat(bbox, "5", 10, 30, 2, 4)

                F.Radhx.Checked = True
                ' The new venue is made after the landscape option is checked, so it is landscape.
                ' Its single A seat, numbered 1, must print inside rows 20–21 and columns 50–53.
                F.TButnewfile.PerformClick()
                OnSeats(20, 50, 21, 53, F.SehMItemzxt)
                bbox = PrintFromPreview(preview)
                Assert.Matches("<page width=""84\d\.", bbox)
                Assert.True(preview.Width > preview.Height)
                AssertPrintedInSeat(bbox, "1", 20, 50, 2, 4)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportSeatingChartToExcel()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".xls")
        Run(Sub()
                NewVenue()
                OnSeats(10, 10, 11, 13, F.SehMItem)
                Using d = Answer(path)
                    F.PztoexcelMenuItem.PerformClick()
                End Using
                Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
                    ' NPOI rows and cells are zero-based, so grid cell (10,10) is
                    ' GetRow(9).GetCell(9). Grid rows 10–11 and columns 10–13 appear as J10:M11.
                    Dim sh = New HSSFWorkbook(fs).GetSheet("Sheet1")
                    Assert.Equal("1", sh.GetRow(9).GetCell(9).StringCellValue)
                    Assert.Equal("J10:M11", sh.GetMergedRegion(0).FormatAsString)
                End Using

                Dim before As Byte() = File.ReadAllBytes(path)
                ' The second export goes to the same path with Yes and OK answers. The last
                ' message starts with 已有文件：, and the file's bytes must still equal those from the
                ' first export.
                Using d = Answer(path, DialogResult.Yes, DialogResult.OK)
                    F.PztoexcelMenuItem.PerformClick()
                    Assert.StartsWith("已有文件：", d.Texts.Last)
                End Using
                Assert.Equal(before, File.ReadAllBytes(path))
            End Sub)
    End Sub

End Class
