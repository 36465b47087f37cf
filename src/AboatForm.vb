''' <summary>
''' 关于对话框：程序名称、版本和联系方式。
''' </summary>
Public Class AboatForm

    Private Sub AboatForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Name and version come from the assembly information at load time.
        Labname.Text = My.Application.Info.Title
        ' Version.ToString gives all four parts, such as 1.0.0.0.
        Labver.Text = "版本 " & My.Application.Info.Version.ToString

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.Close()

    End Sub

End Class
