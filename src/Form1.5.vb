' Handles menu and label events on the main form for the seating grids: export Grid3 to an Excel
' file, zero column 3 in Grid2's selected rows, blank selected seats in Grid3 with optional
' renumbering, and open the help file. In Grid3 a seat is a merged cell with a non-empty comment.
' The comment's first letter gives the seat's kind, the text gives its number, and the Tag holds a
' number that was taken out. Blanking runs in three passes: store and zero the selected seats,
' collect every removed B number across the grid, then shift the remaining B numbers down.
Imports FlexCell.util
Imports FlexCell
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub PztoexcelMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PztoexcelMenuItem.Click


        Dim savfl As New System.Windows.Forms.SaveFileDialog
        Dim fileName1 As String = ""

        savfl.FileName = "某某会议座次表"

        savfl.Filter = "Excel文件 (*.xls)|*.xls|All files (*.*)|*.*"
        savfl.RestoreDirectory = True

        If savfl.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        fileName1 = savfl.FileName

        ' An existing file stops the export with a message, even if the user already agreed to
        ' replace it in the save dialog, whose overwrite prompt is on by default.
        If System.IO.File.Exists(fileName1) Then
            MsgBox("已有文件：" & hcf & fileName1)
            Exit Sub
        End If

        Grid3.ExportToExcel(fileName1, "Sheet1", False, False)

    End Sub


    ''' <summary>
    ''' Sets column 3 to 0 for each row of Grid2's selection; drawing is off during the loop so the
    ''' grid repaints once at the end.
    ''' </summary>
    Private Sub nchmeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nchmeu.Click

        Dim i As Integer

        With Grid2
            .AutoRedraw = False



            For i = .Selection.FirstRow To .Selection.LastRow
                Grid2.Cell(i, 3).Text = 0

            Next

            .Refresh()
            .AutoRedraw = True

        End With

    End Sub

    Private Sub NulzwMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NulzwMenuItem.Click

        Dim lx As String = ""
        Dim tjmsg As String
        Dim xzh As Integer = 0
        Dim removedText As String = ""
        Dim removed As New ArrayList

        Dim ii As Integer = 0

        If MsgBox("你想将选中的座位设置为空座位吗？即不安排入座。" & hcf & hcf & "注意！每次只能选择一行！", MsgBoxStyle.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        ' Only the selection's first row is used, across all selected columns, which is why the
        ' prompt asks for one row. A seat's old number goes into Tag before its text becomes 0; an
        ' already empty seat stores 0 there and so is not collected below.
        With Grid3.Selection

            For i As Integer = .FirstCol To .LastCol


                ii = .FirstRow

                If Grid3.Cell(ii, i).MergeCell And Grid3.Cell(ii, i).Comment <> "" Then
                    Grid3.Cell(ii, i).Tag = Grid3.Cell(ii, i).Text
                    Grid3.Cell(ii, i).Text = 0

                End If

            Next
        End With


        ' Collects the removed numbers of every empty seat whose comment starts with B, across the
        ' whole grid. A Tag of 0 marks a seat whose number was already taken out by an earlier
        ' renumbering, so it is not counted again.
        For i As Integer = 1 To Grid3.Cols - 1
            For j As Integer = 1 To Grid3.Rows - 1

                If Grid3.Cell(j, i).MergeCell And Grid3.Cell(j, i).Comment <> "" Then

                    xzh = Grid3.Cell(j, i).IntegerValue
                    lx = Grid3.Cell(j, i).Comment.Substring(0, 1)

                    If lx = "B" And xzh = 0 And Val(Grid3.Cell(j, i).Tag) > 0 Then

                        removedText = removedText & Grid3.Cell(j, i).Tag & ","
                        removed.Add(Grid3.Cell(j, i).Tag)

                    End If

                End If
            Next

        Next


        ' Answering No leaves the blanked seats with their numbers still in Tag, so a later run
        ' collects those numbers again together with any new ones.
        tjmsg = "是否需要将后面的座次号自动调整?" & hcf & "如不调整，原来在" & removedText & "中的人员将跳过，不安排入座。"


        If MsgBox(tjmsg, MsgBoxStyle.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        Dim cou As Integer = 0

        For i As Integer = 1 To Grid3.Cols - 1
            For j As Integer = 1 To Grid3.Rows - 1

                If Grid3.Cell(j, i).MergeCell And Grid3.Cell(j, i).Comment <> "" Then

                    xzh = Grid3.Cell(j, i).IntegerValue
                    lx = Grid3.Cell(j, i).Comment.Substring(0, 1)

                    ' Each B seat moves down by the count of removed numbers below it, e.g. with 3
                    ' and 5 removed, seat 7 becomes 5 and seat 4 becomes 3. Empty seats stay 0, and
                    ' their Tag becomes 0 because their number is now taken out.
                    cou = 0

                    ' xzh is read before the cell changes, so each seat is compared with the
                    ' removed numbers in its old numbering.
                    If lx = "B" Then
                        For Each lt As Integer In removed
                            If xzh > lt Then
                                cou = cou + 1
                            End If
                        Next

                        If xzh > 0 Then
                            Grid3.Cell(j, i).Text = xzh - cou

                        ElseIf xzh = 0 Then
                            Grid3.Cell(j, i).Tag = 0
                        End If

                    End If

                End If

            Next
        Next

    End Sub

    Private Sub tjLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tjLabel.Click

    End Sub

    ''' <summary>
    ''' Opens khpzxt.chm from the application's startup folder, adding a backslash only when the
    ''' path lacks one.
    ''' </summary>
    Private Sub HMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HMenuItem.Click

        Dim pat As String

        pat = Application.StartupPath

        If pat.Last <> "\" Then pat = pat & "\"

        System.Diagnostics.Process.Start(pat & "khpzxt.chm")

    End Sub

End Class
