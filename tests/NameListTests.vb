Imports System.IO
Imports NPOI.HSSF.UserModel

''' <summary>常用名单、参会名单和统计（任务 1 至 6）。</summary>
Public Class NameListTests

    Private Shared Function Cells(ByVal g As FlexCell.Grid, ByVal col As Integer) As String()
        Return Enumerable.Range(1, g.Rows - 1).Select(Function(r) g.Cell(r, col).Text).ToArray
    End Function

    ''' <summary>名单：标题“姓名”加三个姓名的 .xls。</summary>
    Friend Shared Function MakeXls() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".xls")
        Dim wb As New HSSFWorkbook
        Dim sh = wb.CreateSheet("名单")
        Dim names() As String = {"姓名", "张三", "李四四", "王五"}
        For i As Integer = 0 To names.Length - 1
            sh.CreateRow(i).CreateCell(0).SetCellValue(names(i))
        Next
        Using fs As New FileStream(path, FileMode.Create)
            wb.Write(fs)
        End Using
        Return path
    End Function

    ''' <summary>常用名单读入 Grid1，参会名单清空后从第 1 行开始。</summary>
    Friend Shared Sub LoadNames()
        F.Grid1.SetDataBinding(khpzcxt.GetExcelToDataTableBySheet(MakeXls(), "名单"))
        F.Grid2.Rows = 1
        F.Grid2.Rows = 10
        F.Grid2.Range(1, 1, 1, 1).SelectCells()
    End Sub

    <Fact>
    Public Sub Job1_StartShowsTabsAndAttendeeHeader()
        Run(Sub()
                Assert.Equal({"常用名单", "会场与排座"}, F.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray)
                Assert.Equal({"入座序号", "姓名", "座位数", "参会否", "位置（主席台或会场）"}, Enumerable.Range(0, 5).Select(Function(c) F.Grid2.Cell(0, c).Text).ToArray)
                Assert.Equal("开会排座次系统（未注册）", F.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Job2_ImportExcelThroughDialogAndReload()
        Dim xls As String = MakeXls()
        Run(Sub()
                Using d = Answer(New Action(Of Form)(Sub(x) DirectCast(x, khpzcxt.Formexcel).Butexfh.PerformClick()),
                                 xls,
                                 New Action(Of Form)(Sub(x) DirectCast(x, khpzcxt.Formexcel).OK_Button.PerformClick()))
                    F.TMenexcel.PerformClick()
                End Using
                Assert.Equal({"姓名", "张三", "李四四", "王五"}, Cells(F.Grid1, 1))
                Assert.Equal(xls, F.ToolSfieph.Text)
                Assert.Equal(xls, GetSetting("khpzc", "jdtbale", "fname", ""))
                Assert.Equal("名单", GetSetting("khpzc", "jdtbale", "sheet", ""))

                F.Grid1.Rows = 1
                F.TButexcel.PerformClick()
                Assert.Equal({"姓名", "张三", "李四四", "王五"}, Cells(F.Grid1, 1))
            End Sub)
    End Sub

    <Fact>
    Public Sub Job2_OkWithoutFileIsRefused()
        Run(Sub()
                F.Grid1.Rows = 1
                Using d = Answer(New Action(Of Form)(Sub(x)
                                                         DirectCast(x, khpzcxt.Formexcel).Labexpl.Text = ""
                                                         DirectCast(x, khpzcxt.Formexcel).OK_Button.PerformClick()
                                                     End Sub),
                                 DialogResult.OK)
                    F.TMenexcel.PerformClick()
                    Assert.Equal("没有选择Excel文件！", d.Texts(1))
                End Using
                Assert.Equal(1, F.Grid1.Rows)
            End Sub)
    End Sub

End Class
