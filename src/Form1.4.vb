' Saves and opens seat-plan grids, makes seat cells, counts attendees and fills the seat cells of
' Grid3 with names from the attendee list in Grid2. Each Grid2 row has a name in column 1, a head
' count in column 2, an attend flag in column 3 and a place, podium (主席台) or hall (会场), in column
' 4. Seat cells in Grid3 are merged cells whose Comment starts with A for podium or B for hall,
' and whose integer value is the seat number. A fill stores each seat number in the cell's Tag and
' writes a name into its text. A clear copies the Tag back, and the fill commands stay disabled
' between the two.
Imports FlexCell

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''保存人员姓名坐次文件
    Private Sub svhc(ByVal t As String)
        ' t selects the mode. With "o" a new name is always asked for and an existing file is
        ' refused. With "s" ophcpt, the path last saved, is reused, and a name is asked for only
        ' when it is empty. Any other t leaves the name empty, so nothing is saved.
        Dim strFileName As String = ""
        If t = "o" Then
            Dim sfddd As New SaveFileDialog
            sfddd.FileName = "会议厅"
            sfddd.Filter = "会场文件 (*.hcb)|*.hcb|All files (*.*)|*.*"
            sfddd.RestoreDirectory = True
            If sfddd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return
            strFileName = sfddd.FileName
            ' Save As never overwrites: an existing file only raises a message and the grid is not
            ' written.
            If System.IO.File.Exists(strFileName) Then
                MsgBox("已有文件：" & hcf & strFileName)
                Return
            End If
        ElseIf t = "s" Then
            strFileName = ophcpt
            If strFileName = "" Then
                Dim sfddd As New SaveFileDialog
                sfddd.FileName = "会议厅"
                sfddd.Filter = "会场文件 (*.hcb)|*.hcb|All files (*.*)|*.*"
                sfddd.RestoreDirectory = True
                If sfddd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return
                strFileName = sfddd.FileName
            Else

            End If

        End If
        If strFileName = "" Then Return
        ' ophcpt is set only after the write, so cancelling a dialog keeps the earlier path for
        ' later saves.
        Grid3.SaveFile(strFileName)
        ophcpt = strFileName
    End Sub

    Private Sub TButsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButsave.Click '保存文件
        ' Tab 0 saves through svmd and tab 1 through svhc, both in "s" mode; any other tab does
        ' nothing.
        If Me.TabControl1.SelectedIndex = 0 Then
            svmd("s")
        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            svhc("s")
        End If

    End Sub

    Private Sub TButhczw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButhczw.Click
        ' Opening is routed by tab the same way as saving.
        If Me.TabControl1.SelectedIndex = 0 Then
            opmd()
        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            ophc()
        End If
    End Sub

    Private Sub Radhx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radhx.CheckedChanged
        Dim t As String = ""
        ' Both branches swap the width and height texts, so each change of the check state swaps
        ' them once, and two changes bring them back.
        If Me.Radhx.Checked Then
            t = Texw.Text
            Texw.Text = Texh.Text
            Texh.Text = t
        Else
            t = Texw.Text
            Texw.Text = Texh.Text
            Texh.Text = t
        End If

    End Sub

    Private Sub SehMItemzxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SehMItemzxt.Click
        ' Makes the selection one podium seat. The Comment "A-1" marks it for the fill methods,
        ' which read only its first letter, and the text 1 is the seat number they read through
        ' IntegerValue.
        Dim sel As Selection = Grid3.Selection
        sel.MergeCells = True
        sel.WrapText = True
        sel.Alignment = FlexCell.AlignmentEnum.MiddleCenter
        sel.Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
        Grid3.Cell(sel.FirstRow, sel.FirstCol).Comment = "A-1"
        Grid3.Cell(sel.FirstRow, sel.FirstCol).Text = 1
        Grid3.Cell(sel.FirstRow, sel.FirstCol).Orientation = Global.FlexCell.TextOrientationEnum.Normal
        sel = Nothing
    End Sub

    Private Sub SesMItemzxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SesMItemzxt.Click
        ' Builds the same podium seat as the previous menu item, but with the text turned 90
        ' degrees.
        Dim sel As Selection = Grid3.Selection
        sel.MergeCells = True
        sel.WrapText = True
        sel.Alignment = FlexCell.AlignmentEnum.MiddleCenter
        sel.Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
        Grid3.Cell(sel.FirstRow, sel.FirstCol).Comment = "A-1"
        Grid3.Cell(sel.FirstRow, sel.FirstCol).Text = 1
        Grid3.Cell(sel.FirstRow, sel.FirstCol).Orientation = Global.FlexCell.TextOrientationEnum.Rotate90
        sel = Nothing
    End Sub



    Private Sub temendw()
        ' hallNames and podiumNames are keyed by seat number as text and give the name for each
        ' seat. rowTexts holds one comma list of hall numbers per grid row, freeSeats the hall
        ' numbers not yet given, and rowEnds the first and last hall number of each row.
        Dim hallNames As New Collection
        Dim podiumNames As New Collection
        Dim rowTexts As New Collection
        Dim freeSeats As New ArrayList
        Dim rowEnds As New ArrayList
        Dim hallNo As Integer = 1
        Dim podiumNo As Integer = 1
        Dim msg As String = ""
        Dim seatType As String = ""
        Dim seat As Integer
        Dim seatNo As Integer = 0
        Dim rowText As String = ""
        Dim so As Integer
        Dim k As Double
        Dim nextRow() As String
        Dim oneRow As String
        Dim rowSeats() As String
        With Grid2
            ' Counts heads as tj does. Each attending row adds its count to the podium or hall
            ' total, and each hall head appends the next number, so freeSeats starts in ascending
            ' order.
            For so = 1 To .Rows - 1
                If .Cell(so, 3).Text = "1" And Val(.Cell(so, 2).Text) > 0 Then
                    For k = 1 To Val(.Cell(so, 2).Text)
                        If .Cell(so, 4).Text = "会场" Then
                            freeSeats.Add(hallNo)
                            hallNo = hallNo + 1
                        End If
                        If .Cell(so, 4).Text = "主席台" Then podiumNo = podiumNo + 1
                    Next
                End If
            Next
            ' One more number closes the list. For example, three hall heads give freeSeats 1, 2,
            ' 3, 4 and hallNo 4.
            freeSeats.Add(hallNo)
        End With
        msg = "主席台入座：[" & podiumNo - 1 & "]人" & hcf & "会场入座：[" & hallNo - 1 & "]人" & hcf & "共入座：[" & hallNo - 1 + podiumNo - 1 & "]人" & hcf & hcf & "填充吗？"
        ' Answering No ends the method before any grid is changed.
        If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return
        With Grid3
            .AutoRedraw = False
            Dim arrlistc As New ArrayList
            ' Index 0 holds a placeholder 0, so arrlistc(1) is the row's first hall number in
            ' column order and the last index holds its last.
            arrlistc.Add(0)
            Dim j1 As Integer = 0
            Dim f1 As Integer = 1
            ' Groups the hall ("B") seat numbers of each grid row in column order, so a unit can
            ' carry on to the next row when it reaches a row end. r runs one past the last row, so
            ' that the last row holding seats is flushed too.
            For r = 1 To .Rows
                For c = 1 To .Cols - 1
                    ' At the first column of a new row, the previous row that held seat cells is
                    ' flushed. Its leftmost and rightmost hall numbers go to rowEnds and its comma
                    ' list goes to rowTexts.
                    If j1 <> r And c = 1 Then
                        If rowText <> "" Then
                            ' Example: a row read as 5, 3, 1, 2, 4 adds 5 and 4 to rowEnds and
                            ' "5,3,1,2,4" to rowTexts. A row with one hall seat adds that number
                            ' twice.
                            rowEnds.Add(arrlistc(1))
                            rowEnds.Add(arrlistc(arrlistc.Count - 1))
                            rowText = rowText.Substring(0, rowText.Length - 1)
                            rowTexts.Add(rowText, f1)
                            f1 = f1 + 1
                            arrlistc.Clear()
                            arrlistc.Add(0)
                            rowText = ""
                        End If
                    End If
                    If r < .Rows AndAlso .Cell(r, c).MergeCell = True AndAlso .Cell(r, c).Comment <> "" Then
                        seatType = .Cell(r, c).Comment.Substring(0, 1)
                        seatNo = .Cell(r, c).IntegerValue
                        If seatType = "B" Then
                            If seatNo > 0 Then
                                arrlistc.Add(seatNo)
                                rowText = rowText & seatNo & ","
                            End If
                        End If
                        j1 = r
                    End If
                Next
            Next
            .AutoRedraw = True
            .Refresh()
        End With
        seat = 0
        Dim person As String = ""
        Dim rk As Integer = 0
        Dim onNextRow As Boolean = False
        Dim attends As Boolean = True
        Dim place As String = ""
        ' nextRowFree and nextRowFirst start at 90000000 and return to it whenever a seat is not a
        ' row end, so a seat can match them only right after a row end.
        Dim nextRowFree As Integer = 90000000
        Dim nextRowFirst As Integer = 90000000
        Dim stepSize As Integer = 2
        ' podiumNo is reset so that podium names are keyed 1, 2, 3 in Grid2 order.
        podiumNo = 1
        ' In both fill methods, ieuruew runs before any name is read and duejjue runs after the
        ' fill.
        ieuruew()
        With Grid2
            For i = 1 To .Rows - 1
                person = .Cell(i, 1).Text.Trim
                ' Every name goes through zstr before it is stored.
                person = zstr(person)
                rk = .Cell(i, 2).IntegerValue
                attends = .Cell(i, 3).BooleanValue
                If attends = False Then Continue For
                place = .Cell(i, 4).Text
                ' In this mode a podium row takes one podium seat whatever its count. A row marked
                ' neither podium nor hall is skipped, as it is not counted above.
                If place = "主席台" Then
                    podiumNames.Add(person, podiumNo)
                    podiumNo = podiumNo + 1
                ElseIf place = "会场" Then
                    ' A single attendee takes freeSeats.Item(0), the lowest free number. The list
                    ' stays ascending because it was built in ascending order and only loses
                    ' items.
                    If rk = 1 Then
                        seat = freeSeats.Item(0)
                        ' Collection.Add throws on a key already in use. Each seat number used
                        ' here comes from freeSeats and is removed at once, so it is stored once.
                        hallNames.Add(person, seat)
                        freeSeats.Remove(seat)
                    ElseIf rk > 1 Then
                        ' A unit is seated together. The first member takes the lowest free seat
                        ' and each next one moves by stepSize, which is 2, or 1 when the first
                        ' seat equals nextRowFirst.
                        For member = 1 To rk
                            If member = 1 Then
                                seat = freeSeats.Item(0)
                                hallNames.Add(person, seat)
                                freeSeats.Remove(seat)
                                If seat = nextRowFirst Then
                                    stepSize = 1
                                Else
                                    stepSize = 2
                                End If
                            ElseIf member > 1 Then
                                ' After a row end, the next member goes to nextRowFree, the lowest
                                ' free seat of that next row, instead of stepping from the previous
                                ' seat. With no free seat there, it takes the lowest free seat.
                                If onNextRow Then
                                    seat = If(freeSeats.Contains(nextRowFree), nextRowFree, freeSeats.Item(0))
                                    If seat = nextRowFirst Then
                                        stepSize = 1
                                    Else
                                        stepSize = 2
                                    End If
                                    hallNames.Add(person, seat)
                                    freeSeats.Remove(seat)
                                Else
                                    ' Example: a unit of three starting at seat 5 with step 2 gets
                                    ' 5, 7 and 9. A stepped seat that is taken or missing gives way
                                    ' to the lowest free seat, so every member is seated.
                                    seat = seat + stepSize
                                    If Not freeSeats.Contains(seat) Then seat = freeSeats.Item(0)
                                    hallNames.Add(person, seat)
                                    freeSeats.Remove(seat)
                                    If stepSize = 1 Then
                                        stepSize = 2
                                    End If
                                End If
                            End If
                            ' When a seat is a row end, the unit continues on the row whose list
                            ' holds seat + 2. nextRowFirst becomes that row's smallest number and
                            ' nextRowFree its smallest still-free number.
                            If rowEnds.Contains(seat) = True Then
                                onNextRow = True
                                ' When no row lists seat + 2, nextRow stays a one-element array
                                ' holding Nothing. It matches no free number, so nextRowFree keeps
                                ' its value.
                                nextRow = New String(0) {}
                                For Each oneRow In rowTexts
                                    rowSeats = oneRow.Split(",")
                                    If rowSeats.Contains(CStr(seat + 2)) Then
                                        nextRow = rowSeats
                                        ' Each text in the row is converted to Integer as the loop
                                        ' reads it.
                                        For Each n As Integer In nextRow
                                            If n < nextRowFirst Then
                                                nextRowFirst = n
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each n As Integer In freeSeats
                                    If nextRow.Contains(n.ToString) Then
                                        If n < nextRowFree Then nextRowFree = n
                                    End If
                                Next
                            Else
                                nextRowFirst = 90000000
                                nextRowFree = 90000000
                                onNextRow = False
                            End If
                        Next
                    End If
                End If
            Next
        End With
        With Grid3
            .AutoRedraw = False
            ' Each seat cell's text becomes the name stored under its number, or empty when none
            ' is stored. Tag receives the number for every A or B cell, matched or not, so hctcmen
            ' can restore it.
            For r = 1 To .Rows - 1
                For c = 1 To .Cols - 1
                    If .Cell(r, c).MergeCell = True And .Cell(r, c).Comment <> "" Then
                        seatType = .Cell(r, c).Comment.Substring(0, 1)
                        seatNo = .Cell(r, c).IntegerValue
                        If seatType = "A" Then
                            If podiumNames.Contains(seatNo.ToString) Then
                                .Cell(r, c).Text = podiumNames.Item(seatNo.ToString)
                            Else
                                .Cell(r, c).Text = ""
                            End If
                            .Cell(r, c).Tag = seatNo
                        End If
                        If seatType = "B" Then
                            If hallNames.Contains(seatNo.ToString) Then
                                .Cell(r, c).Text = hallNames.Item(seatNo.ToString)
                            Else
                                .Cell(r, c).Text = ""
                            End If

                            .Cell(r, c).Tag = seatNo
                        End If
                    End If
                Next
            Next
            .AutoRedraw = True
            .Refresh()
        End With
        ' The notice appears after every fill while zcyn is False.
        If zcyn = False Then
            MsgBox("软件还没注册，请您注册！注册后姓名显示完整，没有*号。" & vbCrLf & "联系方式QQ 123456789 邮箱：support@seating.example")
        End If
        duejjue()
    End Sub


    Private Sub tcmen()
        ' Any exception, such as a key that is not found, is shown in a message box. Cells written
        ' before it keep their new text.
        Try
            Dim podiumNames As New Collection
            Dim hallNames As New Collection
            Dim hallNo As Integer = 1
            Dim podiumNo As Integer = 1
            Dim msg As String = ""
            Dim seatType As String = ""
            Dim seatNo As Integer = 0
            Dim person As String = ""
            ieuruew()
            With Grid2
                Dim k As Double
                For so As Integer = 1 To .Rows - 1
                    person = .Cell(so, 1).Text.Trim
                    person = zstr(person)
                    ' Unlike temendw, a head count above 1 stores the same name under that many
                    ' consecutive numbers. For example, a hall row with count 3 after two earlier
                    ' hall heads fills hall keys 3, 4 and 5, so seats follow Grid2 order with no
                    ' grouping by row.
                    If .Cell(so, 3).Text = "1" And Val(.Cell(so, 2).Text) > 0 Then
                        For k = 1 To Val(.Cell(so, 2).Text)
                            If .Cell(so, 4).Text = "会场" Then
                                hallNames.Add(person, hallNo)
                                hallNo = hallNo + 1
                            ElseIf .Cell(so, 4).Text = "主席台" Then
                                podiumNames.Add(person, podiumNo)
                                podiumNo = podiumNo + 1
                            End If
                        Next
                    End If
                Next
            End With
            msg = "主席台入座：[" & podiumNo - 1 & "]人" & hcf & "会场入座：[" & hallNo - 1 & "]人" & hcf & "共入座：[" & hallNo - 1 + podiumNo - 1 & "]人" & hcf & hcf & "填充吗？"
            ' Counting and storing happen before the question. Answering No skips the fill but
            ' still shows the notice and calls duejjue.
            If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                With Grid3
                    .AutoRedraw = False
                    For row As Integer = 1 To .Rows - 1
                        For col As Integer = 1 To .Cols - 1
                            If .Cell(row, col).MergeCell = True And .Cell(row, col).Comment <> "" Then
                                seatType = .Cell(row, col).Comment.Substring(0, 1)
                                seatNo = .Cell(row, col).IntegerValue
                                If seatType = "A" Then
                                    ' Only numbers 1..podiumNo-1 have a name, so seats beyond the
                                    ' attendee count are blanked.
                                    If seatNo < podiumNo And seatNo > 0 Then
                                        ' The key is the cell text, not seatNo. A seat cell must
                                        ' therefore hold its number as plain digits, or Item
                                        ' throws and the Catch below shows the message.
                                        .Cell(row, col).Text = podiumNames.Item(.Cell(row, col).Text)
                                    Else
                                        .Cell(row, col).Text = ""
                                    End If
                                    .Cell(row, col).Tag = seatNo
                                End If

                                If seatType = "B" Then
                                    ' Hall cells follow the same rule, bounded by hallNo.
                                    If seatNo < hallNo And seatNo > 0 Then
                                        .Cell(row, col).Text = hallNames.Item(.Cell(row, col).Text)
                                    Else
                                        .Cell(row, col).Text = ""
                                    End If
                                    .Cell(row, col).Tag = seatNo
                                End If
                            End If
                        Next
                    Next
                    .AutoRedraw = True
                    .Refresh()
                End With
            End If
            If zcyn = False Then
                MsgBox("软件还没注册，请您注册！注册后姓名显示完整，没有*号。" & vbCrLf & "联系方式QQ 123456789 邮箱：support@seating.example")
            End If
            duejjue()
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the front of a name and turns the rest into asterisks: 1 or 2 characters keep 1, 3
    ''' or 4 keep 2, 5 keep 3, and longer names keep Length / 2.
    ''' </summary>
    Private Function zstr(ByVal s As String) As String

        Dim masked As String = ""
        Dim q As Integer = 1
        Dim zf As String = "********************************"
        Dim length, stars As Integer
        stars = 0
        length = s.Length
        If length < 1 Then
            Return ""
        Else
            If length < 2 Then
                q = 1
            Else
                If length = 3 Then
                    q = 2
                Else
                    If length = 4 Then
                        q = 2
                    Else
                        If length = 5 Then
                            q = 3
                        Else
                            ' s.Length / 2 is a Double, and its conversion to Integer rounds
                            ' halves to even, so 7 and 9 characters both keep 4. For example,
                            ' "Alexander" becomes "Alex*****".
                            q = s.Length / 2
                        End If
                    End If
                End If
            End If
        End If
        stars = s.Length - q
        masked = s.Substring(0, q)
        ' One asterisk is added for each character after the kept part, so the result has the
        ' input's length.
        masked = masked & zf.Substring(0, stars)
        Return masked
    End Function

    ''' <summary>
    ''' Undoes a fill by copying each seat cell's Tag, its seat number, back into its text. A seat
    ''' with no Tag has not been filled and keeps its text.
    ''' </summary>
    Private Sub hctcmen()
        With Grid3
            .AutoRedraw = False
            For r = 1 To .Rows - 1
                For c = 1 To .Cols - 1
                    If .Cell(r, c).MergeCell = True And .Cell(r, c).Comment <> "" And .Cell(r, c).Tag <> "" Then
                        .Cell(r, c).Text = .Cell(r, c).Tag
                    End If
                Next
            Next
            .AutoRedraw = True
            .Refresh()
        End With
    End Sub

    Private Sub Buttc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttc.Click
        ' cechan is False only while the fill runs, so whatever reads it sees False while grid
        ' cells are being rewritten.
        cechan = False
        If Radzc.Checked Then
            tcmen()
        End If
        If Radyq.Checked Then
            temendw()
        End If
        ' Fill stays disabled after a run, in the button and the menu, because the seat numbers now
        ' sit only in Tag. The clear commands restore them and enable it again.
        Buttc.Enabled = False
        TcMenuItem.Enabled = False
        cechan = True
    End Sub

    Private Sub Butdeltc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butdeltc.Click

        ' A clear puts the seat numbers back and re-enables both fill commands, whatever mode is
        ' selected.
        cechan = False
        hctcmen()
        cechan = True
        Buttc.Enabled = True
        TcMenuItem.Enabled = True
    End Sub

    Private Sub TButsaveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButsaveas.Click
        ' Save As is routed like Save but in "o" mode.
        If Me.TabControl1.SelectedIndex = 0 Then
            svmd("o")
        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            svhc("o")
        End If

    End Sub

    Private Sub TButnewfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButnewfile.Click
        ' Rows = 1 leaves only row 0, which every seat loop skips. Clearing ophcpt makes the next
        ' Save ask for a name.
        Grid3.Rows = 1
        Button1.PerformClick()
        ophcpt = ""
    End Sub

    Private Sub Labinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Labinfo.Click
        Dim s As New ArrayList
        Dim s2 As String = ""
        For i As Integer = 1 To 20
            s.Add(i)
            ' Remove(6) runs in every pass but removes only the first 6 present, so after this
            ' loop s holds 1 to 20 without 6.
            s.Remove(6)
        Next
        For Each one As Integer In s
            s2 = s2 & CStr(one) & ","
        Next

        Dim c As New Collection
        ' c.Add stores a reference to s, so o1 and o2 are the same list and both see the additions
        ' of the second loop.
        c.Add(s)
        For j As Integer = 1 To 30
            s.Add(j)
            s.Remove(6)
        Next
        c.Add(s)
        Dim o1 = c.Item(1)
        Dim o2 = c.Item(2)
    End Sub

    Private Sub Radzc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radzc.CheckedChanged
        ' Only the newly checked button writes Label4, so the label describes the fill mode now
        ' chosen, here the one run by tcmen.
        If Me.Radzc.Checked Then
            Label4.Text = "按会场中的座次依次按顺序从参会名单中安排入座"
        End If
    End Sub

    Private Sub Radyq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radyq.CheckedChanged
        ' This text describes the mode run by temendw, which seats a unit together and moves on to
        ' the next row at a row end.
        If Me.Radyq.Checked Then
            Label4.Text = "按会场座次入座，且如有单位，将同单位连排在一起（要求会场座位排列规则，同排座位需在同一水平线。回形座不适合此方法）"
        End If
    End Sub

    Private Sub tj()
        ' renshu1 counts hall heads and renshu2 podium heads, by the same rules as the counts
        ' shown before a fill.
        Dim renshu1 As Integer = 0
        Dim renshu2 As Integer = 0
        Dim info As String = ""
        With Grid2
            Dim tshi As Double
            For row As Integer = 1 To .Rows - 1
                ' A row is left out when its attend text is not "1" or its count is 0 or not a
                ' number, as Val gives 0 then. A place other than the two names adds to neither
                ' total.
                If .Cell(row, 3).Text = "1" And Val(.Cell(row, 2).Text) > 0 Then

                    For tshi = 1 To Val(.Cell(row, 2).Text)
                        If .Cell(row, 4).Text = "会场" Then
                            renshu1 = renshu1 + 1
                        ElseIf .Cell(row, 4).Text = "主席台" Then
                            renshu2 = renshu2 + 1
                        End If
                    Next

                End If
            Next
        End With
        info = "主席台入座：[" & renshu2 & "]人" & " 会场入座：[" & renshu1 & "]人" & "  共入座：[" & renshu1 + renshu2 & "]人 "
        tjLabel.Text = info
    End Sub

    Private Sub TjButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TjButton.Click
        tj()
    End Sub

    Private Sub CMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMenuItem.Click
        ' Copy, paste and clear act on whichever grid acgrid refers to, through its current
        ' selection.
        acgrid.Selection.CopyData()
    End Sub

    Private Sub PMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PMenuItem.Click
        acgrid.Selection.PasteData()
    End Sub

    Private Sub DMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DMenuItem.Click
        acgrid.Selection.ClearText()
    End Sub

    Private Sub TcMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TcMenuItem.Click
        ' Runs the same steps as the Fill button, including disabling both fill commands.
        cechan = False
        If Radzc.Checked Then
            tcmen()
        End If
        If Radyq.Checked Then
            temendw()
        End If
        Buttc.Enabled = False
        TcMenuItem.Enabled = False
        cechan = True
    End Sub

    Private Sub QcMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QcMenuItem.Click
        ' Runs the same steps as the clear button, re-enabling both fill commands.
        cechan = False
        hctcmen()
        cechan = True
        Buttc.Enabled = True
        TcMenuItem.Enabled = True
    End Sub

    Private Sub AMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AMenuItem.Click
        AboatForm.ShowDialog()
    End Sub

    Private Sub ReMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReMenuItem.Click
        zhuceForm.ShowDialog()
    End Sub

End Class
