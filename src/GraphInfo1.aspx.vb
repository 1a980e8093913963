Imports System.Data.OleDb

Partial Public Class GraphInfo1
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reached by Server.Transfer, which is no postback here: "Y" makes the master reselect the chosen province.
        Session("CheckStart") = "Y"

        ' The banner and both queries come from session values, so they must be set before this
        ' page is reached, and each grid shows the table of one query.
        lblBanner.Text = CStr(Session("ChartBanner"))
        GridView1.DataSource = ReadStatistic(CStr(Session("RDSQL1")))
        GridView1.DataBind()
        GridView2.DataSource = ReadStatistic(CStr(Session("RDSQL2")))
        GridView2.DataBind()
    End Sub

    ''' <summary>
    ''' Builds a new connection from the session's RDProvider string for each call, runs the SQL as
    ''' given, and returns the table that Fill named Statistic.
    ''' </summary>
    Function ReadStatistic(ByVal _strSQL As String) As DataTable
        Dim _RDConnect As OleDbConnection = New OleDbConnection(CStr(Session("RDProvider")))
        Dim _RDOLEDB As New OleDbDataAdapter(_strSQL, _RDConnect)
        Dim _RDDST As New DataSet
        _RDOLEDB.Fill(_RDDST, "Statistic")
        _RDOLEDB.Dispose()
        _RDConnect.Close()
        Return _RDDST.Tables("Statistic")
    End Function

End Class
