Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

' Each job of the portal, on the sample data of stubs/databases, through the running portal.
Public Class PortalTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test starts with its own Browser and thus
    ''' its own session cookie.
    ''' </summary>
    Private ReadOnly Web As New Browser

    ''' <summary>
    ''' Reads the posted value of the ctl00$lblCounter field from the last page fetched; CInt throws
    ''' if the field is absent.
    ''' </summary>
    Private Function Counter() As Integer
        Return CInt(Regex.Match(Web.Page, "name=""ctl00\$lblCounter"" value=""(\d+)""").Groups(1).Value)
    End Function

    <Fact>
    Public Sub HomePageShowsOfficeCounterDateProvincesAndSchools()
        Web.Open("Default.aspx")
        Dim first = Counter()
        Assert.Equal("สำนักงานศึกษาธิการภาค 6  ฐานข้อมูลสารสนเทศโรงเรียน", Web.Text("lblOffice"))
        ' The date is day/month/year with the year in the Buddhist era, e.g. 5 March 2024 gives
        ' "05/03/2567".
        Assert.Contains("value=""" & Now.Day.ToString("00") & "/" & Now.Month.ToString("00") & "/" & (Now.Year + 543) & """", Web.Page)
        Assert.Contains("<option value=""1020"">ชลบุรี</option>", Web.Page)
        Assert.Contains("<option value=""1021"">ระยอง</option>", Web.Page)
        ' The first tree node is province 1020, posted back as sel|0, and its schools are sel|0_0,
        ' sel|0_1 and so on.
        Assert.Matches("sel\|0&#39;\)"" [^>]*>ชลบุรี</a>", Web.Page)
        Assert.Contains("sel|0_0&#39;)"" style=""text-decoration:none;""><1020010001> อนุบาลชลบุรี</a>", Web.Page)
        Assert.Contains("<1020010002> ชลราษฎรอำรุง", Web.Page)

        ' Default.aspx sets CheckStart to "N", so a second visit counts again and the counter must
        ' rise by exactly one.
        Web.Open("Default.aspx")
        Assert.Equal(first + 1, Counter())
    End Sub

    <Fact>
    Public Sub ProvinceFilePasswordAndTwoDigitRules()
        Dim master As New MasterPage
        ' 203425671 in base 15 is 1 2 C D 4 4 1 6.
        Assert.Equal("Seco12CD4416.2553", master.GenAreaPassword("20" & "34" & "2567" & "1"))
        ' A zero number yields no digits at all, not "0".
        Assert.Equal("F", master.NM2HX(15, 16))
        Assert.Equal("", master.NM2HX(0, 15))
        Assert.Equal("05", master.digit2(5))
        Assert.Equal("10", master.digit2(10))
    End Sub

    <Fact>
    Public Sub ChoosingAProvinceShowsItsSchools()
        Web.Open("Default.aspx")
        ' Setting __EVENTTARGET to the province list imitates its autopostback after choosing
        ' 1021.
        Web.Submit("__EVENTTARGET", "ctl00$fProvince", "ctl00$fProvince", "1021")
        Assert.Equal("โปรแกรมสารสนเทศโรงเรียนจังหวัดระยอง", Web.Text("lblProgram"))
        Assert.Contains("<option selected=""selected"" value=""1021"">", Web.Page)
        Assert.Contains("[1021010001] อนุบาลระยอง", Web.Page)
        ' Schools of the first province must no longer be listed.
        Assert.DoesNotContain("1020010001", Web.Page)

        Web.Submit("__EVENTTARGET", "ctl00$fProvince", "ctl00$fProvince", "1022")
        Assert.Equal("โปรแกรมสารสนเทศโรงเรียนจังหวัดตราด", Web.Text("lblProgram"))
    End Sub

    <Fact>
    Public Sub SelectingASchoolOrTheProvinceShowsItsStatistics()
        Web.Open("Default.aspx")
        ' sel|0_0 selects the first school of the first province, and the banner is then shown by
        ' the content page.
        Web.Submit("__EVENTTARGET", "ctl00$TreeView1", "__EVENTARGUMENT", "sel|0_0")
        Assert.Equal("โรงเรียนอนุบาลชลบุรี", Web.Text("ContentPlaceHolder1_lblBanner"))
        Assert.Contains("<td>ประถมศึกษา</td><td>1512</td><td>1498</td><td>3010</td>", Web.Page)
        Assert.Contains("<td>ชั้นปีที่ 1</td><td>2512</td>", Web.Page)
        Assert.DoesNotContain("ชั้นปีที่ 7", Web.Page)

        ' sel|0 selects the province node itself, so the grids hold the province's totals.
        Web.Submit("__EVENTTARGET", "ctl00$TreeView1", "__EVENTARGUMENT", "sel|0")
        Assert.Equal("จังหวัดชลบุรี", Web.Text("ContentPlaceHolder1_lblBanner"))
        Assert.Matches("มัธยมศึกษา</td>[\s\S]*ประถมศึกษา</td><td>512</td>[\s\S]*ชั้นปีที่ 1</td><td>512</td>", Web.Page)
    End Sub

    <Fact>
    Public Sub SectionButtonsShowTheProvinceHeader()
        ' Each entry is a button name and its expected page header, split at the colon.
        For Each section In {"BtnInfoSchool:ข้อมูลโรงเรียน", "BtnInfoTeacher:ข้อมูลครู", "BtnInfoStudent:ข้อมูลนักเรียน", "BtnInfoGeneral:ข้อมูลทั่วไป"}
            Dim button = section.Split(":"c)
            Web.Open("Default.aspx")
            Web.Submit("__EVENTTARGET", "ctl00$fProvince", "ctl00$fProvince", "1021")
            ' Meanwhile another visitor opens the home page, on the first province.
            Call New Browser().Open("Default.aspx")
            ' Posting a button's name with any value counts as clicking it; the header must still
            ' show 1021 even though the other visitor's session started on the first province.
            Web.Submit("ctl00$" & button(0), "x")
            Assert.Contains("<h3>" & button(1) & "</h3>", Web.Page)
            Assert.Equal("โปรแกรมสารสนเทศโรงเรียนจังหวัดระยอง [ชุดสารสนเทศโรงเรียน]", Web.Text("lblProgram"))
            Assert.Equal("สำนักงานศึกษาธิการภาค 6  ฐานข้อมูลสารสนเทศโรงเรียน [1021]", Web.Text("lblOffice"))
        Next
    End Sub

    <Fact>
    Public Sub UserPagesNeedTheUserAndPassword()
        For Each button In {"BtnInfoStategy", "Button2", "Button3"}
            Web.Open("Default.aspx")
            ' The password field must not come back filled in.
            Assert.DoesNotMatch("<input [^>]*fPassword[^>]*555", Web.Page)
            Web.Submit("ctl00$" & button, "x", "ctl00$fPassword", "555")
            Assert.Contains("[ชุดสารสนเทศโรงเรียน]", Web.Text("lblProgram"))
            ' InfoGPA hides lblNotice once UserStatus is "Y", and a hidden label is not rendered
            ' at all.
            Assert.DoesNotContain("lblNotice", Web.Page)
            ' That lets in this visitor alone.
            Assert.Contains("กรุณาใส่ชื่อผู้ใช้และรหัสผ่าน", New Browser().Open("InfoGPA.aspx"))
            Web.Open("Default.aspx")
            ' A wrong password must leave the notice shown.
            Web.Submit("ctl00$" & button, "x", "ctl00$fPassword", "55")
            Assert.Contains("กรุณาใส่ชื่อผู้ใช้และรหัสผ่าน", Web.Page)
        Next
    End Sub

    <Fact>
    Public Sub HomeButtonOfEachMasterGoesHome()
        Web.Open("Default.aspx")
        Web.Submit("__EVENTTARGET", "ctl00$fProvince", "ctl00$fProvince", "1021")
        ' The empty entry is the page already open after choosing 1021; each master's Button1 goes
        ' home and back to province 1020.
        For Each page In {"", "InfoSchool.aspx", "SchoolMap.aspx?From_GPS_N=1&From_GPS_E=2&To_GPS_N=3&To_GPS_E=4"}
            If page <> "" Then Web.Open(page)
            Web.Submit("ctl00$Button1", "x")
            Assert.Contains("ยินดีต้อนรับสู่ระบบสารสนเทศโรงเรียน", Web.Page)
            Assert.Equal("โปรแกรมสารสนเทศโรงเรียนจังหวัดชลบุรี", Web.Text("lblProgram"))
        Next
    End Sub

    <Fact>
    Public Sub MapPageShowsItsHeaderAndRoute()
        Web.Open("SchoolMap.aspx?MapHeader=" & Uri.EscapeDataString("เส้นทางไปโรงเรียนอนุบาลชลบุรี") & "&From_GPS_N=13.7&From_GPS_E=100.5&To_GPS_N=14.0&To_GPS_E=100.6")
        Assert.Equal("เส้นทางไปโรงเรียนอนุบาลชลบุรี", Web.Text("RoadMap"))
        Assert.Equal("N13.7 E100.5=>N14.0 E100.6", Web.Text("SubMap"))
        ' Without query values the session values are empty, leaving only the letters and arrow.
        Web.Open("SchoolMap.aspx")
        Assert.Equal("N E=>N E", Web.Text("SubMap"))
    End Sub

    <Fact>
    Public Sub LogoIsTheProvincesElseTheDefaultElseNone()
        ' Reaches the portal's src/Image folder from the test output folder.
        Dim images = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "Image")
        Directory.CreateDirectory(images)
        File.WriteAllText(Path.Combine(images, "lg1020.jpg"), "")
        File.WriteAllText(Path.Combine(images, "logo.jpg"), "")
        ' Default.aspx is opened first so that the session is on province 1020 and its logo
        ' lg1020.jpg is chosen first.
        Try
            Web.Open("Default.aspx")
            Web.Open("InfoSchool.aspx")
            Assert.Contains("<span id=""ctl00_LabelLogo""><img src='Image/lg1020.jpg' WIDTH=100 border='0' ></span>", Web.Page)
            File.Delete(Path.Combine(images, "lg1020.jpg"))
            Web.Open("InfoSchool.aspx")
            Assert.Contains("<span id=""ctl00_LabelLogo""><img src='Image/logo.jpg' WIDTH=100 border='0' ></span>", Web.Page)
            File.Delete(Path.Combine(images, "logo.jpg"))
            Web.Open("InfoSchool.aspx")
            Assert.Contains("<span id=""ctl00_LabelLogo""></span>", Web.Page)
        Finally
            File.Delete(Path.Combine(images, "lg1020.jpg"))
            File.Delete(Path.Combine(images, "logo.jpg"))
        End Try
    End Sub
End Class
