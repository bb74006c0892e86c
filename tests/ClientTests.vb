' Tests that need no server: the certificate rule and the library's own error path.
Public Class ClientTests

    <Fact>
    Public Sub CertificateIsAcceptedOnlyWithoutProblem()
        Dim oPolicy As New clsMUGPDAWebFIO.TrustAllCertificatePolicy
        ' Problem code 0 must be accepted and the nonzero code below refused; the other three
        ' arguments are Nothing in both calls.
        Assert.True(oPolicy.CheckValidationResult(Nothing, Nothing, Nothing, 0))
        Assert.False(oPolicy.CheckValidationResult(Nothing, Nothing, Nothing, -2146762487))
    End Sub

    <Fact>
    Public Sub CallsFailWhenNothingListensAtURL()
        Dim oWebFIO As New clsMUGPDAWebFIO
        Dim oFileData() As Byte = Nothing, bFound As Boolean = True
        ' Nothing listens at FreePort's port, so each call fails in the library itself and returns
        ' 1 with an error naming the method, not server text.
        oWebFIO.URL = "http://127.0.0.1:" & ServiceTests.FreePort() & "/fio.asmx"

        Assert.Equal(1, oWebFIO.ReadFile(False, "a.txt", oFileData))
        Assert.StartsWith("Error (MUGPDAWebFIO.clsMUGPDAWebFIO.ReadFile): ", oWebFIO.LastError())
        Assert.Equal(1, oWebFIO.FileExists(True, "/a.txt", bFound))
        Assert.StartsWith("Error (MUGPDAWebFIO.clsMUGPDAWebFIO.FileExists): ", oWebFIO.LastError())
    End Sub
End Class
