Partial Public Class GraphInfo0
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reached by Server.Transfer, which is no postback here: "Y" makes the master reselect the chosen province.
        Session("CheckStart") = "Y"
    End Sub

End Class
