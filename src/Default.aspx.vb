Partial Public Class _Default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before the master's Page_Load: each visit to the home page starts from the first province and is counted.
        Session("CheckStart") = "N"
    End Sub

End Class
