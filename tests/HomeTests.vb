Imports System.Text.RegularExpressions

''' <summary>The admin's home page: the shop's counts and the confirming of orders sent long ago.</summary>
Public Class HomeTests
    <Fact>
    Public Sub CountsFollowTheDatabase()
        Dim site = AdminTests.LoggedIn()
        ' Adds a link so the table is never empty and its count changes between runs, which a
        ' fixed figure on the page could not follow.
        Db.Exec("INSERT INTO HtmlShop_Link (LinkName) VALUES ('home-count')")
        Dim page = site.GetPage("/_System_First.aspx")
        For Each pair In {"管理员:HtmlShop_Admin", "友情链接:HtmlShop_Link", "会员:HtmlShop_User", "订单:HtmlShop_Order", "商品:HtmlShop_Product", "新闻分类:HtmlShop_NewsClass", "投票:HtmlShop_Vote"}
            Dim label = pair.Split(":"c)(0), table = pair.Split(":"c)(1)
            ' Each count must sit in a td with class count right after its label; a missing label
            ' gives "", which fails the comparison.
            Dim shown = Regex.Match(page, "<td>" & label & "</td><td class=""count"">(\d+)<").Groups(1).Value
            Assert.Equal(CStr(Db.Exec("SELECT COUNT(*) FROM " & table)), shown)
        Next
    End Sub

    <Fact>
    Public Sub OrdersSentLongAgoAreConfirmedAndTheRecommenderEarnsPoints()
        Dim site = AdminTests.LoggedIn()
        Dim tag = "h" & DateTime.Now.Ticks Mod 100000000
        ' Upserts the three settings so the test works whether or not the rows exist; the Finally
        ' block deletes them again.
        Db.Exec("INSERT INTO HtmlShop_Config (Name, Value) VALUES ('OtherSet', '7'), ('RecScore', '10'), ('MsgSet5', '1|||{$UserName}，订单已完成||||||') ON DUPLICATE KEY UPDATE Value=VALUES(Value)")
        Db.Exec("INSERT INTO HtmlShop_User (username, Point) VALUES (@p0, 0)", tag & "r")
        Db.Exec("INSERT INTO HtmlShop_User (username, Recommender) VALUES (@p0, @p1)", tag & "b", tag & "r")
        Dim pro = Db.Exec("INSERT INTO HtmlShop_Product (ProName, ProNo, Score) VALUES ('home', @p0, 5)", tag)
        ' Two sent orders (state 3), one sent ten days ago and one two days ago; only the older
        ' one is expected to be confirmed.
        Db.Exec("INSERT INTO HtmlShop_Order (sid, username, state, PayAll, SendTime) VALUES (@p0, @p1, 3, 200, NOW() - INTERVAL 10 DAY), (@p2, @p1, 3, 100, NOW() - INTERVAL 2 DAY)", tag & "old", tag & "b", tag & "new")
        Db.Exec("INSERT INTO HtmlShop_OrderGoods (sid, ProID, ProNum) VALUES (@p0, @p1, 2)", tag & "old", pro)
        Try
            Assert.Matches("已自动确认 [1-9]\d* 个", site.GetPage("/_System_First.aspx"))
            ' The confirmed order moves to state 4, while the recent one stays at 3.
            Assert.Equal(4, CInt(Db.Exec("SELECT state FROM HtmlShop_Order WHERE sid=@p0", tag & "old")))
            Assert.Equal(3, CInt(Db.Exec("SELECT state FROM HtmlShop_Order WHERE sid=@p0", tag & "new")))
            ' The buyer's Score of 10 matches 2 goods of a product with Score 5.
            Assert.Equal(10, CInt(Db.Exec("SELECT Score FROM HtmlShop_User WHERE username=@p0", tag & "b")))
            Assert.Equal(20, CInt(Db.Exec("SELECT Point FROM HtmlShop_User WHERE username=@p0", tag & "r")))
            ' The message title comes from the MsgSet5 template with {$UserName} replaced by the
            ' buyer's name.
            Assert.Equal(tag & "b，订单已完成", Db.Exec("SELECT title FROM HtmlShop_Message WHERE owner=@p0", tag & "b"))
            ' The award is given, and the goods count as sold, once.
            site.GetPage("/_System_First.aspx")
            ' After a second visit the points stay 20 and Sold stays 2, so the confirmed order is
            ' not processed again.
            Assert.Equal(20, CInt(Db.Exec("SELECT Point FROM HtmlShop_User WHERE username=@p0", tag & "r")))
            Assert.Equal(2, CInt(Db.Exec("SELECT Sold FROM HtmlShop_Product WHERE pro_id=@p0", pro)))
        Finally
            Db.Exec("DELETE FROM HtmlShop_Config WHERE Name IN ('OtherSet', 'RecScore', 'MsgSet5')")
        End Try
    End Sub
End Class
