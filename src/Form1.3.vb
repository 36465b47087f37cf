' Edits a seat chart on Grid3 and saves and opens an attendee list on Grid2 and a venue file on
' Grid3. A seat is a merged block whose top-left cell carries a comment made of a one-character
' prefix, "-" and a number. The numbering handlers count such seats in the first selected row, ask
' for a start number (offered as maxhh + 1) and number the row from the centre outward. After a
' row is numbered, maxh stores its highest number in maxhh, which sets the default for the next
' row. List saves reuse the path kept in opmdpt, which opmd sets when a list is opened.
Imports FlexCell

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears text, tag, comment and borders from every selected cell, then unmerges the area.
    ''' Seats are recognised by merging plus a non-empty comment, so cleared cells no longer count
    ''' as seats. Redraw stays off during the loop, so the grid repaints once at the end.
    ''' </summary>
    Private Sub DelMItem_Click(sender As System.Object, e As System.EventArgs) Handles DelMItem.Click
        Dim i, j As Integer
        Dim sel As Selection
        sel = Grid3.Selection
        Grid3.AutoRedraw = False
        For i = sel.FirstCol To sel.LastCol
            For j = sel.FirstRow To sel.LastRow
                Grid3.Cell(j, i).Text = ""
                Grid3.Cell(j, i).Tag = ""
                Grid3.Cell(j, i).Comment = ""
                Grid3.Cell(j, i).Border(EdgeEnum.AllBorders) = LineStyleEnum.lsNone
            Next
        Next
        sel.MergeCells = False
        sel = Nothing
        Grid3.Refresh()
        Grid3.AutoRedraw = True
    End Sub

    ''' <summary>
    ''' Moves the selected seat by the step in NuUpDown1 in direction op ("u", "d", "l" or "r"). The
    ''' move is refused when the row or column the seat would enter already holds a merged cell, so
    ''' seats never overlap, and when the step would take the seat past the edge of the grid.
    ''' </summary>
    Private Sub movezw(ByVal op As String) '操作座位的函数
        Dim i, j As Integer
        Dim w1, w2 As Integer
        ' The destination is worked out from the active cell, while the edge and collision checks
        ' use the selection's bounds tr, ra, fa and tf.
        i = Grid3.ActiveCell.Row
        j = Grid3.ActiveCell.Col
        Dim tr, tf As Integer
        Dim ca, ra, fa As Integer
        tr = Grid3.Selection.LastRow
        ra = Grid3.Selection.LastCol
        fa = Grid3.Selection.FirstRow
        tf = Grid3.Selection.FirstCol
        w1 = 0
        w2 = 0
        ' Values below 1 become 1, so every accepted move changes the seat's position.
        ca = Convert.ToInt32(NuUpDown1.Value)
        If ca < 1 Then ca = 1
        If op = "u" Then
            ' Rows and columns numbered 0 are never entered. Example: from active row 3, a step of
            ' 2 reaches row 1 and is allowed, while a step of 3 would reach row 0 and is refused.
            If i - ca < 1 Then
                MsgBox("已经到最顶了")
                Exit Sub
            Else
                ' Only the one row that the seat's top edge lands on is checked, across the seat's
                ' columns tf to ra.
                For k = tf To ra
                    If Grid3.Cell(i - ca, k).MergeCell = True Then
                        MsgBox("上面有座位，不能移动了！")
                        Exit Sub
                    End If
                Next
                w1 = i - ca
                w2 = j
            End If
        End If
        If op = "d" Then
            ' Downward moves test the selection's last row. For a seat on rows 4 to 5 with step 1,
            ' row 6 is checked and must be no more than Rows - 1. The paste target is still the
            ' active row plus the step.
            If tr + ca > Grid3.Rows - 1 Then
                MsgBox("已经到最底了")
                Exit Sub
            Else
                For k = tf To ra
                    If Grid3.Cell(tr + ca, k).MergeCell = True Then
                        MsgBox("下面有座位，不能移动了！")
                        Exit Sub
                    End If
                Next
                w1 = i + ca
                w2 = j
            End If
        End If
        If op = "l" Then
            If j - ca < 1 Then
                MsgBox("已经到最 左边了")
                Exit Sub
            Else
                For k = fa To tr
                    If Grid3.Cell(k, j - ca).MergeCell = True Then
                        MsgBox("左面有座位，不能移动了！")
                        Exit Sub
                    End If
                Next
                w1 = i
                w2 = j - ca
            End If
        End If
        If op = "r" Then
            ' Rightward moves mirror the downward case, testing the last selected column against
            ' Cols - 1.
            If ra + ca > Grid3.Cols - 1 Then
                MsgBox("已经到最右边了")
                Exit Sub
            Else
                For k = fa To tr
                    If Grid3.Cell(k, ra + ca).MergeCell = True Then
                        MsgBox("右面有座位，不能移动了！")
                        Exit Sub
                    End If
                Next
                w1 = i
                w2 = j + ca
            End If
        End If
        Grid3.AutoRedraw = False
        ' Before the cut, the first character of the seat's comment (its prefix) is kept in coplx,
        ' as CutMItem_Click also does.
        If Not Grid3.ActiveCell.Comment = "" Then coplx = Grid3.ActiveCell.Comment.Substring(0, 1)
        ' The seat moves by cutting the block, unmerging the old area, selecting the single
        ' destination cell and pasting the cut block there.
        Grid3.Selection.CutData()
        Grid3.Selection.MergeCells = False
        Grid3.Range(w1, w2, w1, w2).SelectCells()
        Grid3.Selection.PasteData()
        Grid3.Refresh()
        Grid3.AutoRedraw = True



    End Sub

    


    ''' <summary>
    ''' Turns the selection into one seat: merged, wrapped, centred, thin-bordered, with vertical
    ''' text, and comment "B-1" and text 1 in its top-left cell. The numbering routines look for
    ''' that comment and later rewrite it as "B-" plus the new number.
    ''' </summary>
    Private Sub SesMItem_Click(sender As System.Object, e As System.EventArgs) Handles SesMItem.Click
        Dim aa As Selection
        aa = Grid3.Selection
        aa.MergeCells = True
        aa.WrapText = True
        aa.Alignment = AlignmentEnum.flexAlignCenterCenter
        aa.Borders(EdgeEnum.AllBorders) = LineStyleEnum.lsThin
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Comment = "B-1"
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Text = 1
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Orientation = TextOrientationEnum.txtVerticalLtR
        aa = Nothing
    End Sub

    ''' <summary>
    ''' Counts the seats in the selection's first row, testing each selected column for a merged
    ''' cell with a non-empty comment. It passes the count and row to the left-to-right numbering:
    ''' even counts go to zhss, odd counts to zhds. If no seat is found it shows a message and
    ''' numbers nothing.
    ''' </summary>
    Public Sub zdbzwh()
        Dim zws, s As Integer
        Dim darr As Selection
        zws = 0
        s = 0
        darr = Grid3.Selection
        s = darr.FirstRow
        For k = darr.FirstCol To darr.LastCol
            If Grid3.Cell(s, k).MergeCell Then
                If Grid3.Cell(s, k).Comment <> "" Then
                    zws = zws + 1
                End If
            End If
        Next
        If zws < 1 Then
            MsgBox("请选择一行座位再进行自动编号！")
            Exit Sub
        End If
        darr = Nothing
        If zws Mod 2 = 0 Then
            zhss(zws, s)
        Else
            zhds(zws, s)
        End If
    End Sub

    ''' <summary>
    ''' Counts the row's seats the same way as zdbzwh, but hands even counts to zhss1 and odd counts
    ''' to zhds1, which number from right to left.
    ''' </summary>
    Public Sub zdbzwh1()
        Dim zws, s As Integer
        Dim darr As Selection
        zws = 0
        s = 0
        darr = Grid3.Selection
        s = darr.FirstRow
        For k = darr.FirstCol To darr.LastCol
            If Grid3.Cell(s, k).MergeCell Then
                If Grid3.Cell(s, k).Comment <> "" Then
                    zws = zws + 1
                End If
            End If
        Next
        If zws < 1 Then
            MsgBox("请选择一行座位再进行自动编号！")
            Exit Sub
        End If
        darr = Nothing
        If zws Mod 2 = 0 Then
            zhss1(zws, s)
        Else
            zhds1(zws, s)
        End If
    End Sub


    ''' <summary>
    ''' Returns the largest IntegerValue among seat cells in the selection's first row, or 0 if
    ''' there are none. Because maxh starts at 0, zero or negative values never replace it.
    ''' </summary>
    Public Function maxh() As Integer
      
        Dim s As Integer
        maxh = 0
        Dim maxxh As Integer = 0
        Dim darr As Selection
        darr = Grid3.Selection
        s = darr.FirstRow
        For i = darr.FirstCol To darr.LastCol
            If Grid3.Cell(s, i).MergeCell = True Then
                If Grid3.Cell(s, i).Comment <> "" Then
                    maxxh = Grid3.Cell(s, i).IntegerValue
                    If maxxh > maxh Then
                        maxh = maxxh
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Numbers the selected row left to right, then stores its highest number in maxhh. Example:
    ''' five seats from 1 top out at 5, so the next row's prompt offers 6.
    ''' </summary>
    Private Sub ZdbhMItem_Click(sender As System.Object, e As System.EventArgs) Handles ZdbhMItem.Click
        zdbzwh()
        maxhh = maxh()
       
    End Sub

    ''' <summary>
    ''' Numbers an odd row outward from the centre, with the start number in the middle. Values step
    ''' down by 2 from tmax = zws - 2 + ixh until one above the start, then jump to the start and
    ''' step up by 2. A row of one seat starts at tmax = ixh, so its seat gets the start number.
    ''' Example: start 1 with 5 seats, left to right, gives 4, 2, 1, 3, 5.
    ''' </summary>
    Private Sub zhds(ByVal zws As Integer, ByVal ar As Integer) '从左到右，从下到上排列的座号
        Dim t As Integer '座号增长值
        Dim ixh, tii, ixhkh, tmax As Integer
        
        Dim kh As String
        Dim darr As Selection
        darr = Grid3.Selection
        ' Val gives a Double that is narrowed to Integer. Any entry that yields less than 1 leaves
        ' the row unchanged.
        ixh = Val(InputBox("请输入本行的起始座位号：" + hcf + "下面文本框中的默认起始号是根据上行自动生成，请认真核对", "", maxhh + 1))
        If ixh < 1 Then Exit Sub
        ' Math.Max keeps tmax at the start number for a single seat, rather than one below it.
        tmax = Math.Max(zws - 2, 0) + ixh
        ixhkh = 0
        kh = ""
        tii = 0
        t = 2
        tii = tmax
        For i = darr.FirstCol To darr.LastCol
            ' This uses the same seat test as the count in zdbzwh, so the loop writes as many
            ' numbers as zws counted.
            If Grid3.Cell(ar, i).MergeCell = True And Grid3.Cell(ar, i).Comment <> "" Then
                ' The comment's first character is kept as the prefix, so "B-1" becomes "B-" plus
                ' the new number, while the cell text shows only the number.
                kh = Grid3.Cell(ar, i).Comment.Substring(0, 1)
                ixhkh = ixhkh + 1
                Grid3.Cell(ar, i).Comment = kh & "-" & tii
                Grid3.Cell(ar, i).Text = tii
                ' Reaching one above the start ends the descending half. The next seat gets the
                ' start number, and t = -2 turns the subtraction into a step up by 2.
                If tii - ixh = 1 Then
                    tii = ixh
                    t = -2
                Else
                    tii = tii - t
                End If

            End If
        Next
        darr = Nothing

    End Sub

    ''' <summary>
    ''' Uses the same centre-out odd numbering as zhds but walks columns right to left. Example:
    ''' with start 1 and five seats, the values 4, 2, 1, 3, 5 are written from the right, so left to
    ''' right the row reads 5, 3, 1, 2, 4.
    ''' </summary>
    Private Sub zhds1(ByVal zws As Integer, ByVal ar As Integer) '从右到左，从下到上排列的座号
        Dim t As Integer '座号增长值
        Dim ixh, tii, ixhkh, tmax As Integer

        Dim kh As String
        Dim darr As Selection
        darr = Grid3.Selection
        ixh = Val(InputBox("请输入本行的起始座位号：" + hcf + "下面文本框中的默认起始号是根据上行自动生成，请认真核对", "", maxhh + 1))
        If ixh < 1 Then Exit Sub
        tmax = Math.Max(zws - 2, 0) + ixh
        ixhkh = 0
        kh = ""
        tii = 0
        t = 2
        tii = tmax
        For i = darr.LastCol To darr.FirstCol Step -1
            If Grid3.Cell(ar, i).MergeCell = True And Grid3.Cell(ar, i).Comment <> "" Then
                kh = Grid3.Cell(ar, i).Comment.Substring(0, 1)
                ixhkh = ixhkh + 1
                Grid3.Cell(ar, i).Comment = kh & "-" & tii
                Grid3.Cell(ar, i).Text = tii
                If tii - ixh = 1 Then
                    tii = ixh
                    t = -2
                Else
                    tii = tii - t
                End If
            End If
        Next
        darr = Nothing

    End Sub

    ''' <summary>
    ''' Numbers an even row walking right to left. Values fall by 2 from tmax = zws + ixh - 2 down
    ''' to the start, then continue from start + 1 upward by 2. Example: six seats from 1 are
    ''' written 5, 3, 1, 2, 4, 6 from the right, so left to right the row reads 6, 4, 2, 1, 3, 5.
    ''' </summary>
    Private Sub zhss1(ByVal zws As Integer, ByVal ar As Integer) '从右到左，从上到下排列的座号
        Dim t As Integer '座号增长值
        Dim ixh, tii, ixhkh, tmax As Integer

        Dim kh As String
        Dim darr As Selection
        darr = Grid3.Selection
        ixh = Val(InputBox("请输入本行的起始座位号：" + hcf + "下面文本框中的默认起始号是根据上行自动生成，请认真核对", "", maxhh + 1))
        If ixh < 1 Then Exit Sub
        tmax = zws + ixh - 2
        ixhkh = 0
        kh = ""
        tii = 0
        t = 2
        tii = tmax
        For i = darr.LastCol To darr.FirstCol Step -1
            If Grid3.Cell(ar, i).MergeCell = True And Grid3.Cell(ar, i).Comment <> "" Then
                kh = Grid3.Cell(ar, i).Comment.Substring(0, 1)
                ixhkh = ixhkh + 1
                Grid3.Cell(ar, i).Comment = kh & "-" & tii
                Grid3.Cell(ar, i).Text = tii
                ' Once the start is written, the next value is start + 1, the lowest number of the
                ' other half, and t = -2 makes later steps climb by 2.
                If tii = ixh Then
                    tii = tii + 1
                    t = -2
                Else
                    tii = tii - t
                End If

            End If
        Next
        darr = Nothing
    End Sub

    ''' <summary>
    ''' Numbers an even row with the same sequence as zhss1 but walking left to right. Example: six
    ''' seats from 1 read 5, 3, 1, 2, 4, 6, with the start third from the left.
    ''' </summary>
    Private Sub zhss(ByVal zws As Integer, ByVal ar As Integer) '从左到右，从上到下排列的座号
        Dim t As Integer '座号增长值
        Dim ixh, tii, ixhkh, tmax As Integer

        Dim kh As String
        Dim darr As Selection
        darr = Grid3.Selection
        ixh = Val(InputBox("请输入本行的起始座位号：" + hcf + "下面文本框中的默认起始号是根据上行自动生成，请认真核对", "", maxhh + 1))
        If ixh < 1 Then Exit Sub
        tmax = zws + ixh - 2
        ixhkh = 0
        kh = ""
        tii = 0
        t = 2
        tii = tmax
        For i = darr.FirstCol To darr.LastCol
            If Grid3.Cell(ar, i).MergeCell = True And Grid3.Cell(ar, i).Comment <> "" Then
                kh = Grid3.Cell(ar, i).Comment.Substring(0, 1)
                ixhkh = ixhkh + 1
                Grid3.Cell(ar, i).Comment = kh & "-" & tii
                Grid3.Cell(ar, i).Text = tii
                If tii = ixh Then
                    tii = tii + 1
                    t = -2
                Else
                    tii = tii - t
                End If

            End If
        Next
        darr = Nothing

    End Sub


    ''' <summary>
    ''' Right-to-left counterpart of ZdbhMItem_Click; maxhh is updated the same way afterwards.
    ''' </summary>
    Private Sub ZdbhlefMItem_Click(sender As System.Object, e As System.EventArgs) Handles ZdbhlefMItem.Click
        zdbzwh1()
        maxhh = maxh()
    End Sub


    Private Sub TButprint_Click(sender As System.Object, e As System.EventArgs) Handles TButprint.Click
        acgrid.PrintPreview()
    End Sub


    
    ''' <summary>
    ''' Each of the four arrow buttons passes its direction letter to movezw, which moves the
    ''' selected seat by the NuUpDown1 step.
    ''' </summary>
    Private Sub Butright_Click(sender As System.Object, e As System.EventArgs) Handles Butright.Click
        movezw("r")
    End Sub

    Private Sub Buttop_Click(sender As System.Object, e As System.EventArgs) Handles Buttop.Click
        movezw("u")
    End Sub

    Private Sub Butboot_Click(sender As System.Object, e As System.EventArgs) Handles Butboot.Click
        movezw("d")
    End Sub

    Private Sub Butleft_Click(sender As System.Object, e As System.EventArgs) Handles Butleft.Click
        movezw("l")
    End Sub

    ''' <summary>
    ''' Cuts the selection the same way movezw does, keeping the comment prefix in coplx and
    ''' unmerging the old area, but leaves placing the data to a later paste.
    ''' </summary>
    Private Sub CutMItem_Click(sender As System.Object, e As System.EventArgs) Handles CutMItem.Click
        If Not Grid3.ActiveCell.Comment = "" Then coplx = Grid3.ActiveCell.Comment.Substring(0, 1)
        Grid3.Selection.CutData()
        Grid3.Selection.MergeCells = False
    End Sub

    ''' <summary>
    ''' Merges the selection into a heading with placeholder title text at size 20. It gets no
    ''' comment, so the numbering routines and maxh skip it, but setfont, which tests only for
    ''' merging, still styles it.
    ''' </summary>
    Private Sub SbtMItem_Click(sender As System.Object, e As System.EventArgs) Handles SbtMItem.Click
        Dim aa As Selection
        aa = Grid3.Selection
        aa.MergeCells = True
        aa.WrapText = True
        aa.Alignment = AlignmentEnum.flexAlignCenterCenter
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Text = "某某市某某会议座次表"
        Grid3.Cell(aa.FirstRow, aa.FirstCol).FontSize = 20
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Orientation = TextOrientationEnum.txtHorizontal
        aa = Nothing
    End Sub

    Private Sub SzhMItem_Click(sender As System.Object, e As System.EventArgs) Handles SzhMItem.Click

    End Sub

    ''' <summary>
    ''' Like SbtMItem_Click, this merges the selection into a label with no comment, here a seat
    ''' label; phMItem_Click does the same for a row label.
    ''' </summary>
    Private Sub zhMItem_Click(sender As System.Object, e As System.EventArgs) Handles zhMItem.Click
        Dim aa As Selection
        aa = Grid3.Selection
        aa.MergeCells = True
        aa.WrapText = True
        aa.Alignment = AlignmentEnum.flexAlignCenterCenter
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Text = "1座"
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Orientation = TextOrientationEnum.txtHorizontal
        aa = Nothing
    End Sub

    Private Sub phMItem_Click(sender As System.Object, e As System.EventArgs) Handles phMItem.Click
        Dim aa As Selection
        aa = Grid3.Selection
        aa.MergeCells = True
        aa.WrapText = True
        aa.Alignment = AlignmentEnum.flexAlignCenterCenter
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Text = "1排"
        Grid3.Cell(aa.FirstRow, aa.FirstCol).Orientation = TextOrientationEnum.txtHorizontal
        aa = Nothing
    End Sub

    ''' <summary>
    ''' Fills the font-name list from the installed font families, adding them in reverse of the
    ''' collection's order. The size list is filled from fontsize in its own order.
    ''' </summary>
    Private Sub getfont()
        Dim listFontLength, i As Integer
        Dim fontFamilys As Drawing.FontFamily()
        Dim MyFont = New System.Drawing.Text.InstalledFontCollection()
        fontFamilys = MyFont.Families
        listFontLength = fontFamilys.Length
        For i = listFontLength - 1 To 0 Step -1
            Me.Comfont.Items.Add(fontFamilys(i).Name)
        Next
        For i = 0 To fontsize.Count - 1
            Sizecom.Items.Add(fontsize(i))
        Next
    End Sub

    ''' <summary>
    ''' Applies one font attribute, chosen by s, to each merged cell in the selection: "n" for the
    ''' name, "s" for the size, "b", "i" or "u" for toggles, and "c" for colour. Unmerged cells are
    ''' left as they are. An exception ends the loop and is dropped without a message.
    ''' </summary>
    Private Sub setfont(ByVal s As String)
        Try
            Dim tr, ta, tf, tc As Integer
            tr = Grid3.Selection.LastRow
            ta = Grid3.Selection.LastCol
            tf = Grid3.Selection.FirstRow
            tc = Grid3.Selection.FirstCol
            Grid3.AutoRedraw = False
            Dim cd As New ColorDialog()
            ' The colour dialog is shown only for "c", the only case that reads cd.Color. A cancelled
            ' dialog clears s, so no cell is changed.
            If s = "c" Then
                If cd.ShowDialog() <> DialogResult.OK Then s = ""
            End If
            ' The second = is a comparison, so each of these lines flips the button's Checked
            ' state (True becomes True = False, which is False). The loop then writes that new
            ' state to the cells.
            If s = "b" Then bolBut.Checked = bolBut.Checked = False
            If s = "i" Then ItaBut.Checked = ItaBut.Checked = False
            If s = "u" Then UnlBut.Checked = UnlBut.Checked = False
            For i = tf To tr
                For j = tc To ta
                    If Grid3.Cell(i, j).MergeCell Then
                        If s = "n" Then Grid3.Cell(i, j).FontName = Comfont.Text
                        ' Sizecom.Text is converted implicitly, so text that cannot be read as a
                        ' number throws inside the Try.
                        If s = "s" Then Grid3.Cell(i, j).FontSize = Sizecom.Text
                        If s = "b" Then Grid3.Cell(i, j).FontBold = bolBut.Checked
                        If s = "i" Then Grid3.Cell(i, j).FontItalic = ItaBut.Checked
                        If s = "u" Then Grid3.Cell(i, j).FontUnderline = UnlBut.Checked
                        If s = "c" Then Grid3.Cell(i, j).ForeColor = cd.Color
                    End If
                Next
            Next

            Grid3.AutoRedraw = True
            Grid3.Refresh()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Comfont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comfont.SelectedIndexChanged
        setfont("n")
    End Sub

    Private Sub Sizecom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sizecom.SelectedIndexChanged
        setfont("s")
    End Sub

    Private Sub bolBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bolBut.Click
        setfont("b")
    End Sub

    Private Sub ItaBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItaBut.Click
        setfont("i")
    End Sub

    Private Sub UnlBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnlBut.Click
        setfont("u")
    End Sub

    Private Sub ColBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColBut.Click
        setfont("c")
    End Sub

    Private Sub Grid2_Load(sender As System.Object, e As System.EventArgs) Handles Grid2.Load

    End Sub

    ''' <summary>
    ''' Column 4's drop-down is cleared and refilled on each drop with the two place choices, venue
    ''' or rostrum, so the list never builds up duplicates.
    ''' </summary>
    Private Sub Grid2_ComboDropDown(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboDropDownEventArgs) Handles Grid2.ComboDropDown
        If e.Col = 4 Then
            Grid2.ComboBox(4).Items.Clear()
            Grid2.ComboBox(4).Items.Add("会场")
            Grid2.ComboBox(4).Items.Add("主席台")
        End If

    End Sub

    ''' <summary>
    ''' Saves Grid2 as a list file. With "o" it always asks for a path and refuses an existing file;
    ''' with "s" it reuses opmdpt and asks only when that is empty. Any other t leaves pt empty, so
    ''' nothing is saved. The saved path goes into opmdpt, so later "s" calls write to the same
    ''' file.
    ''' </summary>
    Private Sub svmd(ByVal t As String)
        Try
            Dim pt As String = ""
            If t = "o" Then
                Dim aa As New SaveFileDialog
                aa.FileName = "参会名单"
                aa.Filter = "名单文件 (*.mdc)|*.mdc|All files (*.*)|*.*"
                aa.RestoreDirectory = True
                If aa.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                pt = aa.FileName
                If System.IO.File.Exists(pt) Then
                    MsgBox("已有文件：" + hcf + pt)
                    Exit Sub
                End If
            ElseIf t = "s" Then
                pt = opmdpt
                If pt = "" Then
                    Dim sf As New SaveFileDialog
                    sf.FileName = "参会名单"
                    sf.Filter = "名单文件 (*.mdc)|*.mdc|All files (*.*)|*.*"
                    sf.RestoreDirectory = True
                    If sf.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    pt = sf.FileName
                Else
                End If
            End If
            If pt = "" Then Exit Sub
            Grid2.SaveFile(pt)
            opmdpt = pt
        Catch ex As Exception
            MsgBox("保存失败")
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the path the way svmd does, except that "s" with a dialog also refuses an existing
    ''' file. The grid is written to chmd.flx in the startup folder and then copied over the chosen
    ''' path. opmdpt is not updated here.
    ''' </summary>
    Private Sub svmd1(ByVal t As String)
        Try
            Dim namestr As String
            namestr = Application.StartupPath
            ' A backslash is added only when the startup path lacks one, so the file name always
            ' follows a separator.
            If namestr.Substring(namestr.Length - 1, 1) <> "\" Then namestr += "\"
            namestr += "chmd.flx"
            ' Any earlier temp file is removed before the dialogs run, even if the user then
            ' cancels.
            If System.IO.File.Exists(namestr) Then System.IO.File.Delete(namestr)
            Dim fp As String = ""
            If t = "o" Then
                Dim aa As New SaveFileDialog
                aa.FileName = "参会名单"
                aa.Filter = "名单文件 (*.mdc)|*.mdc|All files (*.*)|*.*"
                aa.RestoreDirectory = True
                If aa.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                fp = aa.FileName
                If System.IO.File.Exists(fp) Then
                    MsgBox("已有文件：" + hcf + fp)
                    Exit Sub
                End If
            ElseIf t = "s" Then
                fp = opmdpt
                If fp = "" Then
                    Dim sf As New SaveFileDialog
                    sf.FileName = "参会名单"
                    sf.Filter = "名单文件 (*.mdc)|*.mdc|All files (*.*)|*.*"
                    sf.RestoreDirectory = True
                    If sf.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    fp = sf.FileName
                    If System.IO.File.Exists(fp) Then
                        MsgBox("已有文件：" + hcf + fp)
                        Exit Sub
                    End If
                Else
                    fp = opmdpt
                End If
            End If

            If fp = "" Then Exit Sub
            Grid2.SaveFile(namestr)
            ' The current list file is overwritten only by the copy, after the new one is written.
            System.IO.File.Copy(namestr, fp, True)
        Catch ex As Exception
            MsgBox("保存失败")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a list file into Grid2 and records its path in opmdpt, which svmd("s") and svmd1("s")
    ''' then write back to. A cancel or an error leaves opmdpt unchanged, and errors are dropped
    ''' silently.
    ''' </summary>
    Private Sub opmd()
        Try
            Dim pt As String = ""
            Dim opd As New OpenFileDialog
            opd.FileName = "参会名单"
            opd.Filter = "名单文件 (*.mdc)|*.mdc|All files (*.*)|*.*"
            opd.RestoreDirectory = True
            If opd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            pt = opd.FileName

            Grid2.OpenFile(pt)
            Grid2.AutoRedraw = True
            opmdpt = pt
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Opens a venue file and refills the paper controls from it. The paper name comes from the Tag
    ''' of cell (1,1); orientation and size come from the page setup. On an error redraw is turned
    ''' back on and a message is shown.
    ''' </summary>
    Private Sub ophc()
        Try
            Dim pt As String = ""
            Dim opd As New OpenFileDialog
            opd.FileName = ""
            opd.Filter = "会场文件 (*.hcb)|*.hcb|All files (*.*)|*.*"
            opd.RestoreDirectory = True
            If opd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            pt = opd.FileName
            Grid3.AutoRedraw = False
            Grid3.OpenFile(pt)
            Compaper.Text = Grid3.Cell(1, 1).Tag
            Radhx.Checked = Grid3.PageSetup.Landscape
            Grid3.AutoRedraw = True
            ophcpt = pt
            ' When the page is landscape, the width box takes the paper's height and the height
            ' box its width, so the boxes match the turned page. Each value is multiplied by
            ' 2.54/10 and truncated: 827 gives Int(210.058) = 210, and 1169 gives Int(296.926) =
            ' 296.
            Texw.Text = Int(If(Grid3.PageSetup.Landscape, Grid3.PageSetup.PaperSize.Height, Grid3.PageSetup.PaperSize.Width) * 2.54 / 10)
            Texh.Text = Int(If(Grid3.PageSetup.Landscape, Grid3.PageSetup.PaperSize.Width, Grid3.PageSetup.PaperSize.Height) * 2.54 / 10)
        Catch ex As Exception
            Grid3.AutoRedraw = True
            MsgBox("打开失败")
        End Try
    End Sub

   
End Class
