Imports System.Web
Imports System.Web.UI
Imports System.IO
Partial Public Class _System_NewsCategoryEdit
Inherits System.Web.UI.Page
''' <summary>
''' Untyped, so it is held as Object and used late bound. Page_Load sets it to this page, and
''' HtmlShop_InitIncludeFiles passes that same reference to both helpers.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' Declared without a type, so each of these is Object and accepts any value.
''' </summary>
Public follows, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
''' <summary>
''' Almost every forwarding member goes through this field. It is Nothing until
''' HtmlShop_InitIncludeFiles runs, and again after HtmlShop_UnloadIncludeFiles.
''' </summary>
Public ASPX_System_Conn As _System_Conn
''' <summary>
''' Shared, so these two can be read without a page instance or loaded helpers, unlike every other
''' member here.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0
   Get
       ' A Shared member cannot reach instance fields, so neither this nor QShopWebCode1 can touch
       ' ASPX_System_Conn. Each returns the same fixed value on every call and works even before
       ' any page exists.
       return ""
   End Get
End Property
Public Shared ReadOnly Property QShopWebCode1
   Get
       return ""
   End Get
End Property
''' <summary>
''' These properties hold no value of their own. Get and set go straight to the connection helper,
''' so a write here is what the helper and any other code reading it then sees. They are declared
''' without a type, so they are Object.
''' </summary>
Public Property conn
   Get
       ' HtmlShop_Page_Init hands the value read here to every MySqlCommand it builds. Whatever
       ' the helper holds once OpenConn has run is therefore what those commands run on.
       Return ASPX_System_Conn.conn
   End Get
   Set(value)
     ' Assigning here replaces the object on the connection helper, not a copy on the page. Any
     ' command built afterwards in HtmlShop_Page_Init would be given the new value.
     ASPX_System_Conn.conn = value
   End Set
End Property
Public Property connstr
   Get
       Return ASPX_System_Conn.connstr
   End Get
   Set(value)
     ASPX_System_Conn.connstr = value
   End Set
End Property
Public Property db
   Get
       Return ASPX_System_Conn.db
   End Get
   Set(value)
     ASPX_System_Conn.db = value
   End Set
End Property
Public Property rs
   Get
       ' HtmlShop_Page_Init writes a DataTable through this setter and later reads rs.Rows through
       ' the getter. Both calls reach the same field on the connection helper, so other code
       ' reading rs from that helper sees the same rows.
       Return ASPX_System_Conn.rs
   End Get
   Set(value)
     ASPX_System_Conn.rs = value
   End Set
End Property
Public Property rs1
   Get
       Return ASPX_System_Conn.rs1
   End Get
   Set(value)
     ASPX_System_Conn.rs1 = value
   End Set
End Property
Public Property rs2
   Get
       Return ASPX_System_Conn.rs2
   End Get
   Set(value)
     ASPX_System_Conn.rs2 = value
   End Set
End Property
Public Property sql
   Get
       Return ASPX_System_Conn.sql
   End Get
   Set(value)
     ASPX_System_Conn.sql = value
   End Set
End Property
Public Property g_Key
   Get
       Return ASPX_System_Conn.g_Key
   End Get
   Set(value)
     ASPX_System_Conn.g_Key = value
   End Set
End Property
Public Property ProPrice
   Get
       Return ASPX_System_Conn.ProPrice
   End Get
   Set(value)
     ASPX_System_Conn.ProPrice = value
   End Set
End Property
''' <summary>
''' From here on, the chain runs through ASPX_System_Function and then ASPX_System_Const. A Nothing
''' at either link throws on both get and set.
''' </summary>
Public Property IsSqlDataBase
   Get
       ' This is a three-link chain. ASPX_System_Conn, its ASPX_System_Function and that object's
       ' ASPX_System_Const must all be non-Nothing before this property can be read or written.
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
   End Set
End Property
Public Property DEF_FSOname
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
   End Set
End Property
Public Property DEF_SQLserver
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
   End Set
End Property
Public Property DEF_SQLdatabase
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
   End Set
End Property
Public Property DEF_SQLusername
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
   End Set
End Property
Public Property DEF_SQLpassword
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
   End Set
End Property
Public Property DEF_ShopDatabase
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
   End Set
End Property
Public Property DEF_QShopWebKey
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
   End Set
