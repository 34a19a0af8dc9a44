Public Class HomeTests
    <Fact>
    Public Sub LoginWithKnownIdSetsTheSessionAndAWrongPasswordIsRefused()
        Assert.True(Login("1001", "1234"))
        Assert.Equal("1001", UserName)
        Assert.Equal("Counter One", RetailerName_2Digit)
        Assert.True(NextDrawTime_2Digit > 0)
        Dim Api As New ClsAPI_2Digit
        Assert.False(Api.Login("1001", "wrong"))
        Assert.Equal("Invalid id or password", Api.GetLastError)
    End Sub
End Class
