' Stand-in for the FIO web service, which can't be had here. It answers the SOAP 1.1 calls of
' FIOService.FIOService on a loopback port and does the real file work on this machine: the plain
' operations take N relative to a store folder, the Local ones take N as a path of this machine.
Public Class FIOServiceStandIn

    Private Shared ReadOnly SOAP As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly FIO As XNamespace = "http://calnenex.com/FIO/FIOService"

    Private ReadOnly m_oListener As New HttpListener
    Private ReadOnly m_sStore As String
    Private ReadOnly m_sURL As String

#Region "Properties"
    ''' <summary>
    ''' The endpoint to set in clsMUGPDAWebFIO.URL.
    ''' </summary>
    Public ReadOnly Property URL() As String
        Get
            URL = m_sURL & "fio.asmx"
        End Get
    End Property
#End Region

#Region "Methods"
    Public Sub New(ByVal iPort As Integer, ByVal sStore As String)
        m_sStore = sStore
        m_sURL = "http://127.0.0.1:" & iPort & "/"
        m_oListener.Prefixes.Add(m_sURL)
    End Sub

    'Usage: FIOService.StandIn.exe port store-folder
    Public Shared Sub Main(ByVal sArgs() As String)
        Dim oService As New FIOServiceStandIn(CInt(sArgs(0)), sArgs(1))
        oService.Start()
        Console.WriteLine(oService.URL)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        m_oListener.Start()
        Dim oThread As New Threading.Thread(AddressOf Serve)
        oThread.IsBackground = True
        oThread.Start()
    End Sub

    Public Sub [Stop]()
        m_oListener.Close()
    End Sub

    Private Sub Serve()
        Dim oContext As HttpListenerContext
        Do
            Try
                oContext = m_oListener.GetContext()
            Catch
                Exit Do
            End Try
            Answer(oContext)
        Loop
    End Sub

    'Answer runs the operation inside soap:Body and writes <OpResponse> with <OpResult>, C or F, and E
    Private Sub Answer(ByVal oContext As HttpListenerContext)
        Dim oRequest As XElement = XDocument.Load(oContext.Request.InputStream).Root.Element(SOAP + "Body").Elements().First()
        Dim sOp As String = oRequest.Name.LocalName
        Dim sPath As String = oRequest.Element(FIO + "N").Value
        Dim oResponse As New XElement(FIO + (sOp & "Response"))
        Dim iRC As Integer = 0, sError As String = String.Empty

        If Not sOp.EndsWith("Local") Then sPath = Path.Combine(m_sStore, sPath)
        Try
            Select Case sOp.Substring(0, 1)
                Case "R"
                    oResponse.Add(New XElement(FIO + "C", Convert.ToBase64String(File.ReadAllBytes(sPath))))
                Case "W", "A"
                    Dim oData() As Byte = Convert.FromBase64String(oRequest.Element(FIO + "C").Value)
                    Using oFile As New FileStream(sPath, If(sOp.StartsWith("W"), FileMode.Create, FileMode.Append))
                        oFile.Write(oData, 0, oData.Length)
                    End Using
                Case "X"
                    oResponse.Add(New XElement(FIO + "F", File.Exists(sPath)))
                Case "D"
                    File.Delete(sPath)
            End Select
        Catch ex As Exception
            iRC = 1
            sError = ex.Message
        End Try
        oResponse.AddFirst(New XElement(FIO + (sOp & "Result"), iRC))
        oResponse.Add(New XElement(FIO + "E", sError))

        Dim oBody() As Byte = Text.Encoding.UTF8.GetBytes(New XElement(SOAP + "Envelope", New XElement(SOAP + "Body", oResponse)).ToString(SaveOptions.DisableFormatting))
        oContext.Response.ContentType = "text/xml; charset=utf-8"
        oContext.Response.ContentLength64 = oBody.Length
        oContext.Response.OutputStream.Write(oBody, 0, oBody.Length)
        oContext.Response.Close()
    End Sub
#End Region
End Class
