' Serves the shop's install page. A first request gets a form with the site settings plus an
' administrator name and password; posting that form builds the database and stores the settings.
' Page_Load makes the page its own host object, creates the version and MD5 helpers, gives that
' host to each helper, and then runs HtmlShop_Page_Init. The properties and MD5 members below pass
' straight through to those two helpers, so they work only between HtmlShop_InitIncludeFiles and
' HtmlShop_UnloadIncludeFiles. Every request first looks for an administrator in the database the
' stored settings name, and stops there if one exists.
Partial Public Class _Install
    Inherits System.Web.UI.Page

    Public HtmlShop_Host_Class_Object As Object
    ''' <summary>
    ''' Reads and writes go to the version helper, so this throws a NullReferenceException before
    ''' init or after unload. The page title uses it in both headings.
    ''' </summary>
    Public Property Str_Soft_Version() As Object
        Get
            Return ASPX_System_Version.Str_Soft_Version
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Version.Str_Soft_Version = Value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Host_Class_Object must already be set, because each helper receives a copy of that
    ''' reference just before its own init runs.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Version = New _System_Version()
        ASPX_System_Version.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object

        Call ASPX_System_Version.HtmlShop_InitIncludeFiles()
        ASPX_System_MD5 = New _System_MD5()
        ASPX_System_MD5.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object

        Call ASPX_System_MD5.HtmlShop_InitIncludeFiles()

    End Sub


    ''' <summary>
    ''' Releases the helpers in the order they were created. After this, every member that forwards
    ''' to them fails until init runs again.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()

        Call ASPX_System_Version.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Version = Nothing
        Call ASPX_System_MD5.HtmlShop_UnloadIncludeFiles()
        ASPX_System_MD5 = Nothing

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set first so that init hands this page, not Nothing, to the helpers. Page init comes
        ' last because it needs the version string and MD5.
        HtmlShop_Host_Class_Object = Me
        Call Me.HtmlShop_InitIncludeFiles()
        Call Me.HtmlShop_Page_Init()
    End Sub

    Public IsSqlDataBase

    Public DEF_FSOname
    Public DEF_SQLserver '连接字符
    Public DEF_SQLdatabase '数据库名称
    Public DEF_SQLusername '数据库登录用户名
    Public DEF_SQLpassword '数据库登录密码
    Public DEF_ShopDatabase '数据库
    Public DEF_QShopWebKey
    Public DEF_KeyID

    Public EnableSiteManageCode
    Public SiteManageCode

    Public weburl
    Public HomePage
    '------通道ID
    Public HTMLname
    Public TemplateON
    Public GradeName(4), PriceName(3), Magazine(2) '会员级别 别名、促销价格别名、商品属性
    Public Discount0, PriceNo0, PriceShow0 '会员级别
    Public SP '货币符号
    Public epaymin, DepositOutMin '财付通 对拆分量  充值和提现
    Public epay_key, epay_v_mid '在线充值-财付通
    Public alipay_key, alipay_email, alipay_yck, alipay_partner '在线充值-支付宝
    '------送货城市权限
    Public HDFKcity, HDFKcityAll
    '-----首页设置
    Public lookpage '产品列表查看页面

    Public looknewspage
    Public PnoNews

    '-----生成路径
    Public ClassSeoFolder '一级分类生成目录
    Public ProductFolder '产品生成文件目录
    Public NewFolder '图片新闻生成目录
    Public OtherHtmlName '其他生成HTML路径
    Public NewProHtmlName '内容管理 生成HTML名称
    '-----伪静态SEO
    Public ClassSeoISPY '一级分类是否伪静态
    Public ClassSeoOK '生成伪静态是否要生成HTML以外的文件名 大中和小类
    '-----
    Public LookPic '设置图片查看页面样式 1
    Public LookPicture '设置图片样式 1为自适应 2为固定
    Public OtherPicw, OtherPich '设置图片查看页面宽度、高度
    '-----

    Public SysFileUrl

    Public iii, steps
    Public SytavexShopXML As Object


    '获取系统组件 start
    Public Shared ReadOnly Property BITS_TO_A_BYTE() As Object
        Get
            Return 8
        End Get
    End Property

    Public Shared ReadOnly Property BYTES_TO_A_WORD() As Object
        Get
            Return 4
        End Get
    End Property

    Public Shared ReadOnly Property BITS_TO_A_WORD() As Object
        Get
            Return 32
        End Get
    End Property

    ''' <summary>
    ''' m_lOnBits and m_l2Power expose the MD5 helper's own state rather than a copy, so writes here
    ''' change what that helper uses.
    ''' </summary>
    Public Property m_lOnBits() As Object
        Get
            Return ASPX_System_MD5.m_lOnBits
        End Get
        Set(ByVal Value As Object)
            ASPX_System_MD5.m_lOnBits = Value
        End Set
    End Property

    Public Property m_l2Power() As Object
        Get
            Return ASPX_System_MD5.m_l2Power
        End Get
        Set(ByVal Value As Object)
            ASPX_System_MD5.m_l2Power = Value
        End Set
    End Property



    ''' <summary>
    ''' The four MD5 round steps pass all seven arguments unchanged to the helper of the same name.
    ''' </summary>
    Public Sub md5_FF(ByRef a As Object, ByRef b As Object, ByRef c As Object, ByRef d As Object, ByRef x As Object, _
               ByRef s As Object, ByRef ac As Object)
        Call ASPX_System_MD5.md5_FF(a, b, c, d, x, s, ac)
    End Sub

    Public Sub md5_GG(ByRef a As Object, ByRef b As Object, ByRef c As Object, ByRef d As Object, ByRef x As Object, _
              ByRef s As Object, ByRef ac As Object)
        Call ASPX_System_MD5.md5_GG(a, b, c, d, x, s, ac)
    End Sub

    Public Sub md5_HH(ByRef a As Object, ByRef b As Object, ByRef c As Object, ByRef d As Object, ByRef x As Object, _
                ByRef s As Object, ByRef ac As Object)
        Call ASPX_System_MD5.md5_HH(a, b, c, d, x, s, ac)
    End Sub

    Public Sub md5_II(ByRef a As Object, ByRef b As Object, ByRef c As Object, ByRef d As Object, ByRef x As Object, _
                ByRef s As Object, ByRef ac As Object)
        Call ASPX_System_MD5.md5_II(a, b, c, d, x, s, ac)
    End Sub

    '获取系统组件 end

    '移位
    Public Function LShift(ByRef lValue As Object, ByRef iShiftBits As Object) As Object

        LShift = ASPX_System_MD5.LShift(lValue, iShiftBits)

    End Function

    '右移
    Public Function RShift(ByRef lValue As Object, ByRef iShiftBits As Object) As Object

        RShift = ASPX_System_MD5.RShift(lValue, iShiftBits)

    End Function

    '左移
    Public Function RotateLeft(ByRef lValue As Object, ByRef iShiftBits As Object) As Object

        RotateLeft = ASPX_System_MD5.RotateLeft(lValue, iShiftBits)

    End Function

    '加和
    Public Function AddUnsigned(ByRef lX As Object, ByRef lY As Object) As Object

        AddUnsigned = ASPX_System_MD5.AddUnsigned(lX, lY)

    End Function

    'F,G,H、I 函数
    Public Function md5_F(ByRef x As Object, ByRef y As Object, ByRef z As Object) As Object
        md5_F = ASPX_System_MD5.md5_F(x, y, z)
    End Function

    Public Function md5_G(ByRef x As Object, ByRef y As Object, ByRef z As Object) As Object
        md5_G = ASPX_System_MD5.md5_G(x, y, z)
    End Function

    Public Function md5_H(ByRef x As Object, ByRef y As Object, ByRef z As Object) As Object
        md5_H = ASPX_System_MD5.md5_H(x, y, z)
    End Function

    Public Function md5_I(ByRef x As Object, ByRef y As Object, ByRef z As Object) As Object
        md5_I = ASPX_System_MD5.md5_I(x, y, z)
    End Function

    '转换数组
    Public Function ConvertToWordArray(ByRef sMessage As Object) As Object

        ConvertToWordArray = ASPX_System_MD5.ConvertToWordArray(sMessage)

    End Function

    Public Function WordToHex(ByRef lValue As Object) As Object

        WordToHex = ASPX_System_MD5.WordToHex(lValue)

    End Function

    'md5 加密 32位
    Public Function MD5(ByRef sMessage As Object) As Object

        MD5 = ASPX_System_MD5.MD5(sMessage)

    End Function

    Public ASPX_System_Version As _System_Version
    Public ASPX_System_MD5 As _System_MD5
    ''' <summary>
    ''' The start of a new shop: a form for the site settings and the first administrator.
    ''' Posting it creates the tables of App_Data/schema.sql, stores the administrator with the MD5
    ''' of the password and then writes HtmlShop.config. Once the database that HtmlShop.config
    ''' names holds an administrator, the shop is installed and the page changes nothing.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        Dim current, adminName, adminPassword, conn, cmd
        ' Loads the stored settings object. Its DEF_SQL fields drive the "already installed"
        ' check, and its SettingsRows and SaveSettings build and save the form.
        current = New _System_Const()
        current.HtmlShop_InitIncludeFiles()
        Response.Write("<html><head><meta charset=""utf-8""><title>安装 " & Str_Soft_Version & "</title></head><body><h3>安装 " & Str_Soft_Version & "</h3>")
        Try
            ' The check uses the settings stored before this request, so it shows whether an
            ' earlier install got as far as writing them.
            conn = OpenDatabase(current.DEF_SQLserver, current.DEF_SQLdatabase, current.DEF_SQLusername, current.DEF_SQLpassword)
            ' ExecuteScalar returns the count itself, so cmd holds a number here, not a command.
            cmd = New MySqlConnector.MySqlCommand("SELECT COUNT(*) FROM HtmlShop_Admin", conn).ExecuteScalar()
            conn.Close()
            If cmd > 0 Then
                Response.Write("<p class=""msg"">本店已安装。<a href=""_System_CheckLogin.aspx"">管理员登录</a></p></body></html>")
                Exit Sub
            End If
        Catch ex As MySqlConnector.MySqlException
        End Try
        ' Only a post that carries the hidden Action field from the form below runs the install.
        ' Any other request just gets the form.
        If Request.Form("Action") = "Install" Then
            adminName = New _System_Function().ReplaceBadChar(Trim(Request.Form("AdminName")))
            adminPassword = Request.Form("AdminPassword")
            If adminName = "" Or adminPassword = "" Then
                Call New _System_Function().MessageError("请填写管理员名称和密码。")
            End If
            ' Connects with the values just posted, not the stored ones, because the new settings
            ' are written only at the end.
            conn = OpenDatabase(Request.Form("DEF_SQLserver"), Request.Form("DEF_SQLdatabase"), Request.Form("DEF_SQLusername"), Request.Form("DEF_SQLpassword"))
            ' The whole text of App_Data/schema.sql is sent to the server as one command.
            cmd = New MySqlConnector.MySqlCommand(System.IO.File.ReadAllText(Server.MapPath("~/App_Data/schema.sql")), conn)
            cmd.ExecuteNonQuery()
            ' If username falls under a unique key, posting a name that already exists overwrites
            ' its password and sets its flag to 'super' instead of failing.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Admin (username, password, flag) VALUES (@name, @password, 'super') ON DUPLICATE KEY UPDATE password=@password, flag='super'", conn)
            cmd.Parameters.AddWithValue("@name", adminName)
            ' The name and the digest go in as parameters, so neither becomes part of the SQL
            ' text.
            cmd.Parameters.AddWithValue("@password", MD5(adminPassword))
            cmd.ExecuteNonQuery()
            conn.Close()
            ' Saved last: if any database step above throws, the stored settings stay unchanged,
            ' and the next request's check still points at the old database.
            current.SaveSettings(Request.Form)
            Response.Write("<p class=""msg"">安装完成。<a href=""_System_CheckLogin.aspx"">管理员登录</a></p></body></html>")
            Exit Sub
        End If
        ' The rows from SettingsRows must include fields named DEF_SQLserver, DEF_SQLdatabase,
        ' DEF_SQLusername and DEF_SQLpassword. The install branch reads those names from the post,
        ' and SaveSettings receives the whole posted form.
        Response.Write("<form method=""post"" action=""Install.aspx""><input type=""hidden"" name=""Action"" value=""Install""><table>" & current.SettingsRows())
        Response.Write("<tr><td>管理员</td><td><input name=""AdminName""></td></tr><tr><td>密码</td><td><input type=""password"" name=""AdminPassword""></td></tr>" & _
            "</table><p><input type=""submit"" value=""安装""></p></form></body></html>")
    End Sub

    ''' <summary>
    ''' Returns a connection that is already open, and the caller closes it. The utf8mb4 character
    ''' set keeps full Unicode text, such as the Chinese labels, intact.
    ''' </summary>
    Function OpenDatabase(strServer, strDatabase, strUser, strPassword)
        OpenDatabase = New MySqlConnector.MySqlConnection("Server=" & strServer & ";Database=" & strDatabase & ";User ID=" & strUser & ";Password=" & strPassword & ";CharSet=utf8mb4")
        OpenDatabase.Open()
    End Function
End Class
