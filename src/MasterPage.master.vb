Imports System.Data.OleDb
Imports System.IO
Imports System.Web.UI.WebControls

''' <summary>
''' Master page whose Page_Load runs on every request for a page that uses it. Selection state
''' between requests is kept only in Session, Application or control view state, never in instance
''' fields; the two settings fields are re-read for each new instance.
''' </summary>
Public Class MasterPage
    Inherits System.Web.UI.MasterPage

    ''' <summary>
    ''' Its Text is given raw img markup rather than plain text, so the assigned string renders as
    ''' HTML. It is set to empty when no logo file exists.
    ''' </summary>
    Protected WithEvents LabelLogo As System.Web.UI.WebControls.Label
    Protected WithEvents lblStProgram As System.Web.UI.WebControls.Label
    Protected WithEvents lblProgram As System.Web.UI.WebControls.Label
    Protected WithEvents lblOffice As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Holds the code of the office row, the row with datagroup '0'.
    ''' </summary>
    Protected WithEvents VarOffice As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Two-character province code: the third and fourth characters of the four-character code,
    ''' e.g. '5601' gives '01'.
    ''' </summary>
    Protected WithEvents VarProvince As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Full four-character province code of the current selection.
    ''' </summary>
    Protected WithEvents VarProvince4 As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Ten-character school id, or ten zeros when a province rather than a school is selected.
    ''' </summary>
    Protected WithEvents VarSchool As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Value of the last clicked tree node. A length of 4 marks the province root; any other length
    ''' is handled as a school id.
    ''' </summary>
    Protected WithEvents VarSelected As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' A Button used only to display the date text built in Page_Load.
    ''' </summary>
    Protected WithEvents lblDate As System.Web.UI.WebControls.Button
    Protected WithEvents fProvince As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' Shows the stored datanumber plus one.
    ''' </summary>
    Protected WithEvents lblCounter As System.Web.UI.WebControls.Button
    Protected WithEvents BtnInfoSchool As System.Web.UI.WebControls.Button
    Protected WithEvents BtnInfoTeacher As System.Web.UI.WebControls.Button
    Protected WithEvents BtnInfoStudent As System.Web.UI.WebControls.Button
    Protected WithEvents BtnInfoStategy As System.Web.UI.WebControls.Button
    Protected WithEvents Button2 As System.Web.UI.WebControls.Button
    Protected WithEvents Button3 As System.Web.UI.WebControls.Button
    Protected WithEvents BtnInfoGeneral As System.Web.UI.WebControls.Button
    Protected WithEvents TreeView1 As System.Web.UI.WebControls.TreeView
    Protected WithEvents fUser As System.Web.UI.WebControls.TextBox
    Protected WithEvents fPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents ContentPlaceHolder1 As System.Web.UI.WebControls.ContentPlaceHolder
    Protected WithEvents ProviderText As System.Web.UI.WebControls.Label
    Protected WithEvents ErrorMessage As System.Web.UI.WebControls.Label
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Read from appSettings whenever the master page is instantiated. It prefills the user box and
    ''' is compared with it in the handlers that set UserStatus.
    ''' </summary>
    Public PubUser As String = System.Web.Configuration.WebConfigurationManager.AppSettings("PubUser")
    ''' <summary>
    ''' The typed password is upper-cased before it is compared with this value, so only an
    ''' upper-case setting can match.
    ''' </summary>
    Public PubPassword As String = System.Web.Configuration.WebConfigurationManager.AppSettings("PubPassword")
    ''' <summary>
    ''' Only a first request, not a postback, builds labels, list and tree; postbacks leave them to
    ''' view state and to the event handlers below. CheckStart chooses between a cold start, which
    ''' takes the first province by code and advances the counter, and a return visit, which
    ''' restores the province held in Session("PVCode4").
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim _lcInfoProvider As String
        Dim _lcProvinceProvider As String

        ' Runs on every request, postbacks included, so all Session keys set here expire after ten
        ' idle minutes.
        Session.Timeout = 10
        If Not Page.IsPostBack Then

            ' Prefills the user box with the configured name, so only the password needs typing
            ' for the UserStatus check.
            fUser.Text = PubUser

            ' CStr of a missing Session entry gives an empty string, so a new session takes this
            ' cold-start branch. Any other value takes the return branch. That branch needs
            ' Session("PVCode4") to hold a code found in the information table, or Rows(0) throws.
            If CStr(Session("CheckStart")) = "N" Or CStr(Session("CheckStart")) = "" Then

                Dim _lcPassword As String = "information"
                ' Master database path. GenInfoProvider builds the same connection string, and the
                ' return branch uses it instead.
                Dim _lcDB As String = Server.MapPath("~/databases/information.accdb")
                Dim _lcProvider As String
                _lcProvider = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _lcDB & ";Jet OLEDB:Database Password=" & _lcPassword & ";Persist Security Info=False"
                Dim LogoFileName As String
                LogoFileName = "Image/logo.jpg"
                Dim LogoFilePath As String = "~/" & LogoFileName
                Dim pathToSave As String = Server.MapPath(LogoFilePath)
                ' A cold start tries only the generic logo, because no province has been chosen
                ' yet. The other paths check the province-specific lg file first.
                If System.IO.File.Exists(pathToSave) Then
                    Dim _LcLogo As String = "<img src='" & LogoFileName & "' WIDTH=100 border='0' >"
                    LabelLogo.Text = _LcLogo
                Else
                    LabelLogo.Text = ""
                End If
                ' digit2 zero-pads the day and month. The year is shifted by 543, e.g. 2024 shows
                ' as 2567, which digit2 leaves as it is because it is above 9.
                lblDate.Text = digit2(Now.Day) & "/" & digit2(Now.Month) & "/" & digit2(Now.Year + 543)

                Dim _CountProvinceProvider As OleDbConnection = New OleDbConnection(_lcProvider)
                ' TOP 1 without ORDER BY takes whichever datagroup '0' row the engine returns
                ' first. If there is no such row, Rows(0) throws below.
                Dim _strselect As String = "SELECT top 1  [code],[description],[databasename],[datanumber] FROM [information] where [datagroup] = '0'"
                Dim _DAProvinceProvider As New OleDbDataAdapter(_strselect, _CountProvinceProvider)
                Dim _DSProvinceProvider As New DataSet
                _DAProvinceProvider.Fill(_DSProvinceProvider, "information")
                lblOffice.Text = _DSProvinceProvider.Tables("information").Rows(0).Item("description").ToString & "  " & _DSProvinceProvider.Tables("information").Rows(0).Item("databasename").ToString
                ' The counter shown is the stored value plus one. The UPDATE below writes the same
                ' text back, so each cold start advances it by one.
                lblCounter.Text = (_DSProvinceProvider.Tables("information").Rows(0).Item("datanumber") + 1).ToString
                VarOffice.Text = _DSProvinceProvider.Tables("information").Rows(0).Item("code").ToString

                _DSProvinceProvider = Nothing
                ' Fill opened and closed the connection on its own, so Close here acts on a
                ' connection that is already closed.
                _CountProvinceProvider.Close()
                _CountProvinceProvider = Nothing

                ' Clearing before binding keeps items from doubling. The view's sort repeats the
                ' query's ORDER BY on code.
                fProvince.Items.Clear()
                Dim _ListProvinceProvider As OleDbConnection = New OleDbConnection(_lcProvider)
                Dim _strlist As String = "SELECT [description],[code] FROM [information] where [datagroup] = '1' ORDER BY [code]"
                Dim _DAListProvinceProvider As New OleDbDataAdapter(_strlist, _ListProvinceProvider)
                Dim _DSListProvinceProvider As New DataSet
                _DAListProvinceProvider.Fill(_DSListProvinceProvider, "information")
                _DAListProvinceProvider.Dispose()
                Dim _dvlistProvinceProvider As DataView = _DSListProvinceProvider.Tables("information").DefaultView
                _dvlistProvinceProvider.Sort = "code asc"
                fProvince.DataSource = _dvlistProvinceProvider
                fProvince.DataTextField = "description"
                ' Item text is the province description and item value the four-character code.
                ' fProvince_SelectedIndexChanged looks rows up by the text, while the return
                ' branch selects by the value.
                fProvince.DataValueField = "code"
                fProvince.DataBind()
                _DSListProvinceProvider = Nothing
                _ListProvinceProvider.Close()
                _ListProvinceProvider = Nothing

                Dim _sqlProvinceProvider As String
                ' Update Data
                _sqlProvinceProvider = "update [information] set [datanumber] = " & lblCounter.Text & " where [datagroup] = '0'"

                Dim _ConnProvinceProvider As OleDbConnection = New OleDbConnection(_lcProvider)
                _ConnProvinceProvider.Open()
                Dim _CMDProvinceProvider As OleDbCommand = New OleDbCommand(_sqlProvinceProvider, _ConnProvinceProvider)
                ' A failed update is caught and its message shown in ErrorMessage. The page still
                ' renders and the stored counter keeps its old value.
                Try
                    _CMDProvinceProvider.ExecuteNonQuery()
                Catch ex As Exception
                    ErrorMessage.Text = ex.Message.ToString
                End Try
                _ConnProvinceProvider.Close()
                _ConnProvinceProvider = Nothing


                ' หน่วยงานหลัก
                Dim _InfoProvinceProvider As OleDbConnection = New OleDbConnection(_lcProvider)
                ' The cold start picks the lowest datagroup '1' code, which is the same row that
                ' appears first in the drop-down.
                Dim _SelectProvinceProvider As String = "SELECT top 1  [code],[description],[databasename],[datanumber],[dataterm],[datayear],[datapassword] FROM [information] where [datagroup] = '1' order by [code]"
                Dim _OLEDADPProvinceProvider As New OleDbDataAdapter(_SelectProvinceProvider, _InfoProvinceProvider)
                Dim _SchoolDST As New DataSet
                ' Throws at Rows(0) below if no datagroup '1' row exists.
                _OLEDADPProvinceProvider.Fill(_SchoolDST, "info1")

                ' Substring(2, 2) takes the third and fourth characters, e.g. '5601' gives '01'; a
                ' code shorter than four characters throws. PV* and Province* keys get the same
                ' values, and the content buttons later copy Province* back into PV*.
                Session("PVCode") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString.Substring(2, 2)
                Session("PVCode4") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString
                Session("PVName") = _SchoolDST.Tables("info1").Rows(0).Item("description").ToString
                Session("PVDB") = _SchoolDST.Tables("info1").Rows(0).Item("databasename").ToString
                Session("PVTerm") = _SchoolDST.Tables("info1").Rows(0).Item("dataterm").ToString
                Session("PVYear") = _SchoolDST.Tables("info1").Rows(0).Item("datayear").ToString
                Session("PVUserPW") = _SchoolDST.Tables("info1").Rows(0).Item("datapassword").ToString

                Session("ProvinceCode") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString.Substring(2, 2)
                Session("ProvinceName") = _SchoolDST.Tables("info1").Rows(0).Item("description").ToString
                Session("ProvinceCode4") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString

                lblProgram.Text = "โปรแกรมสารสนเทศโรงเรียนจังหวัด" & CStr(Session("PVName"))
                VarProvince.Text = CStr(Session("PVCode"))
                VarProvince4.Text = CStr(Session("PVCode4"))
                ' Ten zeros mean no school is selected. This matches the ten-character ids that
                ' TreeView1_SelectedNodeChanged cuts from node text.
                VarSchool.Text = "0000000000"
                _SchoolDST = Nothing
                _InfoProvinceProvider.Close()
                _InfoProvinceProvider = Nothing


                Dim _xvCode As String = "_"
                Dim _xyLevel As String = "34"
                ' Per-province school database name, e.g. PVCode '01', year '2567' and term '1'
                ' give SCDB_01_34_2567_1.ACCDB. GenProvinceProvider rebuilds the identical string
                ' for RDProvider below.
                Dim _xDBName As String = "SCDB_" & CStr(Session("PVCode")) & _xvCode & _xyLevel & _xvCode & CStr(Session("PVYear")) & _xvCode & CStr(Session("PVTerm")) & ".ACCDB"
                Dim _DBPPFile As String = Server.MapPath("~/databases/" & _xDBName)
                ' The password input is code, level, year and term run together, e.g. '01', '34',
                ' '2567', '1' give '013425671'.
                Dim _xPassword As String = GenAreaPassword(CStr(Session("PVCode")) & "34" & CStr(Session("PVYear")) & CStr(Session("PVTerm")))
                Dim _lc1Provider As String
                _lc1Provider = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _DBPPFile & ";Jet OLEDB:Database Password=" & _xPassword & ";Persist Security Info=False"

                Dim _InfoProvinceConnect As OleDbConnection = New OleDbConnection(_lc1Provider)
                Dim _Info1ProvinceSQL As String = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] order by [sch_id]"
                Dim _Info1ProvinceOLEDB As New OleDbDataAdapter(_Info1ProvinceSQL, _InfoProvinceConnect)
                Dim _Info1ProvinceDST As New DataSet
                Dim _SchoolId As String
                Dim _SchoolName As String

                ' This Fill is not guarded, so a missing derived file or a password that does not
                ' open it throws here.
                _Info1ProvinceOLEDB.Fill(_Info1ProvinceDST, "School")

                Dim Rootnode As New TreeNode
                Rootnode.Text = CStr(Session("PVName"))
                Rootnode.Value = CStr(Session("PVCode4"))
                ' The root node carries the four-character province code as Value. Its length of 4
                ' is how the selection handler tells it apart from a school.
                TreeView1.Nodes.Add(Rootnode)

                If _Info1ProvinceDST.Tables(0).Rows.Count > 0 Then
                    For Each _info1ProvinceDR As DataRow In _Info1ProvinceDST.Tables(0).Rows
                        Dim parentnode As New TreeNode
                        ' The cold start labels schools as <id> name, while the other paths use
                        ' [id] name. Both forms put one character before the id and two after it,
                        ' so the fixed offsets in TreeView1_SelectedNodeChanged read either one.
                        parentnode.Text = "<" & _info1ProvinceDR.Item("sch_id").ToString & "> " & _info1ProvinceDR.Item("sch_name").ToString
                        parentnode.Value = _info1ProvinceDR.Item("sch_id").ToString
                        Rootnode.ChildNodes.Add(parentnode)
                    Next

                    _SchoolId = _Info1ProvinceDST.Tables("School").Rows(0).Item("sch_id").ToString

                    _SchoolName = _Info1ProvinceDST.Tables("School").Rows(0).Item("sch_name").ToString
                End If

                _Info1ProvinceDST = Nothing
                _InfoProvinceConnect.Close()
                _InfoProvinceConnect = Nothing

                ' Stores the school-database connection string that the content buttons copy into
                ' PVProvider.
                Session("RDProvider") = GenProvinceProvider(CStr(Session("PVCode")), _xyLevel, CStr(Session("PVYear")), CStr(Session("PVTerm")))

            Else
                ' Return-visit branch. It does the same office lookup as the cold start but
                ' through GenInfoProvider, and it never writes the counter back, so lblCounter
                ' shows stored plus one without advancing it.
                lblDate.Text = digit2(Now.Day) & "/" & digit2(Now.Month) & "/" & digit2(Now.Year + 543)
                _lcInfoProvider = GenInfoProvider()

                Dim _CountProvinceProvider As OleDbConnection = New OleDbConnection(_lcInfoProvider)
                Dim _strselect As String = "SELECT top 1  [code],[description],[databasename],[datanumber] FROM [information] where [datagroup] = '0'"
                Dim _DAProvinceProvider As New OleDbDataAdapter(_strselect, _CountProvinceProvider)
                Dim _DSProvinceProvider As New DataSet
                _DAProvinceProvider.Fill(_DSProvinceProvider, "information")
                lblOffice.Text = _DSProvinceProvider.Tables("information").Rows(0).Item("description").ToString & "  " & _DSProvinceProvider.Tables("information").Rows(0).Item("databasename").ToString
                lblCounter.Text = (_DSProvinceProvider.Tables("information").Rows(0).Item("datanumber") + 1).ToString
                VarOffice.Text = _DSProvinceProvider.Tables("information").Rows(0).Item("code").ToString

                _DSProvinceProvider = Nothing
                _CountProvinceProvider.Close()
                _CountProvinceProvider = Nothing

                fProvince.Items.Clear()
                Dim _ListProvinceProvider As OleDbConnection = New OleDbConnection(_lcInfoProvider)
                Dim _strlist As String = "SELECT [description],[code] FROM [information] where [datagroup] = '1' ORDER BY [code]"
                Dim _DAListProvinceProvider As New OleDbDataAdapter(_strlist, _ListProvinceProvider)
                Dim _DSListProvinceProvider As New DataSet
                _DAListProvinceProvider.Fill(_DSListProvinceProvider, "information")
                _DAListProvinceProvider.Dispose()
                Dim _dvlistProvinceProvider As DataView = _DSListProvinceProvider.Tables("information").DefaultView
                _dvlistProvinceProvider.Sort = "code asc"
                fProvince.DataSource = _dvlistProvinceProvider
                fProvince.DataTextField = "description"
                fProvince.DataValueField = "code"

                fProvince.DataBind()
                _DSListProvinceProvider = Nothing
                _ListProvinceProvider.Close()
                _ListProvinceProvider = Nothing

                ' FindByValue returns Nothing when no item has that value, and IndexOf then gives
                ' -1, which leaves no item explicitly selected.
                fProvince.SelectedIndex = _
                fProvince.Items.IndexOf(fProvince.Items.FindByValue(CStr(Session("PVCode4"))))

                Dim _sProvinceProviderCode As String = CStr(Session("PVCode4"))

                ' หน่วยงาน
                _lcProvinceProvider = GenInfoProvider()

                Dim _InfoProvinceProvider As OleDbConnection = New OleDbConnection(_lcProvinceProvider)
                ' Looks the province up by its exact code through a positional ? parameter. OleDb
                ' matches parameters by order, not by the name passed to AddWithValue.
                Dim _SelectProvinceProvider As String = "SELECT [code],[description],[databasename],[datanumber],[dataterm],[datayear],[datapassword] FROM [information] where [code] = ?"
                Dim _OLEDADPProvinceProvider As New OleDbDataAdapter(_SelectProvinceProvider, _InfoProvinceProvider)
                _OLEDADPProvinceProvider.SelectCommand.Parameters.AddWithValue("code", _sProvinceProviderCode)
                Dim _SchoolDST As New DataSet
                ' No matching code leaves the table empty, and Rows(0) below then throws.
                _OLEDADPProvinceProvider.Fill(_SchoolDST, "info1")


                Session("PVCode") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString.Substring(2, 2)
                Session("PVCode4") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString
                Session("ProvinceCode") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString.Substring(2, 2)
                Session("ProvinceName") = _SchoolDST.Tables("info1").Rows(0).Item("description").ToString
                Session("ProvinceCode4") = _SchoolDST.Tables("info1").Rows(0).Item("code").ToString
                Session("PVName") = _SchoolDST.Tables("info1").Rows(0).Item("description").ToString
                Session("PVDB") = _SchoolDST.Tables("info1").Rows(0).Item("databasename").ToString
                Session("PVTerm") = _SchoolDST.Tables("info1").Rows(0).Item("dataterm").ToString
                Session("PVYear") = _SchoolDST.Tables("info1").Rows(0).Item("datayear").ToString
                Session("PVUserPW") = _SchoolDST.Tables("info1").Rows(0).Item("datapassword").ToString


                lblProgram.Text = "โปรแกรมสารสนเทศโรงเรียนจังหวัด" & CStr(Session("PVName"))
                VarProvince.Text = CStr(Session("PVCode"))
                VarProvince4.Text = CStr(Session("PVCode4"))
                VarSchool.Text = "0000000000"
                _SchoolDST = Nothing
                _InfoProvinceProvider.Close()
                _InfoProvinceProvider = Nothing


                Dim _xvCode As String = "_"
                Dim _xyLevel As String = "34"
                ' Same file name and password derivation as the cold start. Both must stay in step
                ' with GenProvinceProvider, which is called again below.
                Dim _xDBName As String = "SCDB_" & CStr(Session("PVCode")) & _xvCode & _xyLevel & _xvCode & CStr(Session("PVYear")) & _xvCode & CStr(Session("PVTerm")) & ".ACCDB"
                Dim _DBPPFile As String = Server.MapPath("~/databases/" & _xDBName)
                Dim _xPassword As String = GenAreaPassword(CStr(Session("PVCode")) & "34" & CStr(Session("PVYear")) & CStr(Session("PVTerm")))
                Dim _lc1Provider As String
                _lc1Provider = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _DBPPFile & ";Jet OLEDB:Database Password=" & _xPassword & ";Persist Security Info=False"

                Dim _InfoProvinceConnect As OleDbConnection = New OleDbConnection(_lc1Provider)
                Dim _Info1ProvinceSQL As String = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] order by [sch_id]"
                Dim _Info1ProvinceOLEDB As New OleDbDataAdapter(_Info1ProvinceSQL, _InfoProvinceConnect)
                Dim _Info1ProvinceDST As New DataSet
                Dim _SchoolId As String
                Dim _SchoolName As String

                _Info1ProvinceOLEDB.Fill(_Info1ProvinceDST, "School")

                ' Cleared before rebuilding so the province root stays the only top-level node.
                TreeView1.Nodes.Clear()
                Dim Rootnode As New TreeNode
                Rootnode.Text = CStr(Session("PVName"))
                Rootnode.Value = CStr(Session("PVCode4"))
                TreeView1.Nodes.Add(Rootnode)


                If _Info1ProvinceDST.Tables(0).Rows.Count > 0 Then
                    For Each _info1ProvinceDR As DataRow In _Info1ProvinceDST.Tables(0).Rows
                        Dim parentnode As New TreeNode
                        parentnode.Text = "[" & _info1ProvinceDR.Item("sch_id").ToString & "] " & _info1ProvinceDR.Item("sch_name").ToString
                        parentnode.Value = _info1ProvinceDR.Item("sch_id").ToString
                        Rootnode.ChildNodes.Add(parentnode)
                    Next

                    _SchoolId = _Info1ProvinceDST.Tables("School").Rows(0).Item("sch_id").ToString

                    _SchoolName = _Info1ProvinceDST.Tables("School").Rows(0).Item("sch_name").ToString
                End If


                _Info1ProvinceDST = Nothing
                _InfoProvinceConnect.Close()
                _InfoProvinceConnect = Nothing

                ' RDProvider is rebuilt from the restored Session values. The logo lookup below
                ' tries lg<code4>.jpg first, e.g. Image/lg5601.jpg, then the generic file.
                Session("RDProvider") = GenProvinceProvider(CStr(Session("PVCode")), _xyLevel, CStr(Session("PVYear")), CStr(Session("PVTerm")))
                Dim LogoFileName As String
                Dim LogoFilePath As String
                Dim pathToSave As String
                LogoFileName = "Image/lg" & CStr(Session("PVCode4")) & ".jpg"
                LogoFilePath = "~/" & LogoFileName
                pathToSave = Server.MapPath(LogoFilePath)
                If System.IO.File.Exists(pathToSave) Then
                    Dim _LcLogo As String = "<img src='" & LogoFileName & "' WIDTH=100 border='0' >"
                    LabelLogo.Text = _LcLogo
                Else
                    LogoFileName = "Image/logo.jpg"
                    LogoFilePath = "~/" & LogoFileName
                    pathToSave = Server.MapPath(LogoFilePath)
                    If System.IO.File.Exists(pathToSave) Then
                        Dim _LcLogo As String = "<img src='" & LogoFileName & "' WIDTH=100 border='0' >"
                        LabelLogo.Text = _LcLogo
                    Else
                        LabelLogo.Text = ""
                    End If
                End If


            End If

        End If

    End Sub

    ''' <summary>
    ''' Pads to two characters by putting a zero in front of values below 10: 5 gives '05', 12 gives
    ''' '12'. Values of 10 and up, such as a four-digit year, pass through unchanged, and any
    ''' negative number also gets the zero prefix.
    ''' </summary>
    Function digit2(ByVal n2 As Int32) As String
        ' Generate Digit2 Formal
        Dim s1 As String
        If n2 < 10 Then
            s1 = "0" & n2.ToString
        Else
            s1 = n2.ToString
        End If
        Return (s1)
    End Function
    ''' <summary>
    ''' Derives the per-province database password. Val parses the digit string as a number, which
    ''' drops leading zeros, so '013425671' becomes 13425671. NM2HX then writes that number in base
    ''' 15, and fixed text is added on each side. Every caller must feed the same parts in the same
    ''' order as GenProvinceProvider, or the result will not open the file.
    ''' </summary>
    Function GenAreaPassword(ByVal pStr As String) As String
        Dim lngValue As Long
        lngValue = CLng(pStr)
        Return "Seco" & _
            NM2HX(CLng(Val(pStr)), 15) & ".2553"
    End Function

    ''' <summary>
    ''' Writes a non-negative number in the given base by repeated division, putting each
    ''' remainder's symbol from the 16-symbol table in front, so Base must lie between 2 and 16.
    ''' Example in base 15: 30 gives quotient 2, remainder 0; then 2 gives quotient 0, remainder 2;
    ''' the result is '20'. Zero or a negative input skips the loop and returns an empty string.
    ''' </summary>
    Function NM2HX(ByVal Nm As Long, ByVal Base As Integer) As String
        Dim LngNsys As Long
        Dim IntNres As Integer
        NM2HX = ""
        Dim ByteStr As String = "0123456789ABCDEF"
        While Nm > 0
            LngNsys = CLng(Int(Nm / Base))
            IntNres = CInt(Nm - LngNsys * Base)
            Nm = LngNsys
            NM2HX = ByteStr.Substring(IntNres, 1) & NM2HX
        End While
    End Function

    ''' <summary>
    ''' Returns the connection string for the master information database. The cold start in
    ''' Page_Load builds the identical string inline.
    ''' </summary>
    Function GenInfoProvider() As String
        ' Generate Info2 Database Test Provider
        Dim xDB As String = Server.MapPath("~/databases/information.accdb")
        Dim xPassword As String = "information"
        Dim s1 As String
        s1 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _
                    xDB & _
                    ";Jet OLEDB:Database Password=" & _
                    xPassword & _
                    ";Persist Security Info=False"
        Return (s1)

    End Function
    ''' <summary>
    ''' Builds the school-database connection string. The file is SCDB_code_level_year_term.ACCDB
    ''' under ~/databases, and the password comes from GenAreaPassword over the same four parts
    ''' joined without separators. It only builds text and opens nothing, so a missing file shows up
    ''' only when a caller connects.
    ''' </summary>
    Function GenProvinceProvider(ByVal _PVCode As String, ByVal _xyLevel As String, ByVal _PVYear As String, ByVal _PVTerm As String) As String
        ' Generate School Database Provider
        Dim _xvCode As String = "_"

        Dim _xDBName As String = "SCDB_" & _PVCode & _xvCode & _xyLevel & _xvCode & _PVYear & _xvCode & _PVTerm & ".ACCDB"
        Dim _DBPPFile As String = Server.MapPath("~/databases/" & _xDBName)
        Dim _xPassword As String = GenAreaPassword(_PVCode & _xyLevel & _PVYear & _PVTerm)
        Dim s1 As String
        s1 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _
                    _DBPPFile & _
                    ";Jet OLEDB:Database Password=" & _
                    _xPassword & _
                    ";Persist Security Info=False"
        Return (s1)

    End Function


    ''' <summary>
    ''' Turns the clicked node into a province or school selection. It stores a heading, a chart
    ''' banner and two SQL statements in Session, then transfers to GraphInfo1.aspx. The logo comes
    ''' from the province in Session, not from the clicked node.
    ''' </summary>
    Protected Sub TreeView1_SelectedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.SelectedNodeChanged
        VarSelected.Text = TreeView1.SelectedNode.Value

        Dim LogoFileName As String = "Image/lg" & CStr(Session("PVCode4")) & ".jpg"
        Dim LogoFilePath As String = "~/" & LogoFileName
        Dim pathToSave As String = Server.MapPath(LogoFilePath)

        If System.IO.File.Exists(pathToSave) Then
            Dim _LcLogo As String = "<img src='" & LogoFileName & "' WIDTH=100 border='0' >"
            LabelLogo.Text = _LcLogo
        Else
            LogoFileName = "Image/logo.jpg"
            LogoFilePath = "~/" & LogoFileName
            pathToSave = Server.MapPath(LogoFilePath)
            If System.IO.File.Exists(pathToSave) Then
                Dim _LcLogo As String = "<img src='" & LogoFileName & "' WIDTH=100 border='0' >"
                LabelLogo.Text = _LcLogo
            Else
                LabelLogo.Text = ""
            End If

        End If

        ' Length 4 means the root province node. Any other value is treated as a school node whose
        ' Text is a delimiter, a ten-character id, two more characters, then the name.
        If VarSelected.Text.Length = 4 Then
            lblProgram.Text = "โปรแกรมสารสนเทศโรงเรียนจังหวัด" & TreeView1.SelectedNode.Text & " [" & VarSelected.Text & "]"
            VarProvince.Text = VarSelected.Text.ToString.Substring(2, 2)
            VarProvince4.Text = VarSelected.Text.ToString
            VarSchool.Text = "0000000000"
            Session("ChartBanner") = "จังหวัด" & TreeView1.SelectedNode.Text
            ' The province code plus six X characters makes a ten-character sch_id, e.g.
            ' '5601XXXXXX', queried with xstatus '3'. The school branch uses the plain id with
            ' xstatus '1'. RDSQL1 sorts scode descending and RDSQL2 ascending.
            Session("RDSQL1") = "SELECT [sCandidate],[NumbM],[NumbF],[NumbS] FROM [A_Statistic] where ([sch_id] = '" _
                                & VarSelected.Text & "XXXXXX') and ([sgroup] = '101') and ([xstatus] = '3') and ([NumbS] > 0 )" _
                                & "order by [scode] desc"
            Session("RDSQL2") = "SELECT [sCandidate],[NumbM],[NumbF],[NumbS] FROM [A_Statistic] where ([sch_id] = '" _
                                & VarSelected.Text & "XXXXXX') and ([sgroup] = '201') and ([xstatus] = '3') and ([NumbS] > 0 )" _
                                & "order by [scode]"
        Else
            ' Fixed offsets into '[5601012345] Name': Substring(13) is the name, Substring(1,10)
            ' the id, Substring(1,4) the province code and Substring(3,2) its last two characters,
            ' '01'. Text shorter than 13 characters throws here.
            lblProgram.Text = "โปรแกรมสารสนเทศโรงเรียน" & TreeView1.SelectedNode.Text.ToString.Substring(13) & " [" & VarSelected.Text & "]"
            VarProvince.Text = TreeView1.SelectedNode.Text.ToString.Substring(3, 2)
            VarProvince4.Text = TreeView1.SelectedNode.Text.ToString.Substring(1, 4)
            VarSchool.Text = TreeView1.SelectedNode.Text.ToString.Substring(1, 10)
            Session("ChartBanner") = "โรงเรียน" & TreeView1.SelectedNode.Text.ToString.Substring(13)
            Session("RDSQL1") = "SELECT [sCandidate],[NumbM],[NumbF],[NumbS] FROM [A_Statistic] where ([sch_id] = '" _
                                & VarSelected.Text & "') and ([sgroup] = '101') and ([xstatus] = '1') and ([NumbS] > 0 )" _
                                & "order by [scode] desc"
            ' The school query for RDSQL2 also limits scode to the listed values.
            Session("RDSQL2") = "SELECT [sCandidate],[NumbM],[NumbF],[NumbS] FROM [A_Statistic] where ([sch_id] = '" _
                                & VarSelected.Text & "') and ([sgroup] = '201') and ([xstatus] = '1') and ([NumbS] > 0 )" _
                                & "and ([scode] in ('1','2','3','4','5','6','X')) order by [scode]"

        End If
        ' Server.Transfer ends this request's processing here and hands it to the graph page with
        ' Session already updated; code placed after it would not run.
        Server.Transfer("GraphInfo1.aspx")
    End Sub
    ''' <summary>
    ''' Switches the selected province. It looks up the information row by the chosen item's text,
    ''' refreshes the PV* and Province* Session keys, rebuilds the tree, RDProvider and logo, then
    ''' transfers to GraphInfo0.aspx. It mirrors the return-visit branch of Page_Load but is keyed
    ''' by description instead of code.
    ''' </summary>
    Protected Sub fProvince_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fProvince.SelectedIndexChanged

        Dim selProvinceProvider As String = fProvince.SelectedItem.Text.ToString

        Dim _lcProviderPV As String
        ' หน่วยงาน
        _lcProviderPV = GenInfoProvider()


        Dim InfoProvince As OleDbConnection = New OleDbConnection(_lcProviderPV)
        ' Matching by description means two rows with the same description resolve to whichever
        ' comes first. No match throws at Rows(0).
        Dim SelectProvinceProvider As String = "SELECT [code],[description],[databasename],[datanumber],[dataterm],[datayear],[datapassword] FROM [information] where [description] = ?"
        Dim OLEDADPProvinceProvider As New OleDbDataAdapter(SelectProvinceProvider, InfoProvince)
        OLEDADPProvinceProvider.SelectCommand.Parameters.AddWithValue("description", selProvinceProvider)
        Dim SchoolDS As New DataSet
        OLEDADPProvinceProvider.Fill(SchoolDS, "info1")

        Session("PVCode") = SchoolDS.Tables("info1").Rows(0).Item("code").ToString.Substring(2, 2)
        Session("PVCode4") = SchoolDS.Tables("info1").Rows(0).Item("code").ToString
        Session("ProvinceCode") = SchoolDS.Tables("info1").Rows(0).Item("code").ToString.Substring(2, 2)
        Session("ProvinceName") = SchoolDS.Tables("info1").Rows(0).Item("description").ToString
        Session("ProvinceCode4") = SchoolDS.Tables("info1").Rows(0).Item("code").ToString

        Session("PVName") = SchoolDS.Tables("info1").Rows(0).Item("description").ToString
        Session("PVDB") = SchoolDS.Tables("info1").Rows(0).Item("databasename").ToString
        Session("PVTerm") = SchoolDS.Tables("info1").Rows(0).Item("dataterm").ToString
        Session("PVYear") = SchoolDS.Tables("info1").Rows(0).Item("datayear").ToString
        Session("PVUserPW") = SchoolDS.Tables("info1").Rows(0).Item("datapassword").ToString

        lblProgram.Text = "โปรแกรมสารสนเทศโรงเรียนจังหวัด" & CStr(Session("PVName"))
        VarProvince.Text = CStr(Session("PVCode"))
        VarProvince4.Text = CStr(Session("PVCode4"))
        VarSchool.Text = "0000000000"


        SchoolDS = Nothing
        InfoProvince.Close()
        InfoProvince = Nothing

        Dim xvCode As String = "_"
        Dim xyLevel As String = "34"
        ' Same name and password derivation as GenProvinceProvider, which is called again below
        ' for RDProvider.
        Dim xDBName As String = "SCDB_" & CStr(Session("PVCode")) & xvCode & xyLevel & xvCode & CStr(Session("PVYear")) & xvCode & CStr(Session("PVTerm")) & ".ACCDB"
        Dim DBPPFile As String = Server.MapPath("~/databases/" & xDBName)
        Dim xPassword As String = GenAreaPassword(CStr(Session("PVCode")) & "34" & CStr(Session("PVYear")) & CStr(Session("PVTerm")))
        Dim _lc1Provider As String
        _lc1Provider = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DBPPFile & ";Jet OLEDB:Database Password=" & xPassword & ";Persist Security Info=False"

        Dim InfoSchool1 As OleDbConnection = New OleDbConnection(_lc1Provider)
        Dim Info1SchoolSQL As String = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] order by [sch_id]"
        Dim Info1SchoolOLEDB As New OleDbDataAdapter(Info1SchoolSQL, InfoSchool1)
        Dim Info1SchoolDST As New DataSet

        Dim SchoolId As String
        Dim SchoolName As String

        Info1SchoolOLEDB.Fill(Info1SchoolDST, "School")

        ' Clearing drops the nodes restored from view state, so the tree holds only the new
        ' province.
        TreeView1.Nodes.Clear()
        Dim Rootnode As New TreeNode
        Rootnode.Text = CStr(Session("PVName"))
        Rootnode.Value = CStr(Session("PVCode4"))
        TreeView1.Nodes.Add(Rootnode)


        If Info1SchoolDST.Tables(0).Rows.Count > 0 Then
            For Each info1SchoolDR As DataRow In Info1SchoolDST.Tables(0).Rows
                Dim parentnode As New TreeNode
                parentnode.Text = "[" & info1SchoolDR.Item("sch_id").ToString & "] " & info1SchoolDR.Item("sch_name").ToString
                parentnode.Value = info1SchoolDR.Item("sch_id").ToString
                Rootnode.ChildNodes.Add(parentnode)
            Next

            SchoolId = Info1SchoolDST.Tables("School").Rows(0).Item("sch_id").ToString

            SchoolName = Info1SchoolDST.Tables("School").Rows(0).Item("sch_name").ToString
        End If

        Info1SchoolDST = Nothing
        InfoSchool1.Close()
        InfoSchool1 = Nothing


        Session("RDProvider") = GenProvinceProvider(CStr(Session("PVCode")), xyLevel, CStr(Session("PVYear")), CStr(Session("PVTerm")))
        Dim LogoFileName As String
        Dim LogoFilePath As String
        Dim pathToSave As String

        LogoFileName = "Image/lg" & CStr(Session("PVCode4")) & ".jpg"
        LogoFilePath = "~/" & LogoFileName
        pathToSave = Server.MapPath(LogoFilePath)

        ' Province logo first, generic logo second, an empty label when neither file exists.
        If System.IO.File.Exists(pathToSave) Then
            Dim LcLogo As String = "<img src='" & LogoFileName & "' WIDTH=100 border='0' >"
            LabelLogo.Text = LcLogo

        Else
            LogoFileName = "Image/logo.jpg"
            LogoFilePath = "~/" & LogoFileName
            pathToSave = Server.MapPath(LogoFilePath)

            If System.IO.File.Exists(pathToSave) Then
                Dim LcLogo As String = "<img src='" & LogoFileName & "' WIDTH=100 border='0' >"
                LabelLogo.Text = LcLogo

            Else
                LabelLogo.Text = ""

            End If
        End If

        ' Transfers with Session now holding the newly chosen province.
        Server.Transfer("GraphInfo0.aspx")

    End Sub

    ''' <summary>
    ''' Rebuilds the tree for a province given by description, like fProvince_SelectedIndexChanged
    ''' but without touching the drop-down, labels, logo or Session keys other than PVName. PVCode
    ''' and PVCode4 go into Application state, which every session shares. Year and term are read
    ''' from the current Session, so they must already be set.
    ''' </summary>
    Sub ShowFirstScreen(ByVal vPName As String)
        Dim lcPVProvider As String = GenInfoProvider()

        Dim InfoProvince As OleDbConnection = New OleDbConnection(lcPVProvider)
        Dim SelectProvinceProvider As String = "SELECT [code],[description],[databasename],[datanumber],[dataterm],[datayear],[datapassword] FROM [information] where [description] = ?"
        Dim OLEDADPProvinceProvider As New OleDbDataAdapter(SelectProvinceProvider, InfoProvince)
        OLEDADPProvinceProvider.SelectCommand.Parameters.AddWithValue("description", vPName)
        Dim SchoolDS As New DataSet
        OLEDADPProvinceProvider.Fill(SchoolDS, "info1")

        Application("PVCode") = SchoolDS.Tables("info1").Rows(0).Item("code").ToString.Substring(2, 2)
        Session("PVName") = SchoolDS.Tables("info1").Rows(0).Item("description").ToString
        Application("PVCode4") = SchoolDS.Tables("info1").Rows(0).Item("code").ToString

        SchoolDS = Nothing
        InfoProvince.Close()
        InfoProvince = Nothing

        Dim _xyLevel As String = "34"
        ' Combines the Application-wide code with this session's year and term to locate the
        ' school database.
        Dim lcProvider As String = GenProvinceProvider(CStr(Application("PVCode")), _xyLevel, CStr(Session("PVYear")), CStr(Session("PVTerm")))

        Dim InfoSchool1 As OleDbConnection = New OleDbConnection(lcProvider)
        Dim Info1SchoolSQL As String = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] order by [sch_id]"
        Dim Info1SchoolOLEDB As New OleDbDataAdapter(Info1SchoolSQL, InfoSchool1)
        Dim Info1SchoolDST As New DataSet

        Info1SchoolOLEDB.Fill(Info1SchoolDST, "School")

        TreeView1.Nodes.Clear()
        Dim Rootnode As New TreeNode
        Rootnode.Text = CStr(Session("PVName"))
        ' Root value comes from Application state, so it reflects the last province any session
        ' passed to this method.
        Rootnode.Value = CStr(Application("PVCode4"))
        TreeView1.Nodes.Add(Rootnode)


        If Info1SchoolDST.Tables(0).Rows.Count > 0 Then
            For Each info1SchoolDR As DataRow In Info1SchoolDST.Tables(0).Rows
                Dim parentnode As New TreeNode
                parentnode.Text = "[" & info1SchoolDR.Item("sch_id").ToString & "] " & info1SchoolDR.Item("sch_name").ToString
                parentnode.Value = info1SchoolDR.Item("sch_id").ToString
                Rootnode.ChildNodes.Add(parentnode)
            Next
        End If

        Info1SchoolDST = Nothing
        InfoSchool1.Close()
        InfoSchool1 = Nothing

    End Sub
    ''' <summary>
    ''' Transfers to Default.aspx without changing Session.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Server.Transfer("Default.aspx")
    End Sub

    ''' <summary>
    ''' Each content button follows the same steps. It publishes the current headings in Application
    ''' state, which all sessions share; restores the PV* keys from the Province* keys; passes the
    ''' school connection string on as PVProvider; then calls Server.Transfer.
    ''' </summary>
    Protected Sub BtnInfoSchool_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnInfoSchool.Click
        Application("ProgramHeader") = lblProgram.Text
        Application("OfficeHeader") = lblOffice.Text
        Session("PVCode") = CStr(Session("ProvinceCode"))
        Session("PVCode4") = CStr(Session("ProvinceCode4"))
        Session("PVName") = CStr(Session("ProvinceName"))
        Session("PVProvider") = CStr(Session("RDProvider"))
        Server.Transfer("InfoSchool.aspx")
    End Sub

    ''' <summary>
    ''' Same hand-over as BtnInfoSchool_Click, ending at InfoTeacher.aspx, and UserStatus is left as
    ''' it was.
    ''' </summary>
    Protected Sub BtnInfoTeacher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnInfoTeacher.Click
        Application("ProgramHeader") = lblProgram.Text
        Application("OfficeHeader") = lblOffice.Text
        Session("PVCode") = CStr(Session("ProvinceCode"))
        Session("PVCode4") = CStr(Session("ProvinceCode4"))
        Session("PVName") = CStr(Session("ProvinceName"))
        Session("PVProvider") = CStr(Session("RDProvider"))
        Server.Transfer("InfoTeacher.aspx")
    End Sub

    ''' <summary>
    ''' Same hand-over as BtnInfoSchool_Click, ending at InfoStudent.aspx, and UserStatus is left as
    ''' it was.
    ''' </summary>
    Protected Sub BtnInfoStudent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnInfoStudent.Click
        Application("ProgramHeader") = lblProgram.Text
        Application("OfficeHeader") = lblOffice.Text
        Session("PVCode") = CStr(Session("ProvinceCode"))
        Session("PVCode4") = CStr(Session("ProvinceCode4"))
        Session("PVName") = CStr(Session("ProvinceName"))
        Session("PVProvider") = CStr(Session("RDProvider"))
        Server.Transfer("InfoStudent.aspx")
    End Sub

    Protected Sub BtnInfoStategy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnInfoStategy.Click
        Application("ProgramHeader") = lblProgram.Text
        Application("OfficeHeader") = lblOffice.Text
        Session("PVCode") = CStr(Session("ProvinceCode"))
        Session("PVCode4") = CStr(Session("ProvinceCode4"))
        Session("PVName") = CStr(Session("ProvinceName"))
        Session("PVProvider") = CStr(Session("RDProvider"))

        ' UserStatus becomes 'Y' only when the user box equals PubUser exactly and the upper-cased
        ' password equals PubPassword, otherwise 'N'. VB And evaluates both comparisons.
        If fUser.Text.ToString = PubUser And fPassword.Text.ToUpper = PubPassword Then
            Session("UserStatus") = "Y"
        Else
            Session("UserStatus") = "N"
        End If

        Server.Transfer("InfoGPA.aspx")
    End Sub

    ''' <summary>
    ''' Same hand-over and UserStatus check as BtnInfoStategy_Click, ending at InfoContent.aspx.
    ''' </summary>
    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Application("ProgramHeader") = lblProgram.Text
        Application("OfficeHeader") = lblOffice.Text
        Session("PVCode") = CStr(Session("ProvinceCode"))
        Session("PVCode4") = CStr(Session("ProvinceCode4"))
        Session("PVName") = CStr(Session("ProvinceName"))
        Session("PVProvider") = CStr(Session("RDProvider"))
        If fUser.Text.ToString = PubUser And fPassword.Text.ToUpper = PubPassword Then
            Session("UserStatus") = "Y"
        Else
            Session("UserStatus") = "N"
        End If
        Server.Transfer("InfoContent.aspx")
    End Sub

    ''' <summary>
    ''' Same hand-over and UserStatus check as BtnInfoStategy_Click, ending at ListSubject.aspx.
    ''' </summary>
    Protected Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Application("ProgramHeader") = lblProgram.Text
        Application("OfficeHeader") = lblOffice.Text
        Session("PVCode") = CStr(Session("ProvinceCode"))
        Session("PVCode4") = CStr(Session("ProvinceCode4"))
        Session("PVName") = CStr(Session("ProvinceName"))
        Session("PVProvider") = CStr(Session("RDProvider"))
        If fUser.Text.ToString = PubUser And fPassword.Text.ToUpper = PubPassword Then
            Session("UserStatus") = "Y"
        Else
            Session("UserStatus") = "N"
        End If

        Server.Transfer("ListSubject.aspx")
    End Sub


    ''' <summary>
    ''' Transfers to Strategy1.aspx without setting UserStatus, so any earlier value stays in
    ''' Session.
    ''' </summary>
    Protected Sub BtnInfoGeneral_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnInfoGeneral.Click
        Application("ProgramHeader") = lblProgram.Text
        Application("OfficeHeader") = lblOffice.Text
        Session("PVCode") = CStr(Session("ProvinceCode"))
        Session("PVCode4") = CStr(Session("ProvinceCode4"))
        Session("PVName") = CStr(Session("ProvinceName"))
        Session("PVProvider") = CStr(Session("RDProvider"))
        Server.Transfer("Strategy1.aspx")
    End Sub
End Class