End Property
Public Property DEF_KeyID
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
   End Set
End Property
Public Property EnableSiteManageCode
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
   End Set
End Property
Public Property SiteManageCode
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
   End Set
End Property
Public Property weburl
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
   End Set
End Property
Public Property HomePage
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
   End Set
End Property
Public Property HTMLname
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
   End Set
End Property
Public Property TemplateON
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
   End Set
End Property
Public Property GradeName
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
   End Set
End Property
Public Property PriceName
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
   End Set
End Property
Public Property Magazine
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
   End Set
End Property
Public Property Discount0
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
   End Set
End Property
Public Property PriceNo0
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
   End Set
End Property
Public Property PriceShow0
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
   End Set
End Property
Public Property SP
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
   End Set
End Property
Public Property epaymin
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
   End Set
End Property
Public Property DepositOutMin
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
   End Set
End Property
Public Property epay_key
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
   End Set
End Property
Public Property epay_v_mid
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
   End Set
End Property
Public Property alipay_key
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
   End Set
End Property
Public Property alipay_email
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
   End Set
End Property
Public Property alipay_yck
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
   End Set
End Property
Public Property alipay_partner
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
   End Set
End Property
Public Property HDFKcity
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
   End Set
End Property
Public Property HDFKcityAll
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
   End Set
End Property
Public Property lookpage
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
   End Set
End Property
Public Property looknewspage
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
   End Set
End Property
Public Property PnoNews
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
   End Set
End Property
Public Property ClassSeoFolder
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
   End Set
End Property
Public Property ProductFolder
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
   End Set
End Property
Public Property NewFolder
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
   End Set
End Property
Public Property OtherHtmlName
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
   End Set
End Property
Public Property NewProHtmlName
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
   End Set
End Property
Public Property ClassSeoISPY
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
   End Set
End Property
Public Property ClassSeoOK
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
   End Set
End Property
Public Property LookPic
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
   End Set
End Property
Public Property LookPicture
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
   End Set
End Property
Public Property OtherPicw
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
   End Set
End Property
Public Property OtherPich
   Get
       Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
   End Set
End Property
''' <summary>
''' These host and cookie-name settings go through ASPX_System_SetCookies, not the settings object
''' used above.
''' </summary>
Public Property MyHost
   Get
       ' This chain is only two links long. It needs ASPX_System_Conn and its
       ' ASPX_System_SetCookies to be set, but it does not depend on ASPX_System_Function or
       ' ASPX_System_Const.
       Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
   End Set
End Property
Public Property DEF_shopCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
   End Set
End Property
Public Property DEF_CartCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
   End Set
End Property
Public Property DEF_shopsession
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
   End Set
End Property
Public Property DEF_CommendCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
   End Set
End Property
Public Property DEF_HitCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
   End Set
End Property
Public Property DEF_POPerCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
   End Set
End Property
Public Property DEF_BrowseCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
   End Set
End Property
Public Property servName
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.servName
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.servName = value
   End Set
End Property
Public Property Csbefore
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
   End Set
End Property
Public Property DEF_AdminCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
   End Set
End Property
Public Property DEF_Adminsession
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
   End Set
End Property
Public Property DEF_Adminrank
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
   End Set
End Property
Public Property DEF_tempCookies
   Get
       Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
   End Get
   Set(value)
     ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
   End Set
End Property
''' <summary>
''' Opening and closing are left entirely to the connection helper. This class keeps no connection
''' state of its own.
''' </summary>
Public Sub OpenConn()
     ' The call passes no arguments and returns nothing. HtmlShop_Page_Init calls this before it
     ' builds any command on conn, and calls CloseConn only after the listing rows have been
     ' loaded into memory.
     ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
     ASPX_System_Conn.CloseConn()
