Imports System.IO

''' <summary>帮助菜单：帮助文件、注册、关于（任务 15 至 17）。</summary>
Public Class HelpTests

    <Fact>
    Public Sub HelpFileStandsBesideTheProgram()
        ' The help file is looked up in the folder of the assembly that holds Form1, so it must
        ' sit beside the program itself.
        Dim chm As String = Path.Combine(Path.GetDirectoryName(GetType(khpzcxt.Form1).Assembly.Location), "khpzxt.chm")
        ' A compiled HTML Help file starts with the four ASCII bytes ITSF, so this checks the
        ' file's format as well as that it exists.
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(chm), 0, 4))
    End Sub

    ''' <summary>
    ''' Opens the registration form from its menu and types the code, then presses OK. The message
    ''' box that follows is answered OK. The form then comes back on top, which Tick counts as a new
    ''' dialog, and it is closed with Cancel. Texts(0) is the form's title and Texts(1) the message
    ''' shown after OK.
    ''' </summary>
    Private Shared Function Register(ByVal code As String) As List(Of String)
        Dim enter As New Action(Of Form)(Sub(x)
                                             DirectCast(x, khpzcxt.zhuceForm).Texzcm.Text = code
                                             DirectCast(x, khpzcxt.zhuceForm).OK_Button.PerformClick()
                                         End Sub)
        Using d = Answer(enter, DialogResult.OK, DialogResult.Cancel)
            F.ReMenuItem.PerformClick()
            Return d.Texts
        End Using
    End Function

    <Fact>
    Public Sub RegisterRefusesCodesAndStaysUnregistered()
        Run(Sub()
                Assert.Equal("注册码无效！", Register("ABCD-1234-EFGH")(1))
                ' The code is kept under khpzc/zhuce/zcm even though it was refused.
                Assert.Equal("ABCD-1234-EFGH", GetSetting("khpzc", "zhuce", "zcm", ""))
                ' zcmjy returns False for every code, so the flag and the window title both stay
                ' unregistered.
                Assert.False(khpzcxt.zcyn)
                Assert.Equal("开会排座次系统（未注册）", F.Text)
                Assert.Equal("请输入注册码！", Register(" ")(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsNameVersionAndContact()
        Run(Sub()
                Dim shown As String = ""
                Using d = Answer(New Action(Of Form)(Sub(x)
                                                         Dim a = DirectCast(x, khpzcxt.AboatForm)
                                                         ' The labels are read inside the reply, while the
                                                         ' form is still open, and compared only once it has
                                                         ' closed.
                                                         shown = a.Labname.Text & "|" & a.Labver.Text & "|" & a.Label1.Text
                                                         a.OK_Button.PerformClick()
                                                     End Sub))
                    F.AMenuItem.PerformClick()
                    ' The About form has no msgbox_text field, so its title is what Texts records
                    ' for it.
                    Assert.Equal("关于", d.Texts(0))
                End Using
                '测试中 My.Application.Info 是测试运行器的程序集
                Assert.Equal(khpzcxt.My.MyProject.Application.Info.Title & "|版本 " & khpzcxt.My.MyProject.Application.Info.Version.ToString & "|联系方式QQ 123456789 邮箱：support@seating.example", shown)
            End Sub)
    End Sub

End Class
