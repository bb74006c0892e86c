''' <summary>
''' Wraps the SOAP proxy for the rest of the program, turning its calls into Integer status codes
''' where 0 means success and 1 failure, with the reason kept for LastError. ReadFile and FileExists
''' first call SetupWebFIOObject, which creates the proxy once from the URL property with no
''' timeout, then pick the Local or plain operation from bLocal. Set URL before the first of these
''' calls, because the proxy is reused and its Url is copied only when it is created.
''' </summary>
Public Class clsMUGPDAWebFIO

    ''' <summary>
    ''' Created on first use by SetupWebFIOObject and kept afterwards, so later calls reuse the same
    ''' proxy and its settings.
    ''' </summary>
    Private m_oFIO As FIOService.FIOService
    Private m_sURL As String = String.Empty
    ''' <summary>
    ''' Overwritten by each failure and not cleared on success, so LastError can still hold an older
    ''' message after a call returns 0.
    ''' </summary>
    Private m_sLastError As String = String.Empty

#Region "Properties"
    ''' <summary>
    ''' Read by SetupWebFIOObject only when it creates the proxy; changing it later does not
    ''' redirect an existing proxy.
    ''' </summary>
    Public Property URL() As String
        Get
            URL = m_sURL
        End Get
        Set(ByVal Value As String)
            m_sURL = Value
        End Set
    End Property
#End Region

#Region "Methods"
    Public Function LastError() As String
        LastError = m_sLastError
    End Function

    'ReadFile reads the file specified in the path given and returns an array of byte
    Public Function ReadFile(ByVal bLocal As Boolean, ByVal sPath As String, ByRef oFileData() As Byte) As Integer
        Dim iRC As Integer, sError As String = String.Empty

        ' From here on any runtime error, including a SOAP fault or network failure raised by the
        ' proxy, jumps to Error_Trap and becomes return value 1.
        On Error GoTo Error_Trap

        'Setup the web FIO object
        iRC = SetupWebFIOObject()
        ' SetupWebFIOObject has already recorded its message in m_sLastError.
        If iRC <> 0 Then Return 1

        ' oFileData is passed ByRef straight to the proxy, so it has been replaced by the reply's
        ' array even when the result is nonzero.
        If bLocal Then
            iRC = m_oFIO.RLocal(sPath, oFileData, sError)
            If iRC <> 0 Then
                m_sLastError = "Error reading web file: " & sError
                Return 1
            End If
        Else
            iRC = m_oFIO.R(sPath, oFileData, sError)
            If iRC <> 0 Then
                m_sLastError = "Error reading web file: " & sError
                Return 1
            End If
        End If

        Return 0

Error_Trap:
        m_sLastError = "Error (" & Me.GetType().ToString & ".ReadFile): " & Err.Number & " - " & Err.Description
        Return 1
    End Function

    'FileExists checks if the web file exists
    Public Function FileExists(ByVal bLocal As Boolean, ByVal sPath As String, ByRef bFound As Boolean) As Integer
        Dim iRC As Integer, sError As String = String.Empty

        ' Preset so that Error_Trap returns failure unless it recognises the connection errors
        ' below.
        FileExists = 1
        On Error GoTo Error_Trap

        'Setup the web FIO object
        iRC = SetupWebFIOObject()
        If iRC <> 0 Then Return 1

        If bLocal Then
            iRC = m_oFIO.XLocal(sPath, bFound, sError)
            If iRC <> 0 Then
                m_sLastError = "Error checking for web file: " & sError
                Return 1
            End If
        Else
            iRC = m_oFIO.X(sPath, bFound, sError)
            If iRC <> 0 Then
                m_sLastError = "Error checking for web file: " & sError
                Return 1
            End If
        End If

        Return 0

Error_Trap:
        ' Error 5 with either of these descriptions is treated as the service being unreachable:
        ' bFound becomes False and 0 is returned, though m_sLastError is still filled in. Any
        ' other error keeps the preset 1.
        If Err.Number = 5 And (Err.Description = "WebException" Or Err.Description = "Could not establish connection to network.") Then
            bFound = False
            FileExists = 0
        End If
        m_sLastError = "Error (" & Me.GetType().ToString & ".FileExists): " & Err.Number & " - " & Err.Description
        Return FileExists
    End Function

    Private Function SetupWebFIOObject() As Integer

        On Error GoTo Error_Trap

        ' Only the first call creates and configures the proxy; later calls go straight to the
        ' success return.
        If m_oFIO Is Nothing Then
            m_oFIO = New FIOService.FIOService
            m_oFIO.Url = m_sURL
            ' Infinite removes the time limit, so each call waits until the server answers or
            ' the connection fails.
            m_oFIO.Timeout = System.Threading.Timeout.Infinite
        End If

        If m_oFIO Is Nothing Then
            m_sLastError = "Error instantiating FIOService object.  No object returned."
            Return 1
        End If

        Return 0

Error_Trap:
        ' The URL is included so a bad address shows up in the message.
        m_sLastError = "Error (" & Me.GetType().ToString & ".SetupWebFIOObject): " & m_sURL & " - " & Err.Number & " - " & Err.Description
        Return 1
    End Function
#End Region

#Region "Support Class(es)"
    ''' <summary>
    ''' Takes effect only when an instance is assigned to
    ''' System.Net.ServicePointManager.CertificatePolicy; the service point, certificate and request
    ''' arguments are not examined.
    ''' </summary>
    Public Class TrustAllCertificatePolicy
        Implements System.Net.ICertificatePolicy

        'This accepts the HTTPS certificate only when the platform reported no problem with it
        Public Function CheckValidationResult(ByVal srvPoint As System.Net.ServicePoint, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal request As System.Net.WebRequest, ByVal certificateProblem As Integer) As Boolean Implements System.Net.ICertificatePolicy.CheckValidationResult
            Return certificateProblem = 0
        End Function
    End Class
#End Region
End Class