End Sub
''' <summary>
''' Each wrapper returns by assigning to its own name. Having no declared type, it returns Object.
''' </summary>
Public Function CheckSytavexHtmlShop()
     ' There are no arguments, so nothing can be written back to the caller. The result is
     ' whatever the helper returns, handed on as Object.
     CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
''' <summary>
''' Arguments are taken ByRef and passed on unchanged. If the helper also takes one ByRef and
''' assigns to it, the caller's variable changes as well.
''' </summary>
Public Function Checkfile(ByRef Filepath)
     ' The caller may pass a property instead of a variable, for example one of the forwarding
     ' properties above. VB then evaluates it into a temporary, passes that, and afterwards
     ' assigns the temporary back through the setter. So a change the helper makes to its ByRef
     ' argument is written through to the property's target.
     Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function
Public Function ReadText(ByRef Fileurl, ByRef Charset)
     ' A literal or other expression passed here goes in as a temporary. Even if the helper
     ' assigns to its ByRef parameter, nothing reaches the caller in that case.
     ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
End Function
Public Function getEnglish(ByRef HtmlShop_Str)
     getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function
Public Function pinyin(ByRef chinese)
     pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function
Public Function ReplaceConstChar(ByRef strChar)
     ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function
Public Function getFileContents(ByRef strIncludeFile)
     getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function
Public Function setFileContents(ByRef strIncludeFile, ByRef text)
     setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
End Function
Public Function opFileExist(ByRef strFilePathName)
     opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function
Public Function opPathExist(ByRef strFilePath)
     opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function
Public Function CreateTxtFile(ByRef strFilePathName)
     CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function
Public Function CreateDIR(ByRef LocalPath)
     CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function
Public Function getHTTPPage(ByRef Path)
     getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function
Public Function GetBody(ByRef url)
     GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function
Public Function BytesToBstr(ByRef body, ByRef Cset)
     BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
End Function
Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
     URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
End Function
''' <summary>
''' The two paging helpers take their numbers in different orders. ShowPageNav takes pages, page,
''' pno, total, then the link. ShowPageNav1 takes the total count, the number per page, the current
''' page, then the link. Swapping one call for the other puts values in the wrong slots.
''' </summary>
Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
     ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
End Function
Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
     ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
End Function
Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
     SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
End Function
Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
     BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
End Function
Public Function UpdateClassProNum()
     UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
     ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
End Function
Public Function AutoConfirm(ByRef intDays)
     AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function
Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
     ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
End Function
Public Function JoinChar(ByRef strUrl)
     JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
     Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
End Function
Public Function MessageError(ByRef ErrorContent)
     MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' From here on, calls go one level deeper, to ASPX_System_FunctionGlobal under the function
''' helper.
''' </summary>
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
     ' This call needs three objects in place: the connection helper, its ASPX_System_Function,
     ' and that object's ASPX_System_FunctionGlobal. If any of them is Nothing, the call throws
     ' before the helper method runs.
     SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
End Function
Public Function FormatSQL(ByRef strChar)
     FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function
Public Function disHTMLEncode2(ByRef fString)
     disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function
Public Function HTMLEncode2(ByRef fString)
     HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function
Public Function dvHTMLEncode(ByRef fString)
     dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function
Public Function strGetTime(ByRef dDate)
     strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function
Public Function strGetDate(ByRef dDate)
     strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function
Public Function GetDateNum(ByRef dDate)
     GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function
Public Function strGetTimeM(ByRef dDate)
     strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function
Public Function strGetYM(ByRef dDate)
     strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function
Public Function strGetTimeHN(ByRef dDate)
     strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function
Public Function strGetTimeDHMS(ByRef intTimeS)
     strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function
Public Function GetRandNum(ByRef intNum)
     GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function
Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
     GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
End Function
Public Function CreateSerial()
     CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode(ByRef strCryptThis)
     EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function
Public Function DeSytavexKeyCode(ByRef strEncrypted)
     DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function
Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
     gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
End Function
Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
     GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
End Function
Public Function GetAllSortID(ByRef intClassID)
     GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function
Public Function ReplaceGLable(ByRef strCode)
     ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function
Public Function GetGlobalSub(ByRef intNum)
     GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function
Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
     GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
End Function
Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
     SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
End Function
Public Function AbsoluteURL(ByRef strURL)
     AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function
Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
     GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
End Function
Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
     GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
End Function
''' <summary>
''' This one goes to ASPX_System_FunctionSystem instead of ASPX_System_FunctionGlobal.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
     ' As with the global helpers, both the connection helper and its ASPX_System_Function must
     ' exist. ASPX_System_FunctionSystem under them must exist as well.
     GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function
