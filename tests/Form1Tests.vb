' One class, so that the tests that share My.Settings run one at a time.
Public Class Form1Tests
    ''' <summary>
    ''' Sixteen ASCII characters give a 16-byte AES-128 key, which the form also uses as the IV.
    ''' </summary>
    Private Const Password = "0123456789abcdef"
    Private Const Stub = "http://127.0.0.1:47310/"

    ''' <summary>
    ''' The shared constructor starts the local Gateway once for the class, on port 47310. It uses
    ''' the same vendor, encryption password, user and password that OpenForm writes into
    ''' My.Settings, so a mismatch would make the gateway answer 1001.
    ''' </summary>
    Shared Sub New()
        Gateway.Start({"47310", "vendor", Password, "user", "secret"})
    End Sub

    ''' <summary>
    ''' My.Settings is shared and outlives each test, so every test sets again each value the form
    ''' reads and points the test URLs at the local Gateway. An amount of 12.5 passes the form's
    ''' checks.
    ''' </summary>
    Private Shared Function OpenForm() As Form1
        My.Settings.vendor = "vendor"
        My.Settings.encryptionpassword = Password
        My.Settings.usetest = "yes"
        My.Settings.outputpreference = "full"
        My.Settings.testURL = Stub & "gateway/vspform-register.vsp"
        My.Settings.testAccessURL = Stub & "access/access.htm"
        My.Settings.tinyurlURL = Stub & "api-create.php?url="
        My.Settings.mspUsername = "user"
        My.Settings.mspPassword = "secret"
        Dim form As New Form1()
        form.Show()
        form.AmountTextBox.Text = "12.5"
        Return form
    End Function

    ''' <summary>
    ''' Lines(1) is the second output line; dropping the DefaultMessage prefix leaves only the link.
    ''' </summary>
    Private Shared Function Link(form As Form1) As String
        Return form.OutputTextBox.Lines(1).Substring(My.Settings.DefaultMessage.Length)
    End Function

    <Fact>
    Public Sub OpensWithCurrencyAndSettings()
        Using form = OpenForm()
            Assert.Equal("GBP", form.CurrencyTextBox.Text)
            Assert.Same(My.Settings, form.SettingsGrid.SelectedObject)
        End Using
    End Sub

    <Fact>
    Public Sub SavedSettingsKeepTheirDefaults()
        ' Save followed by Reload reads back from the saved file. merchantName must still hold its
        ' default, which LeaveOutDefaults keeps out of that file. Reset restores every default for
        ' later tests.
        My.Settings.mspUsername = "clerk"
        My.Settings.Save()
        My.Settings.Reload()
        Try
            Assert.Equal("clerk", My.Settings.mspUsername)
            Assert.Equal("Test Merchant", My.Settings.merchantName)
        Finally
            My.Settings.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub CreateLinkEncryptsTheRequest()
        Using form = OpenForm()
            form.CreateButton.PerformClick()
            Dim code = form.VendorTxCodeTextBox.Text
            ' The "@" at the start of the Crypt value stays after this prefix, and Decrypt skips
            ' it.
            Dim prefix = Stub & "gateway/vspform-register.vsp?VPSProtocol=3.00&TxType=PAYMENT&Vendor=vendor&Crypt="
            Assert.Equal("Test Merchant", form.OutputTextBox.Lines(0))
            Assert.StartsWith(prefix, Link(form))
            ' Every value not set by OpenForm comes from the setting defaults, and 12.5 appears as
            ' 12.50.
            Assert.Equal("VendorTxCode=" & code & "&Amount=12.50&Currency=GBP&Description=No description provided. Please contact the merchant." &
                "&SuccessURL=https://www.merchant-pages.example/success.htm&FailureURL=https://www.merchant-pages.example/fail.htm" &
                "&VendorEMail=test.vendor@mail.example&AccountType=E", Gateway.Decrypt(Link(form).Substring(prefix.Length), Password))
            form.CreateButton.PerformClick()
            Assert.NotEqual(code, form.VendorTxCodeTextBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreateLinkRefusesMissingInput()
        Using form = OpenForm()
            ' Empty text and "ten" fail TryParse; "0" fails the test for amounts above zero.
            For Each amount In {"", "ten", "0"}
                form.AmountTextBox.Text = amount
                form.CreateButton.PerformClick()
                Assert.Equal("The amount must be a number above zero.", form.OutputTextBox.Text)
            Next
            form.AmountTextBox.Text = "5"
            ' An empty password trips the second check. The code box stays empty because no
            ' earlier click got past the checks.
            My.Settings.encryptionpassword = ""
            form.CreateButton.PerformClick()
            Assert.Equal("Please set the vendor and the encryption password in the settings.", form.OutputTextBox.Text)
            Assert.Equal("", form.VendorTxCodeTextBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreateLinkUsesLiveUrlDescriptionAndPoint()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE, "12,5" parses as 12.5, yet the link must still carry 12.50.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Using form = OpenForm()
            My.Settings.usetest = "no"
            form.AmountTextBox.Text = "12,5"
            form.DescriptionTextBox.Text = "Tea"
            form.CreateButton.PerformClick()
            Assert.StartsWith(My.Settings.liveURL & "?VPSProtocol=3.00&", Link(form))
            ' The hex of the Crypt value contains no "=", so the last piece after splitting is "@"
            ' plus the hex.
            Assert.Contains("&Amount=12.50&Currency=GBP&Description=Tea&", Gateway.Decrypt(Link(form).Split("="c).Last(), Password))
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = culture
    End Sub

    <Fact>
    Public Sub ShortLinkLeadsToTheFullLink()
        Using form = OpenForm()
            ' The Gateway's api-create.php stores the full link and answers a numbered short link.
            My.Settings.outputpreference = "tinyurl"
            form.CreateButton.PerformClick()
            Assert.Matches("^http://127\.0\.0\.1:47310/\d+$", Link(form))
            ' WebClient follows the redirect to the full link, so the gateway registers the
            ' transaction and answers "Registered " followed by the code.
            Assert.Equal("Registered " & form.VendorTxCodeTextBox.Text, New WebClient().DownloadString(Link(form)))
        End Using
    End Sub

    <Fact>
    Public Sub CheckPaymentShowsTheOpenedLink()
        Using form = OpenForm()
            form.CreateButton.PerformClick()
            ' Opening the link registers the code; without this step the check would answer 1002.
            Call New WebClient().DownloadString(Link(form))
            form.CheckButton.PerformClick()
            ' The status text comes from the gateway, and the amount and currency come from the
            ' decrypted request.
            Assert.Equal("Status: Registered, not paid" & vbCrLf & "Amount: 12.50 GBP", form.OutputTextBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CheckPaymentReportsErrors()
        Using form = OpenForm()
            form.CheckButton.PerformClick()
            Assert.Equal("Please enter a VendorTxCode.", form.OutputTextBox.Text)
            form.VendorTxCodeTextBox.Text = "unknown"
            form.CheckButton.PerformClick()
            ' Authentication still passes here, so only the lookup fails.
            Assert.Equal("Error 1002: Unknown VendorTxCode", form.OutputTextBox.Text)
            ' A wrong password changes the signature. The gateway checks it before the lookup, so
            ' 1001 replaces 1002.
            My.Settings.mspPassword = "wrong"
            form.CheckButton.PerformClick()
            Assert.Equal("Error 1001: Authentication failed", form.OutputTextBox.Text)
        End Using
    End Sub
End Class
