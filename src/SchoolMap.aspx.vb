Partial Public Class SchoolMap
    Inherits System.Web.UI.Page

    ' An example page of the map master, e.g. SchoolMap.aspx?MapHeader=...&From_GPS_N=13.7&From_GPS_E=100.5&To_GPS_N=14.0&To_GPS_E=100.6
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before the master's Page_Load, which reads these.
        Session("MapHeader") = Request.QueryString("MapHeader")
        Session("From_GPS_N") = Request.QueryString("From_GPS_N")
        Session("From_GPS_E") = Request.QueryString("From_GPS_E")
        Session("To_GPS_N") = Request.QueryString("To_GPS_N")
        Session("To_GPS_E") = Request.QueryString("To_GPS_E")
    End Sub

End Class
