''' <summary>
''' 注册对话框：输入注册码，存入设置后由注册码校验判定。
''' </summary>
Public Class zhuceForm

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Blank or whitespace-only input is rejected before anything is stored.
        If Texzcm.Text.Trim = "" Then
            MsgBox("请输入注册码！")
            Exit Sub
        End If

        ' The code is saved even if it is invalid; ieuruew then re-reads it into zcyn and duejjue
        ' updates the main title, so this order is required.
        SaveSetting("khpzc", "zhuce", "zcm", Texzcm.Text.Trim)
        ieuruew()
        duejjue()

        If zcyn Then
            MsgBox("注册成功！")
            Me.Close()
        Else
            MsgBox("注册码无效！")
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.Close()

    End Sub

End Class
