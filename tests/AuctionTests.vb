''' <summary>The auctions: adding one for a product, its dates, and closing it after the bids.</summary>
Public Class AuctionTests
    ''' <summary>A new product (the products pages are another part); gives its pro_id.</summary>
    Private Shared Function NewProduct(name As String) As Long
        ' Db.Exec returns LastInsertedId for an INSERT, so this gives the new product's id; ProNo
        ' is "no" plus the name, which the add page's product list is checked against.
        Return CLng(Db.Exec("INSERT INTO HtmlShop_Product (ProNo, ProName, Stock) VALUES (@p0, @p1, 3)", "no" & name, name))
    End Function

    ''' <summary>The fields of the auction form at url, as it offers them, with the given changes.</summary>
    Private Shared Function AuctionForm(site As Site, url As String, ParamArray changes() As String) As String()
        Dim fields As New Dictionary(Of String, String)
        ' Reads every name and value pair on the page; when a name repeats, the later value
        ' overwrites the earlier one in the dictionary.
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(site.GetPage(url), "name=""(\w+)"" value=""([^""]*)""")
            fields(m.Groups(1).Value) = Net.WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        ' changes must hold name, value pairs, hence the step of two; a change overrides the
        ' page's value or adds a field the page lacks.
        For i = 0 To changes.Length - 1 Step 2
            fields(changes(i)) = changes(i + 1)
        Next
        ' Flattens the dictionary back into the alternating name, value array that Site.Post
        ' takes.
        Return fields.SelectMany(Function(f) {f.Key, f.Value}).ToArray()
    End Function

    <Fact>
    Public Sub AddAnAuctionForAProductAndFindItInTheList()
        Dim site = AdminTests.LoggedIn()
        Dim name = "auc" & DateTime.Now.Ticks Mod 100000000
        Dim pid = NewProduct(name)
        Assert.Contains("System_AuctionAdd.aspx", site.GetPage("/left.aspx"))
        ' The add page lists each product as an option whose value is its pro_id and whose text is
        ' ProNo, a space, then ProName; with pid given, the page shows that product's name.
        Assert.Contains("value=""" & pid & """>no" & name & " " & name & "<", site.GetPage("/System_AuctionAdd.aspx"))
        Assert.Contains("商品：" & name, site.GetPage("/System_AuctionAdd.aspx?pid=" & pid))
        ' Saving redirects to the auction list, where the row shows the SN, the product name, the
        ' start price to two decimals (100 becomes 100.00) and the in-progress state.
        Dim list = site.Post("/System_SaveAuction.aspx", AuctionForm(site, "/System_AuctionAdd.aspx?pid=" & pid, "SN", "SN" & name, "PriceStart", "100"))
        Assert.Equal("/AuctionList.aspx", site.LastUrl)
        Assert.Matches("<td>SN" & name & "</td><td>" & name & "</td><td>100.00</td>.*进行中", list)
    End Sub

    <Fact>
    Public Sub AnEndBeforeTheStartIsRefused()
        Dim site = AdminTests.LoggedIn()
        Dim name = "auc" & DateTime.Now.Ticks Mod 100000000
        Dim pid = NewProduct(name)
        ' The end is one day before the start; the save must report the error and insert no
        ' auction with this SN.
        Assert.Contains("结束时间不能早于开始时间", site.Post("/System_SaveAuction.aspx", AuctionForm(site, "/System_AuctionAdd.aspx?pid=" & pid, "SN", "SN" & name, "StartDate", "2030-05-02 10:00:00", "EndDate", "2030-05-01 10:00:00")))
        Assert.Equal(0L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Auction WHERE SN=@p0", "SN" & name)))
    End Sub

    <Fact>
    Public Sub AfterTheBidsAndTheEndUpdateAuctionMakesTheWinnersOrder()
        Dim site = AdminTests.LoggedIn()
        Dim name = "auc" & DateTime.Now.Ticks Mod 100000000
        Dim pid = NewProduct(name)
        ' Starts two days ago and ended a minute ago, so the auction is already over when
        ' UpdateAuction runs.
        site.Post("/System_SaveAuction.aspx", AuctionForm(site, "/System_AuctionAdd.aspx?pid=" & pid, "SN", "SN" & name, "StartDate", DateTime.Now.AddDays(-2).ToString("yyyy-MM-dd HH:mm:ss"), "EndDate", DateTime.Now.AddMinutes(-1).ToString("yyyy-MM-dd HH:mm:ss")))
        Dim aid = CLng(Db.Exec("SELECT aid FROM HtmlShop_Auction WHERE SN=@p0", "SN" & name))
        ' Three bids from two bidders: the highest, 130 by the b bidder, must win even though a's
        ' 120 bid is the last one inserted.
        Db.Exec("INSERT INTO HtmlShop_AuctionRec (aid, username, Price) VALUES (@p0, @p1, 110), (@p0, @p2, 130), (@p0, @p1, 120)", aid, "a" & name, "b" & name)
        Assert.Contains("<td>b" & name & "</td><td>130.00</td>", site.GetPage("/UpdateAuction.aspx"))
        ' Running the update again must not add a second order; the COUNT(*) below checks for
        ' exactly one.
        site.GetPage("/UpdateAuction.aspx")
        Assert.Equal("b" & name & " 130.00 1", Db.Exec("SELECT CONCAT(MAX(username), ' ', MAX(SumPay), ' ', COUNT(*)) FROM HtmlShop_Order WHERE aid=@p0", aid))
        ' The order's goods line is the auctioned product at the winning price, quantity 1.
        Assert.Equal(pid & " 130.00 1", Db.Exec("SELECT CONCAT(g.ProID, ' ', g.YourPrice, ' ', g.ProNum) FROM HtmlShop_OrderGoods g JOIN HtmlShop_Order o ON o.sid=g.sid WHERE o.aid=@p0", aid))
        ' The auction is marked closed with state 1.
        Assert.Equal(1, CInt(Db.Exec("SELECT state FROM HtmlShop_Auction WHERE aid=@p0", aid)))
    End Sub
End Class
