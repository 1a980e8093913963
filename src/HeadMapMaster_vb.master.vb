' Builds the shared header on each load: program and office titles from application state, plus a
' logo picked by the session's office code with a fallback to a default image, and a button that
' hands the request to Default.aspx.
Imports System.IO

Partial Public Class MasterPage1
    Inherits System.Web.UI.MasterPage
    'Declare global variables for your master page here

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
        ' When the session has no value, PVCode is Nothing, and the & joins below treat it as
        ' empty.
        PVCode = Session.Item("PVCode4")

        lblProgram.Text = Application.Item("ProgramHeader") & " [ชุดสารสนเทศโรงเรียน]"
        lblOffice.Text = Application.Item("OfficeHeader") & " [" & PVCode & "]"

        Dim sImage As String


        ' For example, code X12 gives Image/lgX12.jpg, and a missing code gives Image/lg.jpg.
        sImage = "Image/lg" & PVCode & ".jpg"

        Dim sImageFull = "~/" & sImage

        ' MapPath turns the app-relative path into a disk path so File.Exists can check it.
        Dim sPath As String = Me.Server.MapPath(sImageFull)
        'Check whether path exists or not.
        If File.Exists(sPath) = True Then
            ' The src has no ~/, so the browser resolves it relative to the page's URL.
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
                ' With neither image on disk, no logo is shown.
                Me.LabelLogo.Text = ""
            End If
        End If

    End Sub


    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Server.Transfer runs Default.aspx within the same request, so the browser's address bar
        ' keeps the current URL.
        Me.Server.Transfer("Default.aspx")
    End Sub
End Class
