Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_Left
	Inherits System.Web.UI.Page


    ''' <summary>
    ''' Holds the page itself once Page_Load runs, and is handed to the helper so the helper can
    ''' reach back to this page.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    Public Sub HtmlShop_InitIncludeFiles()
        ' Each request builds a new helper, and the host reference is copied into it before the
        ' helper's own init runs.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' Throws if called before init, because the helper field is still Nothing.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
	End Sub
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set before HtmlShop_InitIncludeFiles, which copies this reference into the helper; in
        ' reverse order the helper gets Nothing.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
	End Sub
    ''' <summary>
    ''' Works only between init and unload; outside that window the helper field is Nothing and this
    ''' call throws.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar As Object) As Object
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ' The menu of the admin frame: a link to every admin page.
    Public Sub HtmlShop_Page_Init()
        Dim menu, k
        ' Each piece of the joined string must end with "|", or the last label of one piece fuses
        ' with the next URL. The 36 URL and label pairs give 72 elements, so UBound is 71.
        menu = Split("_System_Main.aspx|管理首页|" & _
            "Category.aspx|商品分类|ASPXCode_ProductList.aspx|商品管理|ProductAdd.aspx|添加商品|_System_BrandAdd.aspx|品牌管理|_System_CardBat.aspx|点卡管理|__System_ChargeCard.aspx|充值卡管理|" & _
            "OrderEdit.aspx|订单管理|CouponList.Aspx|优惠券|_System_Coupon.aspx|生成优惠券|" & _
            "_System_User.aspx|会员管理|_System_ProFile.aspx|会员资料|GradeAdd.aspx|会员等级|_System_InOut.aspx|账户明细|UserMessage.aspx|站内消息|MessageSet.aspx|自动消息|" & _
            "NewsList.aspx|新闻管理|_System_NewsAdd.aspx|添加新闻|_System_NewsCategoryEdit.aspx|新闻分类|_System_LinkList.aspx|友情链接|VoteList.Aspx|投票管理|_System_VoteAdd.aspx|添加投票|GuestBook.aspx|留言管理|Comments.Aspx|商品评论|_System_SaveOtherInformation.aspx|其它信息|" & _
            "AuctionList.aspx|拍卖管理|System_AuctionAdd.aspx|添加拍卖|UpdateAuction.aspx|结束到期拍卖|" & _
            "_System_Config.aspx|商城设置|shop_set.aspx|站点设置|_System_Methord.aspx|配送方式|Template.aspx|模板管理|_System_Html.aspx|生成静态页|System_GoogleSiteMap.aspx|网站地图|System_Backup.aspx|备份数据|SuperUser.aspx|管理员", "|")
        Response.Write("<html><head><meta charset=""utf-8""></head><body><ul>")
        ' Even k always points at a URL and k + 1 at its label: k runs 0, 2, …, 70, and menu(71)
        ' is the last label. An odd element count would push menu(k + 1) out of range.
        For k = 0 To UBound(menu) Step 2
            Response.Write("<li><a href=""" & menu(k) & """ target=""main"">" & menu(k + 1) & "</a></li>")
        Next
        ' The target "_top" makes the exit page replace the whole window, not just the "main"
        ' frame.
        Response.Write("<li><a href=""IxdaBex/_System_Exit.aspx"" target=""_top"">退出</a></li></ul></body></html>")
    End Sub
End Class
