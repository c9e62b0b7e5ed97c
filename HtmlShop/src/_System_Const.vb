' Holds the shop's site settings as late-bound public fields and moves them between the
' HtmlShop.config file, the running object and an HTML settings form. The constructor captures the
' current request's Response, Request, Application, Server and Session objects, so an instance can
' only be built while a request is being handled. HtmlShop_InitIncludeFiles fills the fields from
' the file. SettingsRows renders them as form inputs, and SaveSettings writes the posted form back
' to the file. All three address fields by their text name, so each name in SettingNames and each
' config line name must match a public field of this class.
Imports System.Web
Imports System.Web.SessionState

Public Class _System_Const
    Public HtmlShop_Host_Class_Object                                               '  .NET类调用时的实例化对象
    Public IsSqlDataBase                                                            '  数据库类型。0为access版，1为sql版，2为mysql版
    Public DEF_FSOname                                                              '  定义FSO名称
    Public DEF_SQLserver                                                            '  定义SQLServer名称
    Public DEF_SQLdatabase                                                          '  定义SQLServer数据库
    Public DEF_SQLusername                                                          '  定义SQLServer用户名
    Public DEF_SQLpassword                                                          '  定义SQLServer密码
    Public DEF_ShopDatabase                                                         '  定义后台数据
    Public DEF_QShopWebKey                                                          '  定义SessionKey，默认为QShopID
    Public DEF_KeyID                                                                '  定义唯一标识ID
    Public EnableSiteManageCode                                                     '  是否启用站点管理密码
    Public SiteManageCode                                                           '  站点管理密码
    Public weburl                                                                   '  网站域名
    Public HomePage                                                                 '  网站首页
    Public HTMLname                                                                 '  定义Html文件扩展名
    Public TemplateON                                                               '  定义当前使用模板
    ''' <summary>
    ''' The declared sizes last only until the config is loaded. HtmlShop_InitIncludeFiles replaces
    ''' GradeName, PriceName and Magazine with the arrays that Split returns, so their lengths
    ''' follow the number of "|"-separated entries in the file.
    ''' </summary>
    Public GradeName(4)                                                             '  定义会员等级
    Public PriceName(3)                                                             '  定义显示价格号
    Public Magazine(2)                                                              '  定义杂志标题
    Public Discount0                                                                '  设置会员购物折扣率。例：95为9.5折
    Public PriceNo0                                                                 '  设置会员默认显示价格号
    Public PriceShow0                                                               '  自动计算会员其它等级的价格
    Public SP                                                                       '  货币符号
    Public epaymin                                                                  '  定义充值最小金额。等于0是无此功能
    Public DepositOutMin                                                            '  定义提取最小金额。等于0是无此功能
    Public epay_key
    Public epay_v_mid
    Public alipay_key
    Public alipay_email
    Public alipay_yck
    Public alipay_partner
    Public HDFKcity                                                                 '  货到付款限制区域 
    Public HDFKcityAll
    Public lookpage                                                                 '  定义显示每页商品数
    Public looknewspage                                                             '  定义显示信息每页数
    Public PnoNews                                                                  '  定义显示新闻篇数
    Public ClassSeoFolder                                                           '  定义栏目分类目录
    Public ProductFolder                                                            '  定义内容信息目录
    Public NewFolder                                                                '  定义新闻信息目录
    Public OtherHtmlName                                                            '  定义其它性文件名
    Public NewProHtmlName                                                           '  定义新闻信息ID文件名
    Public ClassSeoISPY                                                             '  定义是否生成栏目分类拼音目录
    Public ClassSeoOK                                                               '  定义是否生成栏目已完成标识
    Public LookPic                                                                  '  定义可否查看小图
    Public LookPicture                                                              '  定义可否查看大图
    Public OtherPicw                                                                '  定义缩图宽度
    Public OtherPich                                                                '  定义缩图高度

    Dim SignatureValue
    Dim KeyCode
    Dim VendorInfo
    Dim DisplayOption
    Dim AdminLoginName
    Dim FileList
    Dim FileUploadInNewFolder
    Dim FileNameSaveAsDateString
    Dim AdminStyleSwitch
    Dim TempCode
    Dim AdminMySiteStart
    Dim AdminSecondMenu
    Dim SiteOpen
    Dim SiteCloseReason
    Dim SiteClose
    Dim SiteAllOpen
    Dim XLOrderChina
    Dim XLLadingCount
    Dim XLOutCount
    Dim ProductBeianID
    Dim ProductPic
    Dim ProductPicName
    Dim ProductPic1
    Dim ProductPic2
    Dim ProductClass
    Dim RequestTemp
    Dim HtmlText
    Dim MyNum
    Dim MyBand
    Dim FileNameValue
    Dim TempData1
    Dim TempData2
    Dim OrderType1
    Dim OrderType2
    Dim PicValue1
    Dim FileValue
    Dim FilePath
    Dim LookID
    Dim LookDB
    Dim ViewDB
    Dim TempValue1
    Dim TempValue2
    Dim TempValue3
    Dim TempValue4
    Dim TempValue5
    Dim TempValue6
    Dim TempValue7
    ''' <summary>
    ''' Set once in New from HttpContext.Current. CurrentServer supplies MapPath for the config path
    ''' and HtmlEncode for the form values.
    ''' </summary>
    Dim CurrentResponse As HttpResponse
    Dim CurrentRequest As HttpRequest
    Dim CurrentApplication As HttpApplicationState
    Dim CurrentServer As HttpServerUtility
    Dim CurrentSession As HttpSessionState

    '-- Include Sub Begin --
    ''' <summary>
    ''' Reads the site settings from HtmlShop.config in the web root: one "Name=Value" line a
    ''' field; GradeName, PriceName and Magazine hold their entries separated by "|".
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        Dim lineText, pos, fieldName, fieldValue
        ' The file is read as UTF-8 and handled line by line, so the LF-only line ends that
        ' SaveSettings writes split cleanly.
        For Each lineText In System.IO.File.ReadAllLines(CurrentServer.MapPath("~/HtmlShop.config"), System.Text.Encoding.UTF8)
            ' InStr finds the first "=", so a value may itself contain "=", as in
            ' "alipay_key=ab=c", where the value is "ab=c".
            pos = InStr(lineText, "=")
            ' InStr returns 0 when there is no "=" and 1 when the line starts with "=". Both cases
            ' are skipped, so blank lines and lines without a name set nothing.
            If pos > 1 Then
                fieldName = Trim(Left(lineText, pos - 1))
                ' Only the name is trimmed. The value keeps any spaces after the "=", exactly as
                ' saved.
                fieldValue = Mid(lineText, pos + 1)
                Select Case fieldName
                    Case "GradeName", "PriceName", "Magazine"
                        ' These three settings are lists. "GradeName=A|B|C" becomes a
                        ' three-element array that replaces the declared array.
                        fieldValue = Split(fieldValue, "|")
                End Select
                ' Late binding assigns the text or array to the public member whose name matches
                ' fieldName. The config's line names therefore decide which fields get set, and a
                ' later line for the same name overwrites an earlier one.
                CallByName(Me, fieldName, CallType.Let, fieldValue)
            End If
        Next
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()
    End Sub

    ''' <summary>
    ''' The settings that HtmlShop.config holds, in the order Install and shop_set write them.
    ''' </summary>
    Public Const SettingNames = "DEF_SQLserver,DEF_SQLdatabase,DEF_SQLusername,DEF_SQLpassword,weburl,HomePage,HTMLname,TemplateON,GradeName,PriceName,Magazine,Discount0,PriceNo0,PriceShow0,SP,epaymin,DepositOutMin,lookpage,looknewspage,PnoNews,ClassSeoFolder,ProductFolder,NewFolder,OtherHtmlName,NewProHtmlName,ClassSeoISPY,ClassSeoOK,LookPic,LookPicture,OtherPicw,OtherPich,EnableSiteManageCode,SiteManageCode,IsSqlDataBase,DEF_FSOname,DEF_ShopDatabase,DEF_QShopWebKey,DEF_KeyID,epay_key,epay_v_mid,alipay_key,alipay_email,alipay_yck,alipay_partner,HDFKcity,HDFKcityAll"

    ''' <summary>
    ''' Writes HtmlShop.config from values (a posted form), one "Name=Value" line each.
    ''' </summary>
    Public Sub SaveSettings(ByVal values)
        Dim settingName, settingText
        settingText = ""
        ' Every name in SettingNames gets one line, in that list's order, so the file is rewritten
        ' as a whole rather than patched.
        For Each settingName In Split(SettingNames, ",")
            ' CR and LF are removed from each submitted value so that one setting can never spill
            ' onto a second line and be read back as a separate "Name=Value" pair. List settings
            ' are expected here already joined by "|", as SettingsRows shows them.
            settingText = settingText & settingName & "=" & Replace(Replace(values(settingName), vbCr, ""), vbLf, "") & vbLf
        Next
        ' The whole file is replaced. The new values take effect only when
        ' HtmlShop_InitIncludeFiles runs again.
        System.IO.File.WriteAllText(CurrentServer.MapPath("~/HtmlShop.config"), settingText, New System.Text.UTF8Encoding(False))
    End Sub

    ''' <summary>
    ''' The form rows of the settings with their present values (lists joined by "|").
    ''' </summary>
    Public Function SettingsRows()
        Dim settingName, settingText
        SettingsRows = ""
        For Each settingName In Split(SettingNames, ",")
            ' Reads the field named settingName by late binding, so the value may be text, a
            ' number or, for the list settings, an array.
            settingText = CallByName(Me, settingName, CallType.Get)
            ' Arrays are shown as "|"-joined text, the same form SaveSettings writes and
            ' HtmlShop_InitIncludeFiles splits. For example, an array of A, B and C is shown as
            ' "A|B|C", which keeps a save-and-reload round trip unchanged.
            If IsArray(settingText) Then settingText = Join(settingText, "|")
            ' HtmlEncode keeps quotes and angle brackets in a value from ending the value
            ' attribute early. Each input is named after its setting, so a posted form can be
            ' passed straight to SaveSettings.
            SettingsRows = SettingsRows & "<tr><td>" & settingName & "</td><td><input name=""" & settingName & """ value=""" & CurrentServer.HtmlEncode(settingText) & """ size=""40""></td></tr>"
        Next
    End Function
    ''' <summary>
    ''' HttpContext.Current must be set when this runs. The five objects are kept for the instance's
    ''' lifetime instead of being looked up on each call.
    ''' </summary>
    Public Sub New()
        CurrentResponse = HttpContext.Current.Response
        CurrentRequest = HttpContext.Current.Request
        CurrentApplication = HttpContext.Current.Application
        CurrentServer = HttpContext.Current.Server
        CurrentSession = HttpContext.Current.Session
    End Sub
End Class
