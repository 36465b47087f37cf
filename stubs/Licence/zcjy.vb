' 替身（stand-in）：注册码校验。原来的校验不在本项目中，也无处可得；
' 此替身不认任何注册码，程序始终是未注册状态。
Module zcjy

    Public Function zcmjy(ByVal zcm As String) As Boolean
        Return False
    End Function

End Module
