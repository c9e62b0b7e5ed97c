Imports System.Text.RegularExpressions

''' <summary>Install, login, the admin frame, logout and the administrators page.</summary>
Public Class AdminTests
    ''' <summary>
    ''' The admin name and password that Install and LoggedIn use, so every test class that logs in
    ''' through LoggedIn works as this one admin.
    ''' </summary>
    Public Const Admin = "admin"
    Public Const Password = "admin888"

    ''' <summary>
    ''' Installs a new shop (one without administrators) with the settings its form offers, or
    ''' dbPassword where given, and the given first admin.
    ''' </summary>
    Public Shared Function Install(site As Site, name As String, pass As String, Optional dbPassword As String = Nothing) As String
        ' Emptying the admin table makes the shop count as not installed, because the install page
        ' refuses a shop that already has an administrator (see
        ' AnInstalledShopRefusesASecondInstall); this lets each test call Install again on the
        ' same shared database.
        Db.Exec("DELETE FROM HtmlShop_Admin")
        Dim form = site.GetPage("/Install.aspx")
        Dim fields As New List(Of String) From {"Action", "Install", "AdminName", name, "AdminPassword", pass}
        ' Copies each input's name and value from the rendered form, so the settings the page
        ' pre-fills are posted back unchanged; the pattern only matches inputs written with name
        ' before value, both in double quotes.
        For Each m As Match In Regex.Matches(form, "<input name=""(\w+)"" value=""([^""]*)""")
            fields.Add(m.Groups(1).Value)
            ' Values are HTML-decoded because the page renders them encoded; only DEF_SQLpassword
            ' is replaced, and only when a dbPassword argument is given.
            fields.Add(If(m.Groups(1).Value = "DEF_SQLpassword" AndAlso dbPassword IsNot Nothing, dbPassword, Net.WebUtility.HtmlDecode(m.Groups(2).Value)))
        Next
        Return site.Post("/Install.aspx", fields.ToArray())
    End Function

    ''' <summary>A site logged in as the installed admin.</summary>
    Public Shared Function LoggedIn() As Site
        Dim site As New Site()
        Install(site, Admin, Password)
        site.Login(Admin, Password)
        Return site
    End Function

    <Fact>
    Public Sub InstallThenLogInToTheFrame()
        Dim site As New Site()
        Assert.Contains("安装完成", Install(site, Admin, Password))
        ' Login ends on the frame at /Index.aspx; the head, menu and main pages then show the
        ' logged-in name or the admin menu entry, so the session carries across pages.
        Dim frame = site.Login(Admin, Password)
        Assert.Equal("/Index.aspx", site.LastUrl)
        Assert.Contains("src=""left.aspx""", frame)
        Assert.Contains("<b>admin</b>", site.GetPage("/_System_Head.aspx"))
        Assert.Contains("SuperUser.aspx", site.GetPage("/left.aspx"))
        Assert.Contains("欢迎您，admin", site.GetPage("/_System_Main.aspx"))
    End Sub

    <Fact>
    Public Sub InstallRefusesAnEmptyAdmin()
        Assert.Contains("请填写管理员名称和密码", Install(New Site(), "", "x"))
    End Sub

    <Fact>
    Public Sub AnInstalledShopRefusesASecondInstall()
        Dim site As New Site()
        Install(site, Admin, Password)
        ' A second install with a new admin name is refused, and the table still holds only the
        ' one admin that Install created.
        Assert.Contains("本店已安装", site.Post("/Install.aspx", "Action", "Install", "AdminName", "intruder", "AdminPassword", "x"))
        Assert.Equal(1L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Admin")))
    End Sub

    <Fact>
    Public Sub WrongPasswordOrCheckCodeIsRefused()
        Dim site As New Site()
        Install(site, Admin, Password)
        Assert.Contains("管理员名称或密码错误", site.Login(Admin, "wrong"))
        Assert.Equal("/_System_CheckLogin.aspx", site.LastUrl)
        site.GetPage("/_System_CheckLogin.aspx")
        ' A wrong check code is refused even with the right name and password, and the session
        ' stays logged out: the protected page below sends the client back to the login page.
        Assert.Contains("验证码错误", site.Post("/_System_CheckLogin.aspx", "Action", "Login", "UserName", Admin, "Password", Password, "CheckCode", "x"))
        site.GetPage("/SuperUser.aspx")
        Assert.Equal("/_System_CheckLogin.aspx", site.LastUrl)
    End Sub

    <Fact>
    Public Sub LogoutEndsTheLogin()
        Dim site = LoggedIn()
        site.GetPage("/SuperUser.aspx")
        Assert.Equal("/SuperUser.aspx", site.LastUrl)
        ' Logging out redirects to the login page, and a later request for a protected page is
        ' redirected there as well.
        site.GetPage("/IxdaBex/_System_Exit.aspx")
        Assert.Equal("/_System_CheckLogin.aspx", site.LastUrl)
        site.GetPage("/SuperUser.aspx")
        Assert.Equal("/_System_CheckLogin.aspx", site.LastUrl)
    End Sub

    <Fact>
    Public Sub SuperUserAddsAnAdminWhoCanLogIn()
        Dim site = LoggedIn()
        ' Mod binds tighter than &, so the suffix is the last eight digits of the ticks; for
        ' example ticks 638400000012345678 give "ops12345678", which keeps names apart across
        ' runs.
        Dim name = "ops" & DateTime.Now.Ticks Mod 100000000
        Assert.Contains(">" & name & "<", site.Post("/SuperUser.aspx", "Action", "Add", "UserName", name, "Password", "pw1", "Flag", "normal"))
        Assert.Contains("已存在", site.Post("/SuperUser.aspx", "Action", "Add", "UserName", name, "Password", "pw1", "Flag", "normal"))
        ' Modify changes the password and flag; a fresh Site, with its own cookies, then logs in
        ' with the new password to show the change took effect.
        site.Post("/SuperUser.aspx", "Action", "Modify", "UserName", name, "Password", "pw2", "Flag", "super")
        Dim other As New Site()
        other.Login(name, "pw2")
        Assert.Equal("/Index.aspx", other.LastUrl)
        Assert.DoesNotContain(">" & name & "<", site.Post("/SuperUser.aspx", "Action", "Del", "UserName", name))
    End Sub
End Class
