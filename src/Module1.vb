Imports NPOI.SS.UserModel

''' <summary>
''' 各窗体共用的变量和函数：消息换行、屏幕单位换算、Excel 读取、注册状态。
''' </summary>
Module Module1

    Public hcf As String = vbCrLf '消息中的换行
    ''' <summary>
    ''' Stays 0 until set; until then xstommX and xstommY divide by zero, and their Integer
    ''' conversion throws.
    ''' </summary>
    Public dpx As Single '屏幕每英寸水平像素数，Form1_Load 中读取
    Public dpy As Single '屏幕每英寸垂直像素数
    Public extable As DataTable '读入的 Excel 工作表
    Public sxtable As DataTable
    Public fbt As String = "" '记住的 Excel 文件
    Public ybt As String = "" '记住的工作表
    Public zcyn As Boolean = False '是否已注册

    '毫米换算为像素
    Public Function mmtoxsX(ByVal mm As Double) As Integer
        ' The Double result is rounded to Integer on return, to even on .5: 10 mm at 96 dpi is
        ' 37.8, giving 38.
        Return mm * dpx / 25.4
    End Function

    Public Function mmtoxsY(ByVal mm As Double) As Integer
        Return mm * dpy / 25.4
    End Function

    '像素换算为毫米
    Public Function xstommX(ByVal xs As Double) As Integer
        ' Also whole millimetres: 100 pixels at 96 dpi is 26.46, giving 26.
        Return xs * 25.4 / dpx
    End Function

    Public Function xstommY(ByVal xs As Double) As Integer
        Return xs * 25.4 / dpy
    End Function

    ''' <summary>
    ''' 返回 Excel 文件（.xls 或 .xlsx）中的工作表名；文件读不出时返回 Nothing。
    ''' </summary>
    Public Function GetExcelSheetNames(ByVal fileName As String) As String()
        ' Any failure, such as a missing file or one that is not a workbook, returns Nothing, so
        ' callers must test for it.
        Try
            Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                Dim wb As IWorkbook = WorkbookFactory.Create(fs)
                Dim names(wb.NumberOfSheets - 1) As String
                For i As Integer = 0 To wb.NumberOfSheets - 1
                    names(i) = wb.GetSheetName(i)
                Next
                Return names
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 把工作表读成 DataTable：工作表的每一行（包括第一行）都是表中的一行，列名为 F1、F2……
    ''' </summary>
    Public Function GetExcelToDataTableBySheet(ByVal fileName As String, ByVal sheetName As String) As DataTable
        ' No Try here: read errors reach the caller, and an unknown sheetName makes GetSheet
        ' return null, so the loops below throw.
        Dim dt As New DataTable
        Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb As IWorkbook = WorkbookFactory.Create(fs)
            Dim sh As ISheet = wb.GetSheet(sheetName)
            Dim fmt As New DataFormatter
            Dim ev As IFormulaEvaluator = wb.GetCreationHelper().CreateFormulaEvaluator()
            Dim n As Integer = 0
            ' The first pass sizes the table: LastCellNum is one past the last cell index, so a
            ' row ending in column C gives 3.
            For r As Integer = 0 To sh.LastRowNum
                If sh.GetRow(r) IsNot Nothing Then n = Math.Max(n, sh.GetRow(r).LastCellNum)
            Next
            For c As Integer = 1 To n
                dt.Columns.Add("F" & c)
            Next
            ' Absent rows still add an empty DataRow, so worksheet row r stays DataTable row r.
            For r As Integer = 0 To sh.LastRowNum
                Dim dr As DataRow = dt.NewRow
                If sh.GetRow(r) IsNot Nothing Then
                    For c As Integer = 0 To n - 1
                        ' Gives the text as Excel displays it, with formulas evaluated; a missing
                        ' cell yields an empty string.
                        dr(c) = fmt.FormatCellValue(sh.GetRow(r).GetCell(c), ev)
                    Next
                End If
                dt.Rows.Add(dr)
            Next
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' 读出注册状态：zhuceForm 存入设置的注册码，经注册码校验判定。
    ''' </summary>
    Public Sub ieuruew()
        ' zcyn is recomputed from the stored setting on each call; zhuceForm calls this right
        ' after saving a code.
        zcyn = zcmjy(GetSetting("khpzc", "zhuce", "zcm", ""))
    End Sub

    ''' <summary>
    ''' 在主窗口标题上显示注册状态。
    ''' </summary>
    Public Sub duejjue()
        Form1.Text = "开会排座次系统" & If(zcyn, "", "（未注册）")
    End Sub

End Module
