' On first load, the page builds a menu string from the session login, fills the profession
' drop-down and clears the text fields. On submit, it requires the terms checkbox and a non-empty
' name. It then HTML-encodes each field into a mail body and sends it through the SMTP server
' named in app settings. Every outcome shows an alert registered under the same key "k", and a
' successful send clears the fields again.
Option Explicit On

Imports System.Web.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class _enquiry
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Dim objDataClass As New myDataClass
    Public mUserPanel As String
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Filling only on the first request avoids duplicates, because the drop-down keeps its
        ' items across postbacks and Combo_populate appends without clearing.
        If Me.Page.IsPostBack = False Then
            ''''''''''''''''''''''''''Code Added for Menu''''''''''''''''''''''''''''''''''''''''''''
            mUserPanel = objDataClass.DynamicMenuList(Session("Login"))

            Call Combo_populate()
            Reset_Text()
        End If
    End Sub

    Private Sub Combo_populate()
        Dim myitem As New ListItem()
        myitem.Text = "Student"
        myitem.Value = "01"
        Drop01.Items.Add(myitem)

        myitem = New ListItem()
        myitem.Text = "Employee"
        myitem.Value = "02"
        Drop01.Items.Add(myitem)

    End Sub
    Protected Sub cmdSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSubmit.Click
        If CB01.Checked = False Then
            Me.Page.RegisterStartupScript("k", "<script>alert('Please accept the Terms and Conditions.')</script>")
            Exit Sub
        End If
        Dim objmail As New MailMessage
        Dim mbody As String

        Try
            If Len(txtName.Text) > 0 Then
                objmail.From = txtEmail.Text
                objmail.To = "info@enquiry-site.example"
                objmail.Subject = "Feedback From Portal Website"
                objmail.BodyFormat = MailFormat.Html


                mbody = "<html><body>" & _
                "<b>Name:</b> " & Server.HtmlEncode(txtName.Text) & "<br>" & _
                "<b>Phone No:</b> " & Server.HtmlEncode(txtPhNo.Text) & "<br>" & _
                "<b>Email ID:</b> " & Server.HtmlEncode(txtEmail.Text) & "<br>" & _
                "<b>City:</b> " & Server.HtmlEncode(txtCity.Text) & "<br>" & _
                "<b>Profession:</b> " & Server.HtmlEncode(Drop01.SelectedItem.Text) & "<br>" & _
                "<b>Comments:</b> " & Server.HtmlEncode(txtComment.Text) & "</body></html>"

                objmail.Body = mbody

                objmail.Priority = MailPriority.Normal
                ' SmtpServer is a shared property, so it is set from configuration just before
                ' every send.
                SmtpMail.SmtpServer = ConfigurationManager.AppSettings("SmtpServer")
                SmtpMail.Send(objmail)
                Call Reset_Text()
                Me.Page.RegisterStartupScript("k", "<script>alert('Request Sent Successfully')</script>")
            Else
                Me.Page.RegisterStartupScript("k", "<script>alert('Please Enter your Name')</script>")
            End If
        Catch
            ' Any exception from building or sending lands here and skips Reset_Text, so the typed
            ' values stay on the form.
            Me.Page.RegisterStartupScript("k", "<script>alert('Message Sent Error..!!')</script>")
        End Try

    End Sub
    ''' <summary>
    ''' The drop-down choice and the terms checkbox are left unchanged.
    ''' </summary>
    Private Sub Reset_Text()
        txtName.Text = ""
        txtEmail.Text = ""
        txtPhNo.Text = ""
        txtCity.Text = ""
        txtComment.Text = ""


    End Sub
End Class
