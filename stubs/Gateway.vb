' Stand-in for the payment gateway and the link shortener, for runs and tests on this machine only.
' Gateway.exe PORT VENDOR ENCRYPTIONPASSWORD USER PASSWORD listens on 127.0.0.1:PORT and answers:
'   /api-create.php?url=LINK  stores LINK and answers the short link http://127.0.0.1:PORT/N; a GET of /N redirects to LINK.
'   ...vspform-register.vsp   decrypts Crypt and records the transaction as registered; it never marks one paid.
'   ...access.htm             checks vendor, user and signature, and answers getTransactionDetail.
Public Module Gateway
    Private ReadOnly Links As New List(Of String)
    Private ReadOnly Transactions As New Dictionary(Of String, Specialized.NameValueCollection)

    Sub Main(args As String())
        Start(args)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start(args As String())
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Task.Run(Sub()
                     Do
                         Dim context = listener.GetContext()
                         Try
                             Dim text = Encoding.UTF8.GetBytes(Answer(context, args))
                             context.Response.OutputStream.Write(text, 0, text.Length)
                         Catch ex As Exception
                             context.Response.StatusCode = 500
                         End Try
                         context.Response.Close()
                     Loop
                 End Sub)
    End Sub

    Private Function Answer(context As HttpListenerContext, args As String()) As String
        Dim request = context.Request
        Dim path = request.Url.AbsolutePath
        If path = "/api-create.php" Then
            Links.Add(request.QueryString("url"))
            Return "http://127.0.0.1:" & args(0) & "/" & Links.Count
        ElseIf path.EndsWith("vspform-register.vsp") Then
            Dim fields = HttpUtility.ParseQueryString(Decrypt(request.QueryString("Crypt"), args(2)))
            Transactions(fields("VendorTxCode")) = fields
            Return "Registered " & fields("VendorTxCode")
        ElseIf path.EndsWith("access.htm") Then
            Dim xml = HttpUtility.ParseQueryString(New IO.StreamReader(request.InputStream).ReadToEnd())("XML")
            Dim message = XElement.Parse(xml)
            Dim signed = xml.Substring(11, xml.IndexOf("<signature>") - 11) & "<password>" & args(4) & "</password>"
            Dim signature = BitConverter.ToString(MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(signed))).Replace("-", "")
            Dim found As Specialized.NameValueCollection = Nothing
            If message.<vendor>.Value <> args(1) OrElse message.<user>.Value <> args(3) OrElse
                    Not signature.Equals(message.<signature>.Value, StringComparison.OrdinalIgnoreCase) Then
                Return "<vspaccess><errorcode>1001</errorcode><error>Authentication failed</error></vspaccess>"
            ElseIf Not Transactions.TryGetValue(message.<vendortxcode>.Value, found) Then
                Return "<vspaccess><errorcode>1002</errorcode><error>Unknown VendorTxCode</error></vspaccess>"
            End If
            Return "<vspaccess><errorcode>0000</errorcode><status>Registered, not paid</status><amount>" & found("Amount") &
                "</amount><currency>" & found("Currency") & "</currency></vspaccess>"
        End If
        context.Response.Redirect(Links(CInt(path.Substring(1)) - 1))
        Return ""
    End Function

    ' The plain request inside a link's Crypt field: AES-128 CBC, key and IV the encryption password.
    Public Function Decrypt(crypt As String, password As String) As String
        Dim key = Encoding.UTF8.GetBytes(password)
        Dim data(crypt.Length \ 2 - 1) As Byte
        For i = 0 To data.Length - 1
            data(i) = Convert.ToByte(crypt.Substring(1 + i * 2, 2), 16)
        Next
        Return Encoding.UTF8.GetString(Aes.Create().CreateDecryptor(key, key).TransformFinalBlock(data, 0, data.Length))
    End Function
End Module
