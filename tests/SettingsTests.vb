''' <summary>
''' Shop and site settings, delivery ways, templates, static pages, the sitemap, backups and the
''' member profile. Tests that change HtmlShop.config or the template in use put the shipped
''' settings file back.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' The site's src folder sits two levels above the test binaries; the pages read and write
    ''' their files there.
    ''' </summary>
    Private Shared ReadOnly WebRoot As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "HtmlShop", "src")
    Private Shared ReadOnly ConfigFile As String = IO.Path.Combine(WebRoot, "HtmlShop.config")

    Private Shared Function Unique(prefix As String) As String
        Return prefix & DateTime.Now.Ticks Mod 1000000000
    End Function

    ''' <summary>Posts the site settings form as it is shown, with one setting changed.</summary>
    Private Shared Function SetSiteSetting(site As Site, name As String, value As String) As String
        Dim fields As New List(Of String) From {"Action", "Save"}
        ' Fields are read from the page as shown: each input whose name attribute is followed
        ' directly by value. Values are HTML-decoded so the shown text is posted back unchanged,
        ' except for the one named setting. Inputs written any other way are not posted.
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(site.GetPage("/shop_set.aspx"), "<input name=""(\w+)"" value=""([^""]*)""")
            fields.Add(m.Groups(1).Value)
            fields.Add(If(m.Groups(1).Value = name, value, Net.WebUtility.HtmlDecode(m.Groups(2).Value)))
        Next
        Return site.Post("/shop_set.aspx", fields.ToArray())
    End Function

    Private Shared Function Keys(text As String) As String()
        ' Keys are the text before the first "=" of each non-empty line split on LF, so "SP=US$"
        ' gives "SP". Comparing the arrays checks key order as well as the set of keys.
        Return text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split("="c)(0)).ToArray()
    End Function

    <Fact>
    Public Sub ShopSettingIsSavedAndReadBack()
        Dim site = AdminTests.LoggedIn()
        ' Db.Exec returns Nothing when no WebName row existed. In that case the Finally deletes
        ' the row the save created instead of updating it.
        Dim old = Db.Exec("SELECT Value FROM HtmlShop_Config WHERE Name='WebName'")
        Dim name = Unique("商城")
        Try
            Dim page = site.Post("/_System_Config.aspx", "Action", "Save", "WebName", name)
            Assert.Contains("商城设置已保存", page)
            ' The page returned by the save shows the new name in its textarea.
            Assert.Contains("name=""WebName"" rows=""2"" cols=""60"">" & name & "</textarea>", page)
            Assert.Equal(name, Db.Exec("SELECT Value FROM HtmlShop_Config WHERE Name='WebName'"))
        Finally
            If old Is Nothing Then Db.Exec("DELETE FROM HtmlShop_Config WHERE Name='WebName'") Else Db.Exec("UPDATE HtmlShop_Config SET Value=@p0 WHERE Name='WebName'", old)
        End Try
    End Sub

    <Fact>
    Public Sub SiteSettingIsWrittenInInstallsKeyOrder()
        Dim site = AdminTests.LoggedIn()
        ' The shipped config text is kept so the Finally can write it back whatever the asserts
        ' do.
        Dim shipped = IO.File.ReadAllText(ConfigFile)
        Try
            Dim page = SetSiteSetting(site, "SP", "US$")
            Assert.Contains("站点设置已保存", page)
            Assert.Contains("<input name=""SP"" value=""US$""", page)
            Dim written = IO.File.ReadAllText(ConfigFile)
            ' The new value is written raw with a line break on each side, so SP is neither the
            ' first nor the last line.
            Assert.Contains(vbLf & "SP=US$" & vbLf, written)
            ' Only the value changes; the keys come out in the shipped order.
            Assert.Equal(Keys(shipped), Keys(written))
        Finally
            IO.File.WriteAllText(ConfigFile, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub AWrongDatabasePasswordOnInstallLeavesTheSettings()
        Dim shipped = IO.File.ReadAllText(ConfigFile)
        ' Install runs on a fresh, logged-out Site with a wrong database password. The config file
        ' must stay byte for byte as it was.
        AdminTests.Install(New Site(), AdminTests.Admin, AdminTests.Password, "wrong")
        Assert.Equal(shipped, IO.File.ReadAllText(ConfigFile))
    End Sub

    <Fact>
    Public Sub DeliveryWayIsAddedAndABadFeeRefused()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("快递")
        ' The added way shows in the returned list and its fee is stored as 12.5. A non-numeric
        ' fee is refused with a message.
        Assert.Contains("value=""" & name & """", site.Post("/_System_Methord.aspx", "Action", "Add", "DeliveryName", name, "DeliveryFee", "12.5"))
        Assert.Equal(12.5D, CDec(Db.Exec("SELECT DeliveryFee FROM HtmlShop_Delivery WHERE DeliveryName=@p0", name)))
        Assert.Contains("运费必须是数字", site.Post("/_System_Methord.aspx", "Action", "Add", "DeliveryName", name & "b", "DeliveryFee", "abc"))
        Dim id = Db.Exec("SELECT deliveryid FROM HtmlShop_Delivery WHERE DeliveryName=@p0", name)
        ' Deleting by deliveryid removes the name from the returned list.
        Assert.DoesNotContain(name, site.Post("/_System_Methord.aspx", "Action", "Del", "deliveryid", CStr(id)))
    End Sub

    <Fact>
    Public Sub TemplateInUseIsSwitchedAndBack()
        Dim site = AdminTests.LoggedIn()
        Dim shipped = IO.File.ReadAllText(ConfigFile)
        Dim name = Unique("tpl")
        Dim id = Db.Exec("INSERT INTO HtmlShop_Template (TemplateName) VALUES (@p0)", name)
        ' The shipped template is named default; its id is needed to switch back.
        Dim shippedId = Db.Exec("SELECT TemplateID FROM HtmlShop_Template WHERE TemplateName='default'")
        Try
            ' Putting the new template online writes its name to TemplateON in the config and
            ' leaves it the only template with isOnline 1.
            Assert.Contains("已启用模板 " & name, site.Post("/Template.aspx", "Action", "Online", "TemplateID", CStr(id)))
            Assert.Contains(vbLf & "TemplateON=" & name & vbLf, IO.File.ReadAllText(ConfigFile))
            Assert.Equal(1, Db.Exec("SELECT isOnline FROM HtmlShop_Template WHERE TemplateID=@p0", id))
            Assert.Equal(0, Db.Exec("SELECT isOnline FROM HtmlShop_Template WHERE TemplateID=@p0", shippedId))
            ' Switching back must write default again.
            site.Post("/Template.aspx", "Action", "Online", "TemplateID", CStr(shippedId))
            Assert.Contains(vbLf & "TemplateON=default" & vbLf, IO.File.ReadAllText(ConfigFile))
        Finally
            IO.File.WriteAllText(ConfigFile, shipped)
            ' Resets the flags so only default is online, then removes the test template's row.
            Db.Exec("UPDATE HtmlShop_Template SET isOnline=IF(TemplateName='default', 1, 0)")
            Db.Exec("DELETE FROM HtmlShop_Template WHERE TemplateID=@p0", id)
        End Try
    End Sub

    <Fact>
    Public Sub TemplateIsExportedAndImportedAgain()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("tpl")
        Dim folder = IO.Path.Combine(WebRoot, "Template", name)
        ' A template folder with one stylesheet is made on disk and registered, so the export has
        ' a file to pack.
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "style.css"), "body{color:red}")
        Dim id = Db.Exec("INSERT INTO HtmlShop_Template (TemplateName) VALUES (@p0)", name)
        Try
            Dim zip = site.GetBytes("/Sample.aspx?TemplateID=" & id)
            ' The exported bytes must start with "PK", the zip signature.
            Assert.Equal("PK", Text.Encoding.ASCII.GetString(zip, 0, 2))
            ' Importing under a new name must unpack the stylesheet into a folder of that name. A
            ' second import under the same name is refused as existing, and bytes that are not a
            ' zip are refused.
            Dim page = Upload(site, "/System_TemplateIN.aspx", name & "b", zip)
            Assert.Contains("模板 " & name & "b 已导入", page)
            Assert.Equal("body{color:red}", IO.File.ReadAllText(IO.Path.Combine(WebRoot, "Template", name & "b", "style.css")))
            Assert.Contains("已存在", Upload(site, "/System_TemplateIN.aspx", name & "b", zip))
            Assert.Contains("不是 zip 文件", Upload(site, "/System_TemplateIN.aspx", name & "c", Text.Encoding.ASCII.GetBytes("not a zip")))
        Finally
            Db.Exec("DELETE FROM HtmlShop_Template WHERE TemplateName IN (@p0, @p1)", name, name & "b")
            IO.Directory.Delete(folder, True)
            ' The imported folder is removed only if the import created it.
            If IO.Directory.Exists(folder & "b") Then IO.Directory.Delete(folder & "b", True)
        End Try
    End Sub

    ''' <summary>Posts the import form with a template file, under the site's login.</summary>
    Private Shared Function Upload(site As Site, url As String, templateName As String, data As Byte()) As String
        ' Site keeps its login cookies in a private field. It is read here by reflection so the
        ' upload runs in the same session.
        Dim cookies = CType(GetType(Site).GetField("cookies", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(site), Net.CookieContainer)
        Dim req = CType(Net.WebRequest.Create(Site.Root & url), Net.HttpWebRequest)
        req.CookieContainer = cookies
        req.Method = "POST"
        req.ContentType = "multipart/form-data; boundary=b0undary"
        ' The multipart body is built by hand: Action=Import, TemplateName, then the header of the
        ' file part. The zip bytes follow, then the closing boundary, which must match the
        ' boundary given in ContentType.
        Dim head = Text.Encoding.UTF8.GetBytes("--b0undary" & vbCrLf & "Content-Disposition: form-data; name=""Action""" & vbCrLf & vbCrLf & "Import" & vbCrLf &
            "--b0undary" & vbCrLf & "Content-Disposition: form-data; name=""TemplateName""" & vbCrLf & vbCrLf & templateName & vbCrLf &
            "--b0undary" & vbCrLf & "Content-Disposition: form-data; name=""TemplateFile""; filename=""t.zip""" & vbCrLf & "Content-Type: application/zip" & vbCrLf & vbCrLf)
        Dim tail = Text.Encoding.UTF8.GetBytes(vbCrLf & "--b0undary--" & vbCrLf)
        Using s = req.GetRequestStream()
            s.Write(head, 0, head.Length) : s.Write(data, 0, data.Length) : s.Write(tail, 0, tail.Length)
        End Using
        ' GetResponse throws on an error status, so a refused import must still come back as an
        ' ordinary page for its message to be read.
        Using resp = req.GetResponse(), r As New IO.StreamReader(resp.GetResponseStream())
            Return r.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub ProductPagesOfACategoryAreGenerated()
        Dim site = AdminTests.LoggedIn()
        Dim shipped = IO.File.ReadAllText(ConfigFile)
        Dim category = Db.Exec("INSERT INTO HtmlShop_Class (ClassName) VALUES (@p0)", Unique("分类"))
        ' The category and both products go straight into the tables; the hidden product has Hide
        ' 1.
        Dim shown = Db.Exec("INSERT INTO HtmlShop_Product (classid, ProName) VALUES (@p0, 'shown')", category)
        Dim hidden = Db.Exec("INSERT INTO HtmlShop_Product (classid, ProName, Hide) VALUES (@p0, 'hidden', 1)", category)
        Dim file = IO.Path.Combine(WebRoot, "product", shown & ".html")
        Try
            ' The site URL points at a page this site serves, so the product's page is the login page.
            SetSiteSetting(site, "weburl", Site.Root & "/_System_CheckLogin.aspx?from=")
            ' Generating by category writes one HTML page per shown product and names each file in
            ' the result; the hidden product is skipped. The file holds what was fetched from the
            ' site URL, hence the login page's heading.
            Dim page = site.Post("/_System_Html.aspx", "Action", "ProductID", "ClassID", CStr(category))
            Assert.Contains("product/" & shown & ".html 生成成功", page)
            Assert.DoesNotContain("product/" & hidden & ".html", page)
            Assert.Contains("管理员登录", IO.File.ReadAllText(file))
            ' An empty ClassID is refused.
            Assert.Contains("请选择分类", site.Post("/_System_Html.aspx", "Action", "ProductID", "ClassID", ""))
        Finally
            ' SetSiteSetting rewrote the config, so the shipped text is written back.
            IO.File.WriteAllText(ConfigFile, shipped)
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub SiteMapListsShownProducts()
        Dim site = AdminTests.LoggedIn()
        Dim shown = Db.Exec("INSERT INTO HtmlShop_Product (ProName) VALUES ('shown')")
        Dim hidden = Db.Exec("INSERT INTO HtmlShop_Product (ProName, Hide) VALUES ('hidden', 1)")
        Dim file = IO.Path.Combine(WebRoot, "sitemap.xml")
        Try
            ' Making the sitemap writes sitemap.xml to the web root under the sitemaps.org 0.9
            ' namespace. It lists the shown product's page and not the hidden one.
            Assert.Contains("sitemap.xml", site.Post("/System_GoogleSiteMap.aspx", "Action", "Make"))
            Dim map = IO.File.ReadAllText(file)
            Assert.Contains("<urlset xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"">", map)
            Assert.Contains("/product/" & shown & ".html</loc>", map)
            Assert.DoesNotContain("/product/" & hidden & ".html</loc>", map)
        Finally
            ' File.Delete does nothing when the file is absent.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub BackupIsMadeAndListed()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("backup") & ".sql"
        Dim file = IO.Path.Combine(WebRoot, "App_Data", "Backup", name)
        Try
            ' The backup goes to App_Data/Backup under the given name. It shows in the list on the
            ' returned page and holds the table definitions.
            Dim page = site.Post("/System_Backup.aspx", "Action", "Backup", "backname", name)
            Assert.Contains("已备份到 " & name, page)
            Assert.Contains("<td>" & name & "</td>", page)
            Assert.Contains("CREATE TABLE `HtmlShop_Product`", IO.File.ReadAllText(file))
            ' A fresh Site has no login, and asking for the backup file by URL must not return its
            ' contents.
            Assert.DoesNotContain("CREATE TABLE", New Site().GetPage("/App_Data/Backup/" & name))
        Finally
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub MemberProfileShowsContactDeliveryAndAccount()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("member")
        Db.Exec("INSERT INTO HtmlShop_User (username, UserIM, Dname, Daddress, Deposit, UserPrivate) VALUES (@p0, 'qq 12345', '张三', '人民路1号', 88.5, '老客户')", name)
        ' The profile joins Dname and Daddress with a space and shows the deposit with two
        ' decimals, so 88.5 appears as 88.50. An unknown name shows a not-found message.
        Dim page = site.GetPage("/_System_ProFile.aspx?username=" & name)
        Assert.Contains("qq 12345", page)
        Assert.Contains("张三 人民路1号", page)
        Assert.Contains("预存款 ￥88.50", page)
        Assert.Contains("老客户", page)
        Assert.Contains("不存在", site.GetPage("/_System_ProFile.aspx?username=" & name & "x"))
    End Sub
End Class
