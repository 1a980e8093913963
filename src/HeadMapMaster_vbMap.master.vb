Imports System.IO

Partial Public Class MasterMap
    Inherits System.Web.UI.MasterPage
    'Declare global variables for your master page here
    ''' <summary>
    ''' These are set only in Page_Load, which runs after the content page's own Load, so they are
    ''' still empty there.
    ''' </summary>
    Public FromLatitude As String = ""
    Public FromLongitude As String = ""
    Public ToLatitude As String = ""
    Public ToLongitude As String = ""

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return Context.Profile
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim PVCode As String
        PVCode = Session.Item("PVCode4")

        lblProgram.Text = Application.Item("ProgramHeader") & " [ชุดแผนที่โรงเรียน]"
        lblOffice.Text = Application.Item("OfficeHeader") & " [" & PVCode & "]"

        Dim sImage As String


        ' This is the same logo lookup as the other master: the province logo, then
        ' Image/logo.jpg, else no image.
        sImage = "Image/lg" & PVCode & ".jpg"

        Dim sImageFull = "~/" & sImage

        Dim sPath As String = Me.Server.MapPath(sImageFull)
        'Check whether path exists or not.
        If File.Exists(sPath) = True Then
            Dim Image As String = "<img src='" & sImage & "' WIDTH=100 border='0' >"
            Me.LabelLogo.Text = Image
        Else
            sImage = "Image/logo.jpg" 'set default image
            sImageFull = "~/" & sImage
            sPath = Me.Server.MapPath(sImageFull)
            'Check whether path exists or not.
            If File.Exists(sPath) = True Then
                Dim Image As String = "<img src='" & sImage & "' WIDTH=100 border='0' >"
                Me.LabelLogo.Text = Image
            Else ' set to Blank
                Me.LabelLogo.Text = ""
            End If
        End If

        ' Session values are Nothing when unset, which the & joins below take as empty.
        FromLatitude = Me.Session.Item("From_GPS_N")
        FromLongitude = Me.Session.Item("From_GPS_E")
        ToLatitude = Me.Session.Item("To_GPS_N")
        ToLongitude = Me.Session.Item("To_GPS_E")

        RoadMap.Text = Me.Session.Item("MapHeader")
        ' With From 13.7, 100.5 and To 14.0, 100.6 this gives "N13.7 E100.5=>N14.0 E100.6".
        SubMap.Text = "N" & FromLatitude & " E" & FromLongitude & "=>" & "N" & ToLatitude & " E" & ToLongitude

    End Sub


    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Server.Transfer leaves the browser URL unchanged.
        Me.Server.Transfer("Default.aspx")
    End Sub

End Class
