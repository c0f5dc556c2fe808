Public Class myDataClass
    ' The user panel's menu: a link to each page of the site, and the login's name when one is given.
    Public Function DynamicMenuList(ByVal mLogin As Object) As String
        Dim mMenu As String = "<ul><li><a href=""enquiry.aspx"">Enquiry</a></li></ul>"
        If mLogin IsNot Nothing Then
            mMenu = "<b>" & System.Web.HttpUtility.HtmlEncode(mLogin.ToString()) & "</b>" & mMenu
        End If
        Return mMenu
    End Function
End Class
