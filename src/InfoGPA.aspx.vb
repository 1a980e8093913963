Partial Public Class InfoGPA
    Inherits System.Web.UI.Page

    ' InfoContent.aspx and ListSubject.aspx share this page class.
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The master's buttons set "Y" when the user name and password are right.
        lblNotice.Visible = CStr(Session("UserStatus")) <> "Y"
    End Sub

End Class
