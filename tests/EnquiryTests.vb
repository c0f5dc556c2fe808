''' <summary>
''' These tests check the menu builder directly, then drive the enquiry page over HTTP against a
''' site started by serve.sh. SiteFixture is shared by the EnquiryTests class: it starts the site
''' once, waits until the page answers, and kills the site at the end. Post fetches the page first
''' so its hidden fields go back with the submitted values. The mail tests open a listener on port
''' 25 before posting, and Receive, running on a task, plays the SMTP server so the test can check
''' what the site sent.
''' </summary>
Public Class MenuTests
    <Fact>
    Public Sub MenuLinksThePageAndNamesTheLogin()
        Dim objDataClass As New myDataClass
        Assert.Contains("<a href=""enquiry.aspx"">", objDataClass.DynamicMenuList(Nothing))
        Assert.DoesNotContain("<b>", objDataClass.DynamicMenuList(Nothing))
        ' The ampersand must come back as &amp; and the bold name must sit directly before the
        ' list.
        Assert.Contains("<b>Asha &amp; Co</b><ul>", objDataClass.DynamicMenuList("Asha & Co"))
    End Sub
End Class

' Starts serve.sh in a session of its own and ends its whole process group when the tests are done.
Public Class SiteFixture
    Implements IDisposable
    Private ReadOnly Site As Process

    Public Sub New()
        ' setsid makes bash lead a new process group whose id is its pid, which is what the
        ' negative pid in Dispose targets. The script path is resolved from the working directory,
        ' four levels up.
        Site = Process.Start("setsid", "bash " & Path.GetFullPath("../../../../serve.sh"))
        ' Polls once a second for up to 60 tries. If the site never answers, the constructor still
        ' returns and the tests fail on their own requests.
        For i = 1 To 60
            Try
                Call New WebClient().DownloadString(EnquiryTests.Page)
                Exit Sub
            Catch ex As WebException
                Threading.Thread.Sleep(1000)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A negative pid after -- signals the whole group, so bash and everything it started stop
        ' together.
        Process.Start("kill", "-- -" & Site.Id).WaitForExit()
    End Sub
End Class

Public Class EnquiryTests
    Implements IClassFixture(Of SiteFixture)
    Public Const Page As String = "http://127.0.0.1:8080/enquiry.aspx"

    ' Posts the form as a browser does: the hidden fields of a first GET, the given fields and cmdSubmit.
    Private Function Post(ByVal mName As String, ByVal mAccept As Boolean) As String
        Dim mPage As String = New WebClient().DownloadString(Page)
        Dim mForm As New Specialized.NameValueCollection
        ' Only fields named with two leading underscores are copied. The pattern expects the
        ' attributes in the order name, id, value.
        For Each mField As Match In Regex.Matches(mPage, "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            mForm.Add(mField.Groups(1).Value, mField.Groups(2).Value)
        Next
        mForm.Add("txtName", mName)
        mForm.Add("txtPhNo", "98765")
        mForm.Add("txtEmail", "asha@example.com")
        mForm.Add("txtCity", "Pune")
        mForm.Add("Drop01", "01")
        mForm.Add("txtComment", "Call me")
        ' When the box is unchecked the field is left out entirely, as a browser would do.
        If mAccept Then mForm.Add("CB01", "on")
        mForm.Add("cmdSubmit", "Submit")
        Return Text.Encoding.UTF8.GetString(New WebClient().UploadValues(Page, mForm))
    End Function

    ' Takes one mail as an SMTP server does and returns all that the client sent.
    Private Function Receive(ByVal listener As TcpListener) As String
        Using client = listener.AcceptTcpClient()
            Dim reader As New StreamReader(client.GetStream())
            Dim writer As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim mail As New Text.StringBuilder, line As String
            writer.WriteLine("220 ready")
            Do
                line = reader.ReadLine()
                mail.AppendLine(line)
                ' The message body is read up to the lone "." line, and a single 250 then answers
                ' the whole message.
                If line = "DATA" Then
                    writer.WriteLine("354 go on")
                    Do
                        line = reader.ReadLine()
                        mail.AppendLine(line)
                    Loop Until line = "."
                End If
                writer.WriteLine(If(line = "QUIT", "221 bye", "250 ok"))
            Loop Until line = "QUIT"
            Return mail.ToString()
        End Using
    End Function

    <Fact>
    Public Sub PageShowsMenuFormAndEachProfessionOnce()
        Dim mPage As String = New WebClient().DownloadString(Page)
        Assert.Contains("<a href=""enquiry.aspx"">", mPage)
        For Each mControl In {"txtName", "txtPhNo", "txtEmail", "txtCity", "txtComment", "CB01", "cmdSubmit"}
            Assert.Contains("id=""" & mControl & """", mPage)
        Next
        For Each mReply In {mPage, Post("Asha", False)}
            ' A postback must not add a second copy of any profession option.
            Assert.Single(Regex.Matches(mReply, ">Student<"))
            Assert.Single(Regex.Matches(mReply, ">Employee<"))
        Next
    End Sub

    <Fact>
    Public Sub EnquiryArrivesAsOneHtmlMail()
        Dim listener As New TcpListener(IPAddress.Loopback, 25)
        listener.Start()
        Try
            ' The receiver runs in the background because Post blocks until the site has finished
            ' sending.
            Dim received = Threading.Tasks.Task.Run(Function() Receive(listener))
            Dim mReply As String = Post("Asha & Co", True)
            Assert.Contains("alert('Request Sent Successfully')", mReply)
            ' After a successful send, the reply no longer fills the name back into the form.
            Assert.DoesNotContain("value=""Asha", mReply)
            Assert.True(received.Wait(10000))
            Dim mail As String = received.Result
            Assert.Matches("MAIL FROM: ?<asha@example.com>", mail)
            Assert.Matches("RCPT TO: ?<info@enquiry-site.example>", mail)
            Assert.Contains("Subject: Feedback From Portal Website", mail)
            Assert.Contains("Content-Type: text/html", mail)
            Assert.Contains("<b>Name:</b> Asha &amp; Co<br>", mail)
            Assert.Contains("<b>Profession:</b> Student<br>", mail)
            ' One DATA command means one mail. Pending checks that no second connection is
            ' waiting.
            Assert.Single(Regex.Matches(mail, "^DATA", RegexOptions.Multiline))
            Assert.False(listener.Pending())
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ChecksSendNoMail()
        Dim listener As New TcpListener(IPAddress.Loopback, 25)
        listener.Start()
        Try
            Assert.Contains("alert('Please accept the Terms and Conditions.')", Post("Asha", False))
            Assert.Contains("alert('Please Enter your Name')", Post("", True))
            Assert.False(listener.Pending())
        Finally
            listener.Stop()
        End Try
        ' With the listener stopped, a valid post cannot reach a mail server. The site should
        ' report a send error and keep the typed name.
        Dim mReply As String = Post("Asha", True)
        Assert.Contains("alert('Message Sent Error..!!')", mReply)
        Assert.Contains("value=""Asha""", mReply)
    End Sub
End Class
