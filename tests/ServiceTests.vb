' What the library and FIOService.FIOService do, against the service's stand-in in stubs/
' started in-process on a free loopback port.
Public Class ServiceTests
    Implements IDisposable

    ''' <summary>
    ''' A random folder under the temp path, so each test class instance gets its own store and
    ''' files left by one test can't affect another.
    ''' </summary>
    Private ReadOnly m_sStore As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly m_oService As FIOServiceStandIn.FIOServiceStandIn
    Private ReadOnly m_oWebFIO As New clsMUGPDAWebFIO
    Private ReadOnly m_oFIO As New FIOService.FIOService

    'FreePort gives a loopback port that nothing listens at
    Public Shared Function FreePort() As Integer
        Dim oListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oListener.Start()
        FreePort = CType(oListener.LocalEndpoint, Net.IPEndPoint).Port
        oListener.Stop()
    End Function

    Public Sub New()
        Directory.CreateDirectory(m_sStore)
        File.WriteAllText(Path.Combine(m_sStore, "a.txt"), "hello")
        m_oService = New FIOServiceStandIn.FIOServiceStandIn(FreePort(), m_sStore)
        m_oService.Start()
        m_oWebFIO.URL = m_oService.URL
        m_oFIO.Url = m_oService.URL
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_oService.Stop()
        Directory.Delete(m_sStore, True)
    End Sub

    <Fact>
    Public Sub ReadFileReadsStoreAndServerPaths()
        Dim oFileData() As Byte = Nothing
        Assert.Equal(0, m_oWebFIO.ReadFile(False, "a.txt", oFileData))
        Assert.Equal("hello", Text.Encoding.ASCII.GetString(oFileData))
        File.WriteAllText(Path.Combine(m_sStore, "b.txt"), "local")
        Assert.Equal(0, m_oWebFIO.ReadFile(True, Path.Combine(m_sStore, "b.txt"), oFileData))
        Assert.Equal("local", Text.Encoding.ASCII.GetString(oFileData))
    End Sub

    <Fact>
    Public Sub FileExistsTellsPresentFromMissing()
        Dim bFound As Boolean
        Assert.Equal(0, m_oWebFIO.FileExists(False, "a.txt", bFound))
        Assert.True(bFound)
        Assert.Equal(0, m_oWebFIO.FileExists(True, Path.Combine(m_sStore, "none.txt"), bFound))
        Assert.False(bFound)
    End Sub

    <Fact>
    Public Sub FailedReadReportsServerText()
        Dim oFileData() As Byte = Nothing
        Assert.Equal(1, m_oWebFIO.ReadFile(False, "none.txt", oFileData))
        Assert.StartsWith("Error reading web file: ", m_oWebFIO.LastError())
        Assert.Contains("none.txt", m_oWebFIO.LastError())
    End Sub

    <Fact>
    Public Sub WriteAppendDeleteChangeTheFiles()
        Dim sError As String = String.Empty, sLocal As String = Path.Combine(m_sStore, "l.txt")
        Assert.Equal(0, m_oFIO.W("w.txt", Text.Encoding.ASCII.GetBytes("ab"), sError))
        ' W opens with FileMode.Create and A with FileMode.Append, so writing ab and then
        ' appending cd leaves abcd.
        Assert.Equal(0, m_oFIO.A("w.txt", Text.Encoding.ASCII.GetBytes("cd"), sError))
        Assert.Equal("abcd", File.ReadAllText(Path.Combine(m_sStore, "w.txt")))
        Assert.Equal(0, m_oFIO.D("w.txt", sError))
        Assert.False(File.Exists(Path.Combine(m_sStore, "w.txt")))

        Assert.Equal(0, m_oFIO.WLocal(sLocal, Text.Encoding.ASCII.GetBytes("ef"), sError))
        Assert.Equal(0, m_oFIO.ALocal(sLocal, Text.Encoding.ASCII.GetBytes("gh"), sError))
        Assert.Equal("efgh", File.ReadAllText(sLocal))
        Assert.Equal(0, m_oFIO.DLocal(sLocal, sError))
        Assert.False(File.Exists(sLocal))
    End Sub

    <Fact>
    Public Sub BeginEndGivesTheBlockingResult()
        Dim oFileData() As Byte = Nothing, sError As String = Nothing
        Dim oResult As IAsyncResult = m_oFIO.BeginR("a.txt", Nothing, String.Empty, Nothing, Nothing)
        ' EndR waits for the reply to BeginR and gives the same result code and outputs as the
        ' blocking R call.
        Assert.Equal(0, m_oFIO.EndR(oResult, oFileData, sError))
        Assert.Equal("hello", Text.Encoding.ASCII.GetString(oFileData))
    End Sub
End Class
