Imports Microsoft.Win32

''' <summary>
''' Gates start-up on a license serial stored per user in the registry, and shows a license dialog
''' when none is found. storeKey writes the serial twice under one subkey: once shifted through
''' encrypt and once as given. checkRegKey reads the shifted value back through decrypt into the
''' shared SerialNumber field, which caches it for later calls. ValidateKey asks a web service about
''' a key and reports whether the first line of the reply matches the quoted word valid.
''' </summary>
Module Module1

    ''' <summary>
    ''' Empty means no serial is loaded yet; checkRegKey reads the registry only while this is still
    ''' empty.
    ''' </summary>
    Public SerialNumber As String = ""

    Sub Main()
        ' The license dialog opens only when no non-empty serial can be read.
        If checkRegKey() = True Then
        Else
            FormDALLETIALicense.ShowDialog()
        End If
    End Sub
    Public Sub storeKey(key As String)
        Dim key2 As RegistryKey
        key2 = Registry.CurrentUser
        key2 = key2.CreateSubKey("Software\\Fabrikam Labs\\DALLETIA")
        ' checkRegKey reads back only this encoded value, not the plain copy written next.
        key2.SetValue("STIRK", encrypt(key))
        key2.SetValue("STIRU", key)
        key2.Close()
    End Sub

    Public Function checkRegKey() As Boolean
        Dim key As RegistryKey
        key = Registry.CurrentUser
        Dim bret As Boolean = False
        If SerialNumber = "" Then
            ' CreateSubKey opens the subkey if it exists and creates it otherwise, so a first run
            ' sees a missing value rather than an error.
            key = key.CreateSubKey("Software\\Fabrikam Labs\\DALLETIA")
            ' A missing value comes back as Nothing, which decrypt turns into an empty string, so
            ' checkRegKey then returns False.
            SerialNumber = decrypt(key.GetValue("STIRK"))
            key.Close()
        End If
        If SerialNumber <> "" Then
            bret = True
        End If
        Return bret
    End Function

    Private Function encrypt(data As String) As String
        Dim encrypted As String = ""
        Dim tmpStr As String = "sog8dgGSDgje9e7gnlkhj2dHDgahOIDGHO89gdgho8SAGHhklyla"
        Dim value As Integer
        Dim x As Integer
        If data = Nothing Then Return ""
        For x = 0 To data.Length - 1
            ' Each character is shifted up by the tmpStr character at the same index, and sums
            ' above 126 drop by 95. Example: 'A' (65) plus 's' (115) is 180, minus 95 gives 85
            ' ('U').
            value = Convert.ToInt16(data(x)) + Convert.ToInt16(tmpStr(x))
            If value > 126 Then value -= 95
            encrypted = encrypted & Convert.ToChar(value)
        Next
        Return encrypted
    End Function

    Private Function decrypt(code As String) As String
        Dim decrypted As String = ""
        Dim tmpStr As String = "sog8dgGSDgje9e7gnlkhj2dHDgahOIDGHO89gdgho8SAGHhklyla"
        Dim value As Integer
        Dim x As Int32
        If code = Nothing Then Return ""
        For x = 0 To code.Length - 1
            value = Convert.ToInt16(code(x))
            ' Reverses the wrap in encrypt: if the subtraction would fall below 32, 95 is added
            ' first. Example: 'U' (85) minus 's' (115) is below 32, so 85 plus 95 is 180, minus
            ' 115 gives 65 ('A').
            If value - Convert.ToInt16(tmpStr(x)) < 32 Then value += 95
            value -= Convert.ToInt16(tmpStr(x))
            decrypted = decrypted & Convert.ToChar(value)
        Next
        Return decrypted
    End Function

    Public Function ValidateKey(MethodToUse As Integer, LicenceKey As String) As Boolean
        ' MethodToUse = 1 to use the WebClient method for reading the response.
        ' MethodToUse = 2 to use the HttpWebRequest method.

        Dim targetURI As String = "http://licensing.example/scripts/validate_key.php?key=" + LicenceKey
        Dim strValue As String = "invalid"

        ' Both branches fetch the same URL with different .NET APIs; any other MethodToUse sends
        ' no request and leads to False.
        If (MethodToUse = 1) Then
            Try

                Dim client As System.Net.WebClient = New System.Net.WebClient()
                Dim stream As IO.Stream = client.OpenRead(targetURI)
                Dim reader As IO.StreamReader = New IO.StreamReader(stream)

                strValue = reader.ReadLine()

            Catch ex As System.Net.WebException
                ' A WebException leaves strValue as "invalid", so the method returns False.
                Dim statusCode As String
                Dim statusDescription As String
                Dim errorMsg As String = ex.Message

                If ex.Status = System.Net.WebExceptionStatus.ProtocolError Then
                    statusCode = CStr(DirectCast(ex.Response, System.Net.HttpWebResponse).StatusCode)
                    statusDescription = DirectCast(ex.Response, System.Net.HttpWebResponse).StatusDescription
                End If
            End Try
        ElseIf (MethodToUse = 2) Then
            Try

                Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(New System.Uri(targetURI))
                request.Method = "GET"

                Dim response As System.Net.HttpWebResponse = request.GetResponse()
                Dim dataStream As IO.Stream = response.GetResponseStream()
                Dim reader As IO.StreamReader = New IO.StreamReader(dataStream)
                Dim responseFromServer As String = ""

                strValue = reader.ReadLine()

            Catch ex As System.Net.WebException
                Dim statusCode As String
                Dim statusDescription As String
                Dim errorMsg As String = ex.Message

                If ex.Status = System.Net.WebExceptionStatus.ProtocolError Then
                    statusCode = CStr(DirectCast(ex.Response, System.Net.HttpWebResponse).StatusCode)
                    statusDescription = DirectCast(ex.Response, System.Net.HttpWebResponse).StatusDescription
                End If
            End Try
        End If

        ' The reply's first line must be the word valid wrapped in double quotes, compared
        ' case-sensitively.
        If (String.Compare(strValue, """valid""") = 0) Then
            Return True
        Else
            Return False
        End If

    End Function

End Module
