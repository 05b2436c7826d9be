Namespace PayByLink
    Public Class Form1
        Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' The currency box starts from the saved default, and each click on CreateButton uses
            ' whatever the box holds at that moment, so the user can change it for a single link.
            CurrencyTextBox.Text = My.Settings.defaultCurrency
            ' The grid edits My.Settings directly, so a change made there is read by the next
            ' click on either button.
            SettingsGrid.SelectedObject = My.Settings
        End Sub

        Private Sub CreateButton_Click(sender As Object, e As EventArgs) Handles CreateButton.Click
            Dim s = My.Settings
            Dim amount As Decimal
            ' TryParse uses the thread's culture, so "12,5" under de-DE gives 12.5. Empty text,
            ' "ten" and "0" all stop here, before any VendorTxCode is made.
            If Not Decimal.TryParse(AmountTextBox.Text, amount) OrElse amount <= 0 Then
                OutputTextBox.Text = "The amount must be a number above zero."
                Return
            End If
            ' These checks come before the code is generated, so a refused click leaves
            ' VendorTxCodeTextBox as it was.
            If s.vendor = "" OrElse s.encryptionpassword = "" Then
                OutputTextBox.Text = "Please set the vendor and the encryption password in the settings."
                Return
            End If
            ' Each click makes a new code of 32 hex digits with no hyphens. Putting it in the box
            ' lets CheckButton_Click look up this transaction afterwards.
            VendorTxCodeTextBox.Text = Guid.NewGuid().ToString("N")
            ' The amount is formatted with the invariant culture and two decimals, so 12.5 becomes
            ' "12.50" whatever the thread's culture. An empty description falls back to
            ' defaultDescription.
            Dim request = "VendorTxCode=" & VendorTxCodeTextBox.Text & "&Amount=" & amount.ToString("0.00", CultureInfo.InvariantCulture) &
                "&Currency=" & CurrencyTextBox.Text & "&Description=" & If(DescriptionTextBox.Text = "", s.defaultDescription, DescriptionTextBox.Text) &
                "&SuccessURL=" & s.successURL & "&FailureURL=" & s.failureURL & "&VendorEMail=" & s.vendorEmail & "&AccountType=" & s.defaultAccountType
            ' The password's UTF-8 bytes are used as both the key and the IV. AES accepts only 16,
            ' 24 or 32 bytes, so a 16-character ASCII password gives AES-128.
            Dim key = Encoding.UTF8.GetBytes(s.encryptionpassword)
            Dim plain = Encoding.UTF8.GetBytes(request)
            Dim crypt = Aes.Create().CreateEncryptor(key, key).TransformFinalBlock(plain, 0, plain.Length)
            ' The "@" before the uppercase hex is skipped by Gateway.Decrypt, which reads hex
            ' pairs from the second character. TxType is uppercased, so "payment" becomes PAYMENT.
            Dim link = If(s.usetest = "yes", s.testURL, s.liveURL) & "?VPSProtocol=3.00&TxType=" & s.transactionType.ToUpper() &
                "&Vendor=" & s.vendor & "&Crypt=@" & ToHex(crypt)
            ' With "tinyurl", the full link is percent-escaped, appended to tinyurlURL, and
            ' replaced by the body of that service's response.
            If s.outputpreference = "tinyurl" Then link = New WebClient().DownloadString(s.tinyurlURL & Uri.EscapeDataString(link))
            ' The second line is DefaultMessage followed directly by the link, which is how the
            ' tests cut the link out.
            OutputTextBox.Text = s.merchantName & vbCrLf & s.DefaultMessage & link
        End Sub

        Private Sub CheckButton_Click(sender As Object, e As EventArgs) Handles CheckButton.Click
            Dim s = My.Settings
            If VendorTxCodeTextBox.Text = "" Then
                OutputTextBox.Text = "Please enter a VendorTxCode."
                Return
            End If
            ' The gateway hashes exactly the text between "<vspaccess>" and "<signature>" plus the
            ' password element. These elements must therefore appear here in the same order and
            ' content as in the sent message.
            Dim fields = "<command>getTransactionDetail</command><vendor>" & s.vendor & "</vendor><user>" & s.mspUsername &
                "</user><vendortxcode>" & VendorTxCodeTextBox.Text & "</vendortxcode>"
            ' Only this uppercase MD5 hex is sent. The password itself never leaves the form.
            Dim signature = ToHex(MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(fields & "<password>" & s.mspPassword & "</password>")))
            Dim form As New Specialized.NameValueCollection From {{"XML", "<vspaccess>" & fields & "<signature>" & signature & "</signature></vspaccess>"}}
            Dim answer = XElement.Parse(Encoding.UTF8.GetString(New WebClient().UploadValues(If(s.usetest = "yes", s.testAccessURL, s.liveAccessURL), form)))
            ' "0000" means success. Any other code is shown together with its error text.
            If answer.<errorcode>.Value = "0000" Then
                OutputTextBox.Text = "Status: " & answer.<status>.Value & vbCrLf & "Amount: " & answer.<amount>.Value & " " & answer.<currency>.Value
            Else
                OutputTextBox.Text = "Error " & answer.<errorcode>.Value & ": " & answer.<error>.Value
            End If
        End Sub

        Private Shared Function ToHex(bytes As Byte()) As String
            ' BitConverter gives text like "AB-CD"; removing the hyphens leaves uppercase hex such
            ' as "ABCD".
            Return BitConverter.ToString(bytes).Replace("-", "")
        End Function
    End Class
End Namespace
