Public Class LicenceTests

    <Fact>
    Public Sub UserCheckRightRefusesThroughTheStandIn()
        English = False
        Dim t As Timer = CloseMessages()
        Assert.False(UserCheckRight())
        t.Stop()
        Assert.Equal({"正常なTeimen_UserMath.dllファイルがありません。"}, Messages)
    End Sub

    <Fact>
    Public Sub Simple3DesTurnsTextIntoSomethingElseAndBack()
        Dim enc As String = New Simple3Des("key1").EncryptData("TeimenYes")
        Assert.NotEqual("TeimenYes", enc)
        Assert.Equal("TeimenYes", New Simple3Des("key1").DecryptData(enc))
        Assert.NotEqual(enc, New Simple3Des("key2").EncryptData("TeimenYes"))
    End Sub

    <Fact>
    Public Sub ModRegistryWritesAndReadsBack()
        Dim k As Microsoft.Win32.RegistryKey = CreateSKey(CreateSKey(GetKey(2), "Software"), "TeimenTest")
        Try
            Assert.True(SetRegistry(k, "Value1", "abc"))
            Dim r As Microsoft.Win32.RegistryKey = OpenSKey(GetKey(2), "Software\TeimenTest")
            Assert.Equal("abc", GetRegistry(r, "Value1"))
            Assert.Null(GetRegistry(r, "Value2"))
            Assert.Null(OpenSKey(GetKey(2), "Software\TeimenTestNone"))
        Finally
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\TeimenTest")
        End Try
    End Sub
End Class
