''' <summary>
''' Lets the user choose an Excel workbook and sheet and loads that sheet into the main form's
''' Grid1. Browsing fills the sheet list from the chosen file and preselects the first sheet. OK
''' reads the sheet, binds it, and stores the file and sheet names in shared fields and in settings
''' written with SaveSetting. On load those settings are read back, so the last file and sheet are
''' prefilled and OK works without browsing again.
''' </summary>
Public Class Formexcel


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If Labexpl.Text = "" Then
            MsgBox("没有选择Excel文件！")
            Exit Sub
        End If

        If Comyy.Text = "" Then
            MsgBox("没有选择Excel的工作表")
            Exit Sub
        End If

        Try


            ' If reading the sheet throws, the error is shown and the dialog stays open with the
            ' previous table still bound.
            extable = GetExcelToDataTableBySheet(Labexpl.Text, Comyy.Text)
            sxtable = extable
            Form1.Grid1.SetDataBinding(extable)
            fbt = Labexpl.Text
            ybt = Comyy.Text

            ' Settings are written only after the sheet loads, so a failing file or sheet is never
            ' remembered.
            savesz()


            Form1.ToolSfieph.Text = fbt
            ' OK is the result only once the sheet is loaded; setting it closes the dialog.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MsgBox("读取Excel失败：" & ex.Message)
            Exit Sub
        End Try


        Me.Close()

    End Sub

    Private Sub Butexfh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butexfh.Click

        Dim fd As New System.Windows.Forms.OpenFileDialog()

        fd.Filter = "Excel files (*.xls)|*.xls|Excel files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        fd.RestoreDirectory = True
        fd.FileName = ""

        ' Cancelling keeps the earlier path, and the sheet list is then reloaded from it; with no
        ' path at all nothing changes. If no sheet names come back the list stays empty.
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Labexpl.Text = fd.FileName

        End If
        If Labexpl.Text = "" Then
            Exit Sub
        End If

        Comyy.Items.Clear()
        Comyy.Text = ""

        Dim sheetNames() As String = GetExcelSheetNames(Labexpl.Text)

        If sheetNames Is Nothing Then
            Exit Sub
        End If


        For Each sheet As String In sheetNames

            Comyy.Items.Add(sheet)

        Next


        If Comyy.Items.Count > 0 Then
            Comyy.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Writes the sheet and file under application khpzc, section jdtbale; any error is swallowed.
    ''' </summary>
    Sub savesz()

        Try
            SaveSetting("khpzc", "jdtbale", "sheet", Me.Comyy.Text)
            SaveSetting("khpzc", "jdtbale", "fname", Me.Labexpl.Text)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The restored sheet is set only as the combo text, so the list stays empty until the user
    ''' browses; an empty stored value leaves its field blank.
    ''' </summary>
    Sub readsz()

        Dim sheet As String
        Dim fname As String

        Try
            Me.Labexpl.Text = ""
            Me.Comyy.Text = ""
            Me.Comyy.Items.Clear()


            sheet = GetSetting("khpzc", "jdtbale", "sheet", "")

            fname = GetSetting("khpzc", "jdtbale", "fname", "")


            If sheet <> "" Then Comyy.Text = sheet
            If fname <> "" Then Labexpl.Text = fname


        Catch ex As Exception

        End Try

    End Sub

    Private Sub Formexcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call readsz()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.Close()

    End Sub


End Class