''' <summary>
''' This is the only function routed through ASPX_System_CheckAdmin, not the connection helper. It
''' throws when that field is Nothing, even if the connection helper exists.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
     ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
   ''' <summary>
   ''' Builds the two helpers that every forwarding member in this class relies on. Until this has
   ''' run, each property and function here throws a NullReferenceException.
   ''' </summary>
   Public Sub HtmlShop_InitIncludeFiles()
      ' The connection helper is created first. All properties and nearly all functions in this
      ' class go through it.
      ASPX_System_Conn = new _System_Conn
      ' The host page is handed over before the helper's own init call, so that call already has
      ' the page.
      ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
      ' The forwarding properties above reach through ASPX_System_Function and
      ' ASPX_System_SetCookies on this object. Those must be usable once this call returns, or the
      ' page's own setup fails on its first property access.
      ASPX_System_Conn.HtmlShop_InitIncludeFiles()
      ' Only ReplaceBadChar is forwarded through this helper.
      ASPX_System_CheckAdmin = new _System_CheckAdmin
      ' As with the connection helper, the host is assigned before the init call.
      ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
      ' When this runs, ASPX_System_Conn is already created and initialised. Anything this call
      ' reaches on the host page through the forwarded members therefore finds a live connection
      ' helper.
      ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
   End Sub
   ''' <summary>
   ''' Both helper fields are Nothing after this, so any of these throws a NullReferenceException: a
   ''' second call, a call made before HtmlShop_InitIncludeFiles, or any forwarded member used
   ''' afterwards.
   ''' </summary>
   Public Sub HtmlShop_UnloadIncludeFiles()
      ' The helper is unloaded before its field is cleared, because the unload call needs the live
      ' object.
      ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
      ' After this line, every property, OpenConn, CloseConn and every function except
      ' ReplaceBadChar throws until HtmlShop_InitIncludeFiles runs again. ReplaceBadChar still
      ' works until the next line clears its helper.
      ASPX_System_Conn = NOTHING
      ' Same order as above: unload first, then clear the field.
      ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
      ' Once this field is cleared, ReplaceBadChar also throws. From then on, no forwarding member
      ' on the page can be used.
      ASPX_System_CheckAdmin = NOTHING
   End Sub
    ''' <summary>
    ''' Handles Load on every request, postbacks included, since nothing here checks IsPostBack.
    ''' Each run creates new helper objects rather than reusing earlier ones.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
      ' This must come before HtmlShop_InitIncludeFiles, which copies this field into both
      ' helpers. If it were set later, both helpers would receive Nothing as their host.
      HtmlShop_Host_Class_Object = Me
      ' ASP.NET handles each request with a new page instance whose fields start as Nothing. So
      ' both helpers are built afresh for every request, including postbacks from the forms this
      ' page writes.
      HtmlShop_InitIncludeFiles()
      ' Runs last, when both helpers exist, so the page's own setup can use the forwarded
      ' properties and functions without reaching a null helper.
      HtmlShop_Page_Init()        
    End Sub
    ''' <summary>
    ''' Declared after the methods that use it, which VB allows because member order inside a class
    ''' does not matter.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' The news categories in the order of follows, and per Action: Add, Modify (rename and order)
    ''' and Del.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd starts as Nothing and is set only if the posted Action matches a case below. k is
        ' the loop variable for the listing. Both are untyped, so their members are resolved at
        ' run time.
        Dim cmd, k
        ' The connection is opened before any command is built, because every MySqlCommand below
        ' is given conn. The change and the listing query both run while it is open.
        OpenConn()
        ' Val reads leading digits and stops at the first other character, so "3", " 3 " and
        ' "3abc" all give 3. An empty, absent or non-numeric field gives 0. The result is a
        ' Double, so "2.5" stays 2.5. It is stored in the page field follows, not a local, and is
        ' then bound as @follows.
        follows = Val(Request.Form("follows"))
        ' The posted Action decides which statement is prepared. A value that matches none of the
        ' three cases, including a plain visit with no form posted, leaves cmd as Nothing, so the
        ' request only lists categories.
        Select Case Request.Form("Action")
            Case "Add"
                ' Only ClassName and follows are written; this statement does not set classid. @id
                ' is still bound below for every action, but this INSERT does not reference it.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_NewsClass (ClassName, follows) VALUES (@name, @follows)", conn)
            Case "Modify"
                ' Renaming and reordering happen in one statement, and the row is chosen by @id. A
                ' missing or non-numeric classid becomes 0 through Val, so the update then matches
                ' only a row whose classid is 0.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_NewsClass SET ClassName=@name, follows=@follows WHERE classid=@id", conn)
            Case "Del"
                ' This removes only the row matched by @id. @name and @follows are still bound
                ' below, but this statement does not reference them.
                cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_NewsClass WHERE classid=@id", conn)
        End Select
        ' This block is skipped when no case matched, so a bare visit never writes to the table.
        If Not cmd Is Nothing Then
            ' Trim removes leading and trailing spaces, so "  World  " is stored as "World". A
            ' missing ClassName, as on a delete post, becomes an empty string rather than Nothing.
            cmd.Parameters.AddWithValue("@name", Trim(Request.Form("ClassName")))
            ' All three parameters are added whichever statement was chosen, so one block serves
            ' Add, Modify and Del. The values travel as parameters and are never pasted into the
            ' SQL text, so quotes in a name do not change the statement.
            cmd.Parameters.AddWithValue("@follows", follows)
            ' Val maps a missing or non-numeric classid to 0, so an add post, which sends no
            ' classid, binds 0 here. A posted "17" binds as 17.
            cmd.Parameters.AddWithValue("@id", Val(Request.Form("classid")))
            ' The change runs before the listing query below, so the table written in this same
            ' response already shows the renamed, reordered, added or removed category. An
            ' exception here leaves the method before any HTML is written.
            cmd.ExecuteNonQuery()
        End If
        ' cmd is reused for the listing whether or not a change ran. Rows are sorted by follows
        ' and then by classid. For example, two categories that both have follows 0, with ids 9
        ' and 4, appear as 4 then 9, and a category with follows 1 comes after both.
        cmd = New MySqlConnector.MySqlCommand("SELECT classid, ClassName, follows FROM HtmlShop_NewsClass ORDER BY follows, classid", conn)
        ' The new DataTable is stored through the rs property, so it lands on the connection
        ' helper. The loop below reads it back through the same property.
        rs = New System.Data.DataTable()
        ' Load copies the reader's rows into the DataTable. This is what lets the rows be read
        ' after the connection is closed on the next line.
        rs.Load(cmd.ExecuteReader())
        ' The connection is closed before any HTML is written. Everything below reads only the
        ' in-memory rows held in rs.
        CloseConn()
        ' The page writes all of its own markup with Response.Write. The meta tag declares UTF-8
        ' for the Chinese headings and button labels that follow.
        Response.Write("<html><head><meta charset=""utf-8""><title>新闻分类</title></head><body><h3>新闻分类</h3><table border=""1""><tr><th>分类名称 / 排序</th><th>删除</th></tr>")
        ' Each k is one DataRow. An empty table writes only the header row, followed by the add
        ' form.
        For Each k In rs.Rows
            ' Each row gets two separate forms that post back to this page. The first sends Modify
            ' with the row's classid, the editable ClassName and follows. The second sends only
            ' Del and classid, which is why missing fields fall back to an empty string and 0
            ' above. ClassName goes through Server.HtmlEncode, so a quote or angle bracket in a
            ' name cannot end the value attribute. classid and follows are written as stored.
            Response.Write("<tr><td><form method=""post"" action=""_System_NewsCategoryEdit.aspx""><input type=""hidden"" name=""Action"" value=""Modify""><input type=""hidden"" name=""classid"" value=""" & k("classid") & """>" & _
                "<input name=""ClassName"" value=""" & Server.HtmlEncode(k("ClassName")) & """> 排序 <input name=""follows"" size=""4"" value=""" & k("follows") & """> <input type=""submit"" value=""修改""></form></td>" & _
                "<td><form method=""post"" action=""_System_NewsCategoryEdit.aspx""><input type=""hidden"" name=""Action"" value=""Del""><input type=""hidden"" name=""classid"" value=""" & k("classid") & """><input type=""submit"" value=""删除""></form></td></tr>")
        Next
        ' The add form closes the table and the page. Its order field defaults to 0, so a new
        ' category joins the others with follows 0 in classid order. It posts Add with no classid,
        ' so @id binds as 0, which the INSERT does not use.
        Response.Write("</table><h4>添加分类</h4><form method=""post"" action=""_System_NewsCategoryEdit.aspx""><input type=""hidden"" name=""Action"" value=""Add"">" & _
            "分类名称 <input name=""ClassName""> 排序 <input name=""follows"" size=""4"" value=""0""> <input type=""submit"" value=""添加""></form></body></html>")
    End Sub
End Class
