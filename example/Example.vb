'Usage: Example.exe service-url file-name
'Checks that the file is in the service's store, then reads it and prints its text.
Module Example

    Sub Main(ByVal sArgs() As String)
        Dim oWebFIO As New MUGPDAWebFIO.clsMUGPDAWebFIO
        Dim bFound As Boolean, oFileData() As Byte = Nothing

        oWebFIO.URL = sArgs(0)
        If oWebFIO.FileExists(False, sArgs(1), bFound) <> 0 Then
            Console.WriteLine(oWebFIO.LastError())
            Return
        End If
        Console.WriteLine(sArgs(1) & " found: " & bFound)
        If oWebFIO.ReadFile(False, sArgs(1), oFileData) <> 0 Then
            Console.WriteLine(oWebFIO.LastError())
            Return
        End If
        Console.WriteLine(oFileData.Length & " bytes: " & Text.Encoding.UTF8.GetString(oFileData))
    End Sub
End Module
