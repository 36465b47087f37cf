Imports System.IO
Imports NPOI.HSSF.UserModel

''' <summary>常用名单、参会名单和统计（任务 1 至 6）。</summary>
Public Class NameListTests

    ''' <summary>
    ''' Row 0 is the header, so this reads rows 1 to Rows-1. With Rows = 10 it gives 9 strings, and
    ''' with Rows = 1 it gives an empty array.
    ''' </summary>
    Private Shared Function Cells(ByVal g As FlexCell.Grid, ByVal col As Integer) As String()
        Return Enumerable.Range(1, g.Rows - 1).Select(Function(r) g.Cell(r, col).Text).ToArray
    End Function

    ''' <summary>名单：标题“姓名”加三个姓名的 .xls。</summary>
    Friend Shared Function MakeXls() As String
        ' A new GUID name on each call means every call writes a separate file and never reuses an
        ' older one.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".xls")
        Dim wb As New HSSFWorkbook
        Dim sh = wb.CreateSheet("名单")
        ' The header text 姓名 also appears as the first data row of Grid1, as the import test
        ' expects four values with 姓名 first.
        Dim names() As String = {"姓名", "张三", "李四四", "王五"}
        For i As Integer = 0 To names.Length - 1
            sh.CreateRow(i).CreateCell(0).SetCellValue(names(i))
        Next
        ' The stream is closed when the Using block ends, so the file is complete before anything
        ' reads it.
        Using fs As New FileStream(path, FileMode.Create)
            wb.Write(fs)
        End Using
        Return path
    End Function

    ''' <summary>常用名单读入 Grid1，参会名单清空后从第 1 行开始。</summary>
    Friend Shared Sub LoadNames()
        ' Setting Grid2 to 1 row first discards the data rows of an earlier test, so the 9 rows
        ' added back start empty.
        F.Grid1.SetDataBinding(khpzcxt.GetExcelToDataTableBySheet(MakeXls(), "名单"))
        F.Grid2.Rows = 1
        F.Grid2.Rows = 10
        ' Row 1 is selected because adding names to Grid2 starts at its selected cell. The TMselet
        ' step shows this by filling from the selected row 4 downward.
        F.Grid2.Range(1, 1, 1, 1).SelectCells()
    End Sub

    <Fact>
    Public Sub StartShowsTabsAndAttendeeHeader()
        Run(Sub()
                Assert.Equal({"常用名单", "会场与排座"}, F.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray)
                Assert.Equal({"入座序号", "姓名", "座位数", "参会否", "位置（主席台或会场）"}, Enumerable.Range(0, 5).Select(Function(c) F.Grid2.Cell(0, c).Text).ToArray)
                ' The unregistered title follows from zcmjy refusing every code.
                Assert.Equal("开会排座次系统（未注册）", F.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportExcelThroughDialogAndReload()
        Dim xls As String = MakeXls()
        Run(Sub()
                ' There are three replies. The first clicks Butexfh on Formexcel, which opens a
                ' file dialog that gets the xls path. Once that closes, Formexcel is on top again
                ' and differs from the last form answered, so the third reply presses its OK.
                Using d = Answer(New Action(Of Form)(Sub(x) DirectCast(x, khpzcxt.Formexcel).Butexfh.PerformClick()),
                                 xls,
                                 New Action(Of Form)(Sub(x) DirectCast(x, khpzcxt.Formexcel).OK_Button.PerformClick()))
                    F.TMenexcel.PerformClick()
                End Using
                Assert.Equal({"姓名", "张三", "李四四", "王五"}, Cells(F.Grid1, 1))
                Assert.Equal(xls, F.ToolSfieph.Text)
                ' GetSetting reads the settings the import stored under khpzc/jdtbale: the file
                ' name and the sheet.
                Assert.Equal(xls, GetSetting("khpzc", "jdtbale", "fname", ""))
                Assert.Equal("名单", GetSetting("khpzc", "jdtbale", "sheet", ""))

                F.Grid1.Rows = 1
                ' No Answer is active here. The reload must therefore run from the stored settings
                ' without any dialog, since nothing would close one.
                F.TButexcel.PerformClick()
                Assert.Equal({"姓名", "张三", "李四四", "王五"}, Cells(F.Grid1, 1))
            End Sub)
    End Sub

    <Fact>
    Public Sub OkWithoutFileOrWithUnreadableSheetIsRefused()
        Dim xls As String = MakeXls()
        Run(Sub()
                ' Grid1 is emptied to its header row so the check after each attempt can show that
                ' nothing was loaded.
                F.Grid1.Rows = 1
                '没选文件、工作表读不出：提示后对话框仍开着，由取消关闭
                For Each c In {Tuple.Create("", "名单", "没有选择Excel文件！"), Tuple.Create(xls, "没有的表", "读取Excel失败：")}
                    ' The file label and sheet box are filled directly, skipping the browse step.
                    ' The refusal message is answered OK, and the Cancel reply then closes the
                    ' form that stayed open.
                    Using d = Answer(New Action(Of Form)(Sub(x)
                                                             DirectCast(x, khpzcxt.Formexcel).Labexpl.Text = c.Item1
                                                             DirectCast(x, khpzcxt.Formexcel).Comyy.Text = c.Item2
                                                             DirectCast(x, khpzcxt.Formexcel).OK_Button.PerformClick()
                                                         End Sub),
                                     DialogResult.OK,
                                     New Action(Of Form)(Sub(x) DirectCast(x, khpzcxt.Formexcel).Cancel_Button.PerformClick()))
                        F.TMenexcel.PerformClick()
                        ' Texts(0) is the form's title and Texts(1) the refusal. StartsWith lets
                        ' the read-failure message carry more text after its prefix.
                        Assert.StartsWith(c.Item3, d.Texts(1))
                    End Using
                    Assert.Equal(1, F.Grid1.Rows)
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Control.OnClick is protected, so it is invoked through reflection to raise Click as a user's
    ''' click would. The copy and paste steps click a grid first so that those menu items act on
    ''' that grid.
    ''' </summary>
    Private Shared Sub ClickGrid(ByVal g As FlexCell.Grid)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Takes the first count names from column 1 of Grid2.
    ''' </summary>
    Private Shared Function Names(ByVal count As Integer) As String()
        Return Cells(F.Grid2, 1).Take(count).ToArray
    End Function

    <Fact>
    Public Sub AddAllSelectedAndPasteIntoAttendeeList()
        Run(Sub()
                F.TabControl1.SelectedIndex = 0
                LoadNames()
                ' Only three names arrive, so the 姓名 cell in Grid1 row 1 is not copied.
                F.TMall.PerformClick()
                Assert.Equal({"张三", "李四四", "王五"}, Names(3))
                ' Each added row gets 1 seat, attendance 1 and place 会场 in columns 2 to 4.
                Assert.Equal({"1", "1", "会场"}, {F.Grid2.Cell(3, 2).Text, F.Grid2.Cell(3, 3).Text, F.Grid2.Cell(3, 4).Text})

                ' Grid1 rows 3 and 4 hold 李四四 and 王五. With Grid2 row 4 selected, they land in rows
                ' 4 and 5.
                F.Grid1.Range(3, 1, 4, 1).SelectCells()
                F.Grid2.Range(4, 1, 4, 1).SelectCells()
                F.TMselet.PerformClick()
                Assert.Equal({"张三", "李四四", "王五", "李四四", "王五"}, Names(5))
                ' Five attendees are counted, all in the hall, because no row has been set to 主席台.
                Assert.Equal("   参会人数共：[5]人，其中主席台[0]人，会场[5]人", F.ToolShjch.Text)

                ClickGrid(F.Grid1)
                ' Grid1 row 2 holds 张三, which is copied and pasted into Grid2 row 7.
                F.Grid1.Range(2, 1, 2, 1).SelectCells()
                F.CopyMen.PerformClick()
                ClickGrid(F.Grid2)
                F.Grid2.Range(7, 1, 7, 1).SelectCells()
                F.Pastmeu.PerformClick()
                Assert.Equal("张三", F.Grid2.Cell(7, 1).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditAttendeeList()
        Run(Sub()
                F.TabControl1.SelectedIndex = 0
                LoadNames()
                F.TMall.PerformClick()
                F.Grid2.Cell(1, 1).SetFocus()
                Using d = Answer(DialogResult.OK)
                    ' Moving up from row 1 is refused with a message box, and the order stays as
                    ' it was.
                    F.UpmMen.PerformClick()
                    Assert.Equal("已经第一行了，不能上移！", d.Texts(0))
                End Using
                Assert.Equal({"张三", "李四四", "王五"}, Names(3))
                F.domMen.PerformClick()
                Assert.Equal({"李四四", "张三", "王五"}, Names(3))
                Using d = Answer("3")
                    ' The move down left the focus on 张三 in row 2, so moving it to row 3 gives
                    ' 李四四, 王五, 张三.
                    F.mtoMen.PerformClick()
                End Using
                Assert.Equal({"李四四", "王五", "张三"}, Names(3))
                ' The reply 9 is followed by a second dialog, answered OK, whose text gives the
                ' range 1 to 9.
                Using d = Answer("9", DialogResult.OK)
                    F.mtoMen.PerformClick()
                    Assert.Equal("请在下面输入[1-9]之间的数字", d.Texts(1))
                End Using
                ' Moving up takes 张三 from row 3 back to row 2. This shows the focus stayed on 张三
                ' and the 9 reply left the order unchanged.
                F.UpmMen.PerformClick()
                Assert.Equal({"李四四", "张三", "王五"}, Names(3))

                F.Grid2.Range(1, 1, 2, 1).SelectCells()
                ' The two menu items set column 3 to 0 and then 1 only for the selected rows 1 and
                ' 2, and row 3 keeps its 1.
                F.nchmeu.PerformClick()
                Assert.Equal({"0", "0", "1"}, Cells(F.Grid2, 3).Take(3))
                F.Chmeu.PerformClick()
                Assert.Equal({"1", "1", "1"}, Cells(F.Grid2, 3).Take(3))
                ' The whole-list commands fill rows 1 to 8 of the 9 data rows, and row 9 is left
                ' empty.
                F.Qnchmeu.PerformClick()
                Assert.All(Cells(F.Grid2, 3).Take(8), Sub(t) Assert.Equal("0", t))
                F.Achmeu.PerformClick()
                Assert.All(Cells(F.Grid2, 3).Take(8), Sub(t) Assert.Equal("1", t))
                Assert.Equal("", F.Grid2.Cell(9, 3).Text)

                F.Grid2.Cell(2, 1).SetFocus()
                F.Intrmeu.PerformClick()
                Assert.Equal({"李四四", "", "张三", "王五"}, Names(4))
                ' One insert followed by one delete leaves Grid2 at 10 rows.
                F.Delrmeu.PerformClick()
                Assert.Equal({"李四四", "张三", "王五"}, Names(3))
                Assert.Equal(10, F.Grid2.Rows)
            End Sub)
    End Sub

    <Fact>
    Public Sub PlaceColumnOffersHallAndPodium()
        Run(Sub()
                F.TabControl1.SelectedIndex = 0
                F.Grid2.Cell(1, 4).SetFocus()
                ' OnKeyDown is protected, so Enter is sent through reflection to the focused place
                ' cell. Column 4's combo box must then list exactly the hall and the podium.
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.Grid2, {New KeyEventArgs(Keys.Enter)})
                Assert.Equal({"会场", "主席台"}, F.Grid2.ComboBox(4).Items.Cast(Of String))
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndOpenAttendeeList()
        ' The .mdc file gets a new GUID name in the temp folder, so each run saves to a new file.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".mdc")
        Run(Sub()
                F.TabControl1.SelectedIndex = 0
                LoadNames()
                F.TMall.PerformClick()
                F.Grid2.Cell(2, 4).Text = "主席台"
                Using d = Answer(path)
                    ' Save-as gets the path through the file dialog, and the open that follows
                    ' reads the same file back.
                    F.TButsaveas.PerformClick()
                End Using
                F.Grid2.Rows = 1
                Using d = Answer(path)
                    F.TButhczw.PerformClick()
                End Using
                Assert.Equal({"张三", "李四四", "王五"}, Names(3))
                Assert.Equal("主席台", F.Grid2.Cell(2, 4).Text)
                ' Opening restores Grid2 to 10 rows after it was cut to 1.
                Assert.Equal(10, F.Grid2.Rows)

                F.Grid2.Cell(1, 1).Text = "赵六"
                ' No Answer is active here, so this save must write to the path remembered from
                ' save-as without showing a dialog.
                F.TButsave.PerformClick()
                F.Grid2.Rows = 1
                Using d = Answer(path)
                    F.TButhczw.PerformClick()
                End Using
                Assert.Equal({"赵六", "李四四", "王五"}, Names(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub CountPodiumHallAndTotal()
        Run(Sub()
                LoadNames()
                F.TMall.PerformClick()
                F.Grid2.Cell(1, 4).Text = "主席台"
                F.Grid2.Cell(2, 2).Text = "2"
                F.Grid2.Cell(3, 3).Text = "0"
                F.TjButton.PerformClick()
                ' The total is the podium count plus the hall count, 1 + 2 = 3.
                Assert.Equal("主席台入座：[1]人 会场入座：[2]人  共入座：[3]人 ", F.tjLabel.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditMenuCopyPasteDeleteInActiveGrid()
        Run(Sub()
                F.TabControl1.SelectedIndex = 0
                LoadNames()
                F.TMall.PerformClick()
                ClickGrid(F.Grid2)
                F.Grid2.Range(1, 1, 2, 1).SelectCells()
                F.CMenuItem.PerformClick()
                F.Grid2.Range(5, 1, 5, 1).SelectCells()
                ' Pasting the two copied cells at row 5 fills rows 5 and 6.
                F.PMenuItem.PerformClick()
                Assert.Equal({"张三", "李四四", "王五", "", "张三", "李四四"}, Names(6))
                ' Only row 5 was selected before the paste, yet the delete empties both pasted
                ' rows and leaves the later rows where they were.
                F.DMenuItem.PerformClick()
                Assert.Equal({"张三", "李四四", "王五", "", "", ""}, Names(6))
            End Sub)
    End Sub

End Class
