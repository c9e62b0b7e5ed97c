''' <summary>Orders, bills and coupons, with the storefront's members, products and orders put in the database.</summary>
Public Class OrderTests
    ''' <summary>
    ''' Mod binds tighter than &amp;, so the suffix is the last ten digits of the current tick count
    ''' with no leading zeros: ticks ending in 0000004217 give "m4217". Two calls within one tick
    ''' return the same string.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & DateTime.Now.Ticks Mod 10000000000L
    End Function

    ''' <summary>A member with the deposit given; gives back the name.</summary>
    Private Shared Function Member(deposit As Decimal) As String
        Dim name = Unique("m")
        ' Only username and Deposit are set. The name comes back so tests can look the row up by
        ' it.
        Db.Exec("INSERT INTO HtmlShop_User (username, Deposit) VALUES (@p0, @p1)", name, deposit)
        Return name
    End Function

    ''' <summary>An order of the member with one goods line of the product; gives back the sid.</summary>
    Private Shared Function Order(user As String, state As Integer, proId As Long, proName As String, num As Integer, price As Decimal, dfee As Decimal, adjust As Decimal) As String
        Dim sid = Unique("S")
        ' Totals are worked out here as the pages are expected to show them: SumPay = num × price
        ' and PayAll = SumPay + dfee + adjust. So 2 × 12.5 + 8 + 0 gives 25 and 33, and 2 × 25 +
        ' 10 − 5 gives 50 and 55. Adjust may be negative.
        Db.Exec("INSERT INTO HtmlShop_Order (sid, username, state, SumPay, dfee, adjust, PayAll, Dname) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 'Zhang')", sid, user, state, num * price, dfee, adjust, num * price + dfee + adjust)
        ' The single goods line repeats num and price. Tests that need no product row behind the
        ' line pass proId 0.
        Db.Exec("INSERT INTO HtmlShop_OrderGoods (sid, ProID, ProNo, ProName, ProNum, YourPrice) VALUES (@p0, @p1, 'P1', @p2, @p3, @p4)", sid, proId, proName, num, price)
        Return sid
    End Function

    Private Shared Function Product(name As String, stock As Integer, kind As Integer) As Long
        ' Gives back what Db.Exec returns for the insert, which the tests use as the new pro_id.
        Return CLng(Db.Exec("INSERT INTO HtmlShop_Product (ProName, Stock, Kind) VALUES (@p0, @p1, @p2)", name, stock, kind))
    End Function

    <Fact>
    Public Sub OrderListFiltersByState()
        Dim site = AdminTests.LoggedIn()
        ' The admin menu must link to the order list.
        Assert.Contains("OrderEdit.aspx", site.GetPage("/left.aspx"))
        Dim user = Member(0)
        Dim confirmed = Order(user, 1, 0, "Pen", 1, 5, 0, 0)
        Dim sent = Order(user, 3, 0, "Pen", 1, 7, 0, 0)
        ' The two orders of one member differ only in state and price. Filtering on state 3 and
        ' that member must list the 7.00 order alone. The grand total covers only listed orders,
        ' so it reads 7.00 and not 12.00.
        Dim page = site.GetPage("/OrderEdit.aspx?state=3&namekey=" & user)
        Assert.Contains(sent, page)
        Assert.DoesNotContain(confirmed, page)
        Assert.Contains("全部合计：￥7.00", page)
    End Sub

    <Fact>
    Public Sub ViewAnOrderAndItsBill()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("Lamp")
        Dim sid = Order(Member(0), 0, 0, name, 2, 12.5D, 8, 0)
        Dim view = site.GetPage("/ViewOrder.aspx?sid=" & sid)
        Assert.Contains(name, view)
        ' Payable is PayAll: 2 × 12.5 + delivery 8 = 33.00.
        Assert.Contains("应付：￥33.00", view)
        Assert.Contains("action=""System_Save.aspx""", view)
        ' The bill shows the goods sum 25.00 (2 × 12.5) without the delivery fee.
        Dim bill = site.GetPage("/View_Bill.aspx?sid=" & sid)
        Assert.Contains(name, bill)
        Assert.Contains("￥25.00", bill)
        Assert.Contains(name, site.GetPage("/__.aspx?sid=" & sid))
    End Sub

    <Fact>
    Public Sub SettleAnOrderFromTheDeposit()
        Dim site = AdminTests.LoggedIn()
        Dim user = Member(100)
        Dim sid = Order(user, 0, 0, "Cup", 2, 25, 10, -5)
        ' A deposit of 100 covers PayAll 55 (2 × 25 + 10 − 5). Settling leaves 45, records RealPay
        ' 55 with the order at state 2, logs an outgoing entry of 55 with mtype 0, and redirects
        ' to the order view.
        site.Post("/System_ToBill.aspx", "sid", sid)
        Assert.Equal("/ViewOrder.aspx", site.LastUrl)
        Assert.Equal(45D, CDec(Db.Exec("SELECT Deposit FROM HtmlShop_User WHERE username=@p0", user)))
        Assert.Equal(55D, CDec(Db.Exec("SELECT RealPay FROM HtmlShop_Order WHERE sid=@p0 AND state=2", sid)))
        Assert.Equal(55D, CDec(Db.Exec("SELECT OutAmount FROM HtmlShop_InOut WHERE owner=@p0 AND mtype=0", user)))
    End Sub

    <Fact>
    Public Sub SettlingIsRefusedWhenTheDepositIsShort()
        Dim site = AdminTests.LoggedIn()
        Dim user = Member(10)
        Dim sid = Order(user, 0, 0, "Cup", 1, 25, 0, 0)
        ' PayAll 25 is more than the deposit of 10, so the page refuses, and neither the deposit
        ' nor state 0 may change.
        Assert.Contains("预存款不足", site.Post("/System_ToBill.aspx", "sid", sid))
        Assert.Equal(10D, CDec(Db.Exec("SELECT Deposit FROM HtmlShop_User WHERE username=@p0", user)))
        Assert.Equal(0, CInt(Db.Exec("SELECT state FROM HtmlShop_Order WHERE sid=@p0", sid)))
    End Sub

    <Fact>
    Public Sub CancellingAnOrderPutsItsStockBack()
        Dim site = AdminTests.LoggedIn()
        Dim proId = Product(Unique("Chair"), 10, 0)
        Dim sid = Order(Member(0), 1, proId, "Chair", 3, 20, 0, 0)
        ' The Stock action takes the 3 ordered chairs out of stock 10, leaving 7. The cancel must
        ' put exactly those 3 back and set state 5, so this step has to come first for the
        ' put-back to show.
        site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "Stock")
        Assert.Equal(7, CInt(Db.Exec("SELECT Stock FROM HtmlShop_Product WHERE pro_id=@p0", proId)))
        Assert.Contains("已取消", site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "Cancel"))
        Assert.Equal(10, CInt(Db.Exec("SELECT Stock FROM HtmlShop_Product WHERE pro_id=@p0", proId)))
        Assert.Equal(5, CInt(Db.Exec("SELECT state FROM HtmlShop_Order WHERE sid=@p0", sid)))
    End Sub

    <Fact>
    Public Sub AnOrderEventSendsItsMessageAndMailOnlyWhenSwitchedOn()
        Dim site = AdminTests.LoggedIn()
        Dim user = Member(0)
        Db.Exec("UPDATE HtmlShop_User SET email=@p1 WHERE username=@p0", user, user & "@example.com")
        Dim mail = IO.Path.Combine(IO.Path.GetTempPath(), Unique("mail"))
        ' Each MsgSet value is four fields split by "|||": a switch, a title that may hold
        ' {$UserName}, a body and a mail flag. MsgSet3 is on and answers the change to state 2.
        ' MsgSet4, for state 3, is off with its mail flag on. MailSMTP names a fresh temp folder,
        ' and each sent mail is expected there as one file. ON DUPLICATE KEY UPDATE overwrites
        ' rows already present.
        Db.Exec("INSERT INTO HtmlShop_Config (Name, Value) VALUES ('MailSMTP', @p0), ('MsgSet3', '1|||{$UserName}，订单已付款|||谢谢。|||1'), ('MsgSet4', '0|||订单已发货|||请查收。|||1') ON DUPLICATE KEY UPDATE Value=VALUES(Value)", mail)
        Try
            Dim sid = Order(user, 1, 0, "Pen", 1, 5, 0, 0)
            site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "State", "state", "2")
            ' The title's {$UserName} is replaced by the member name. The content must carry the
            ' order number even though the configured body does not.
            Assert.Equal(user & "，订单已付款", Db.Exec("SELECT title FROM HtmlShop_Message WHERE owner=@p0", user))
            Assert.Contains("订单 " & sid, CStr(Db.Exec("SELECT content FROM HtmlShop_Message WHERE owner=@p0", user)))
            Assert.Contains(user & "@example.com", IO.File.ReadAllText(Assert.Single(IO.Directory.GetFiles(mail))))
            ' 订单发货 is off: its mail flag alone sends nothing.
            site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "State", "state", "3")
            ' After the change to state 3, the message count stays 1 and the folder still holds
            ' one file.
            Assert.Equal(1L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Message WHERE owner=@p0", user)))
            Assert.Single(IO.Directory.GetFiles(mail))
        Finally
            ' Runs even when an assertion fails, so these settings do not reach other tests.
            Db.Exec("DELETE FROM HtmlShop_Config WHERE Name IN ('MailSMTP', 'MsgSet3', 'MsgSet4')")
        End Try
    End Sub

    <Fact>
    Public Sub GoodsCountAsSoldAndTheMemberIsToldOnlyWhenTheOrderBecomesDone()
        Dim site = AdminTests.LoggedIn()
        Dim proId = Product(Unique("Desk"), 10, 0), user = Member(0)
        Dim sid = Order(user, 3, proId, "Desk", 2, 50, 0, 0)
        Db.Exec("INSERT INTO HtmlShop_Config (Name, Value) VALUES ('MsgSet5', '1|||订单已完成||||||') ON DUPLICATE KEY UPDATE Value=VALUES(Value)")
        Try
            ' Posting state 4 twice must raise Sold by the line's 2 only once and send one
            ' message, so the done-step work happens only on the change into state 4. MsgSet5 is
            ' on, with empty body and mail fields.
            site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "State", "state", "4")
            site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "State", "state", "4")
        Finally
            Db.Exec("DELETE FROM HtmlShop_Config WHERE Name='MsgSet5'")
        End Try
        ' The config row is already gone here. Only rows written during the posts are checked.
        Assert.Equal(2, CInt(Db.Exec("SELECT Sold FROM HtmlShop_Product WHERE pro_id=@p0", proId)))
        Assert.Equal(1L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Message WHERE owner=@p0", user)))
    End Sub

    <Fact>
    Public Sub GoodsSentBackEarnNoScore()
        Dim site = AdminTests.LoggedIn()
        Dim user = Member(0)
        Dim kept = Product(Unique("Kept"), 10, 0), back = Product(Unique("Back"), 10, 0)
        ' Both products earn 5 points per unit. The state-4 order gets a second line of 2 units
        ' inserted straight into the table, and its id is kept for the Drawback post.
        Db.Exec("UPDATE HtmlShop_Product SET Score=5 WHERE pro_id IN (@p0, @p1)", kept, back)
        Dim sid = Order(user, 4, kept, "Kept", 1, 10, 0, 0)
        Dim line = Db.Exec("INSERT INTO HtmlShop_OrderGoods (sid, ProID, ProNo, ProName, ProNum, YourPrice) VALUES (@p0, @p1, 'P2', 'Back', 2, 10)", sid, back)
        site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "Drawback", "goods", CStr(line))
        ' After the drawback, the view offers 5 points from the kept line (1 × 5), not 15 as
        ' counting the returned 2 × 5 would give. The Award post then raises the member's score
        ' from 0 to 5.
        Assert.Contains("会员积分 5<input type=""hidden"" name=""addscore"" value=""5"">", site.GetPage("/ViewOrder.aspx?sid=" & sid))
        site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "Award", "addscore", "5", "RecPoint", "0")
        Assert.Equal(5, CInt(Db.Exec("SELECT Score FROM HtmlShop_User WHERE username=@p0", user)))
    End Sub

    <Fact>
    Public Sub ACardOrderGetsUnsoldCards()
        Dim site = AdminTests.LoggedIn()
        Dim proId = Product(Unique("Card"), 3, 1)
        For Each no In {"C1", "C2", "C3"}
            ' Card numbers end in the product id so they stay unique across runs. All three start
            ' at state 0.
            Db.Exec("INSERT INTO HtmlShop_Card (ProID, CardNo, CardPass) VALUES (@p0, @p1, @p2)", proId, no & proId, "pw" & no)
        Next
        Dim sid = Order(Member(0), 2, proId, "Card", 2, 30, 0, 0)
        ' For a kind-1 product, the Stock action gives the order its 2 cards as "number password"
        ' pairs joined by <br>. It takes C1 and C2 in insertion order, marks them state 1 with the
        ' sid, and leaves C3 at state 0.
        Dim view = site.Post("/System_Save.aspx", "sid", sid, "HtmlShop_Action", "Stock")
        Assert.Contains("C1" & proId & " pwC1<br>C2" & proId & " pwC2", view)
        Assert.Equal(2L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Card WHERE ProID=@p0 AND state=1 AND sid=@p1", proId, sid)))
        Assert.Equal(1L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Card WHERE ProID=@p0 AND state=0", proId)))
    End Sub

    <Fact>
    Public Sub MakeCouponsAndDeleteOne()
        Dim site = AdminTests.LoggedIn()
        Assert.Contains("CouponList.Aspx", site.GetPage("/left.aspx"))
        ' IFNULL gives 0 on an empty table. Coupons made by the post are then the ones with a
        ' higher id.
        Dim last = CLng(Db.Exec("SELECT IFNULL(MAX(id), 0) FROM HtmlShop_Coupon"))
        ' Asks for 2 coupons of type 1 with discount 90. The page redirects to the coupon list.
        site.Post("/_System_Coupon.aspx", "saveaction", "save", "num", "2", "c_type", "1", "c_price", "0", "c_discount", "90", "c_date", "2030-12-31")
        Assert.Equal("/CouponList.Aspx", site.LastUrl)
        Dim first = CLng(Db.Exec("SELECT MIN(id) FROM HtmlShop_Coupon WHERE id>@p0 AND c_discount=90", last))
        Dim second = CLng(Db.Exec("SELECT MAX(id) FROM HtmlShop_Coupon WHERE id>@p0 AND c_discount=90", last))
        Assert.NotEqual(first, second)
        Dim secondNo = CStr(Db.Exec("SELECT c_no FROM HtmlShop_Coupon WHERE id=@p0", second))
        ' Deleting the first coupon by its id must remove only that row, and the returned list
        ' still shows the second one's number.
        Dim list = site.Post("/CouponList.Aspx", "Action", "Del", "SelectID", CStr(first))
        Assert.Contains(secondNo, list)
        Assert.Equal(0L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Coupon WHERE id=@p0", first)))
    End Sub
End Class
