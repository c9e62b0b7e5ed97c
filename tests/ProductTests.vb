''' <summary>Categories, brands, products, cards and recharge cards, through the admin pages.</summary>
Public Class ProductTests
    Private Shared Function Unique() As String
        ' The suffix is the last nine digits of the tick count as text; tests prepend their own
        ' letters. Two calls within one tick return the same value.
        Return CStr(DateTime.Now.Ticks Mod 1000000000)
    End Function

    ''' <summary>Adds a category through the category form; gives back its classid.</summary>
    Private Shared Function AddCategory(site As Site, name As String, parentId As Long) As Long
        ' The lookup finds the new row by name alone, so each test builds names from a fresh
        ' suffix. ClassSeo is posted empty, which leaves the SEO folder to the page.
        Assert.Contains("已保存", site.Post("/System.SaveCategory.aspx", "HtmlShop_Action", "Add", "ClassName", name, "ClassSeo", "", "ParentID", CStr(parentId)))
        Return CLng(Db.Exec("SELECT classid FROM HtmlShop_Class WHERE ClassName=@p0", name))
    End Function

    ''' <summary>Posts the product form with the given number and name (and extra fields).</summary>
    Private Shared Function SaveProduct(site As Site, action As String, classId As Long, proNo As String, name As String, ParamArray more() As String) As String
        ' The base fields fix the grade prices at 120, 100, 90 and 80, stock 5 and kind 0. Extra
        ' name/value pairs are appended after them, which is how callers add id, Hide, NeedInfo or
        ' Kind.
        Dim fields As New List(Of String) From {"HtmlShop_Action", action, "classid", CStr(classId), "ProNo", proNo, "ProName", name, "Price0", "120", "Price1", "100", "Price2", "90", "Price3", "80", "Stock", "5", "Kind", "0"}
        fields.AddRange(more)
        ' Post takes the fields as one flat array in name, value, name, value order.
        Return site.Post("/System_SaveProduct.aspx", fields.ToArray())
    End Function

    <Fact>
    Public Sub CategoryAddedUnderAnotherShowsInTheTree()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim parent = AddCategory(site, "数码" & n, 0)
        Dim child = AddCategory(site, "手机" & n, parent)
        Dim tree = site.GetPage("/Category.aspx")
        ' In the tree, the child's "├ " row must come after its parent's row.
        Assert.True(tree.IndexOf("├ 手机" & n) > tree.IndexOf(">数码" & n & "<"))
        ' ParentStr lists ancestor ids from root 0 downward, so a child of a top category reads
        ' "0,parent".
        Assert.Equal("0," & parent, Db.Exec("SELECT ParentStr FROM HtmlShop_Class WHERE classid=@p0", child))
        ' The settings have ClassSeoISPY on: the SEO folder is the pinyin initials of the name.
        Assert.Equal("sj" & n, Db.Exec("SELECT ClassSeo FROM HtmlShop_Class WHERE classid=@p0", child))
        ' Saving the category also makes its folder under the web root's class directory, two
        ' levels above the test binaries.
        Assert.True(IO.Directory.Exists(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "HtmlShop", "src", "class", "sj" & n)))
        Assert.Contains("Category.aspx", site.GetPage("/left.aspx"))
    End Sub

    <Fact>
    Public Sub MovingACategoryTakesItsSubcategoriesAndRefusesALoop()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim a = AddCategory(site, "A" & n, 0)
        Dim b = AddCategory(site, "B" & n, a)
        Dim c = AddCategory(site, "C" & n, b)
        ' C sits below B, which sits below A. Putting A under C would make a loop, so it is
        ' refused.
        Assert.Contains("不能把分类移到", site.Post("/System.SaveCategory.aspx", "HtmlShop_Action", "Modify", "categoryid", CStr(a), "ClassName", "A" & n, "ParentID", CStr(c)))
        ' Moving B to the top carries C along. C's ParentStr is rebuilt as "0,b" and its Depth
        ' becomes 1, one level below a top category.
        site.Post("/System.SaveCategory.aspx", "HtmlShop_Action", "Modify", "categoryid", CStr(b), "ClassName", "B" & n, "ParentID", "0")
        Assert.Equal("0," & b, Db.Exec("SELECT ParentStr FROM HtmlShop_Class WHERE classid=@p0", c))
        Assert.Equal(1, CInt(Db.Exec("SELECT Depth FROM HtmlShop_Class WHERE classid=@p0", c)))
    End Sub

    <Fact>
    Public Sub CategoryWithSubcategoriesIsNotDeleted()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim a = AddCategory(site, "D" & n, 0)
        Dim b = AddCategory(site, "E" & n, a)
        ' A category that still has a subcategory is refused. Its leaf child can be deleted, after
        ' which the lookup returns Nothing.
        Assert.Contains("不能删除", site.Post("/System.SaveCategory.aspx", "HtmlShop_Action", "Del", "categoryid", CStr(a)))
        Assert.Contains("已删除", site.Post("/System.SaveCategory.aspx", "HtmlShop_Action", "Del", "categoryid", CStr(b)))
        Assert.Null(Db.Exec("SELECT classid FROM HtmlShop_Class WHERE classid=@p0", b))
    End Sub

    <Fact>
    Public Sub BrandIsAddedToTheList()
        Dim site = AdminTests.LoggedIn()
        Dim name = "品牌" & Unique()
        ' The saved brand shows in the returned list as an input value and keeps follows 3. An
        ' empty name is refused with a message.
        Assert.Contains("value=""" & name & """", site.Post("/_System_BrandAdd.aspx", "HtmlShop_Action", "Add", "MarkName", name, "follows", "3"))
        Assert.Equal(3, CInt(Db.Exec("SELECT follows FROM HtmlShop_Mark WHERE MarkName=@p0", name)))
        Assert.Contains("请填写品牌名称", site.Post("/_System_BrandAdd.aspx", "HtmlShop_Action", "Add", "MarkName", "", "follows", "0"))
    End Sub

    <Fact>
    Public Sub ProductAddedIsFoundBySearch()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim parent = AddCategory(site, "家电" & n, 0)
        Dim child = AddCategory(site, "电视" & n, parent)
        ' The add form must offer the product number field. The product is then saved into the
        ' child category.
        Assert.Contains("name=""ProNo""", site.GetPage("/ProductAdd.aspx"))
        Assert.Contains("已保存", SaveProduct(site, "Add", child, "TV" & n, "电视机" & n))
        ' A category's search and count take in its subcategories.
        Dim found = site.GetPage("/ASPXCode_ProductList.aspx?namekey=" & Uri.EscapeDataString("电视机" & n) & "&classid=" & parent)
        Assert.Contains(">TV" & n & "<", found)
        ' Searching by the exact product number finds it. A key with one extra character must not,
        ' since the number does not contain it.
        Assert.Contains(">TV" & n & "<", site.GetPage("/ASPXCode_ProductList.aspx?pronokey=TV" & n))
        Assert.DoesNotContain(">TV" & n & "<", site.GetPage("/ASPXCode_ProductList.aspx?pronokey=TV" & n & "x"))
        ' ProNum of the parent counts the product saved in its child.
        Assert.Equal(1, CInt(Db.Exec("SELECT ProNum FROM HtmlShop_Class WHERE classid=@p0", parent)))
    End Sub

    <Fact>
    Public Sub DuplicateProductNumberIsRefused()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim cls = AddCategory(site, "图书" & n, 0)
        SaveProduct(site, "Add", cls, "BK" & n, "书" & n)
        ' A second product with the same ProNo is refused, and the message names the product that
        ' already has it. Only one row exists afterwards.
        Assert.Contains("已被商品", SaveProduct(site, "Add", cls, "BK" & n, "另一本书" & n))
        Assert.Equal(1L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Product WHERE ProNo=@p0", "BK" & n)))
    End Sub

    <Fact>
    Public Sub ProductEditChangesTheProduct()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim cls = AddCategory(site, "服装" & n, 0)
        SaveProduct(site, "Add", cls, "CL" & n, "衬衫" & n)
        Dim id = CLng(Db.Exec("SELECT pro_id FROM HtmlShop_Product WHERE ProNo=@p0", "CL" & n))
        ' The edit form is filled from the saved row. The Modify post adds id, Hide 1 and NeedInfo
        ' as extra fields, and all of them must reach the row and show again in the form.
        Dim form = site.GetPage("/_System_ProductEdit.aspx?id=" & id)
        Assert.Contains("value=""衬衫" & n & """", form)
        Assert.Contains("已保存", SaveProduct(site, "Modify", cls, "CL" & n, "长袖衬衫" & n, "id", CStr(id), "Hide", "1", "NeedInfo", "尺码"))
        Assert.Equal("长袖衬衫" & n, Db.Exec("SELECT ProName FROM HtmlShop_Product WHERE pro_id=@p0", id))
        Assert.Equal(1, CInt(Db.Exec("SELECT Hide FROM HtmlShop_Product WHERE pro_id=@p0", id)))
        Assert.Contains(">尺码</textarea>", site.GetPage("/_System_ProductEdit.aspx?id=" & id))
    End Sub

    <Fact>
    Public Sub GradePricesAreWorkedOutFromTheDefaultPrice()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim cls = AddCategory(site, "礼品" & n, 0)
        ' The shipped settings: PriceShow0 1 and the default price PriceNo0 1 (posted as 100).
        Dim grade = Db.Exec("INSERT INTO HtmlShop_Grade (GradeName, Discount, PriceShow) VALUES (@p0, 70, 3)", "G" & n)
        Dim discount As Object
        Try
            SaveProduct(site, "Add", cls, "GP" & n, "礼盒" & n)
            ' The last grade that sees Price3: this one unless another was added meanwhile.
            discount = Db.Exec("SELECT Discount FROM HtmlShop_Grade WHERE PriceShow=3 ORDER BY id DESC LIMIT 1")
        Finally
            Db.Exec("DELETE FROM HtmlShop_Grade WHERE id=@p0", grade)
        End Try
        ' Price3 is worked out from the default price and the discount, not taken from the posted
        ' 80. Here 100 × 70 / 100 = 70, equal to the discount itself because the default price is
        ' 100. Price1 keeps its posted 100.
        Assert.Equal(CDec(discount), CDec(Db.Exec("SELECT Price3 FROM HtmlShop_Product WHERE ProNo=@p0", "GP" & n)))
        Assert.Equal(100D, CDec(Db.Exec("SELECT Price1 FROM HtmlShop_Product WHERE ProNo=@p0", "GP" & n)))
    End Sub

    <Fact>
    Public Sub ProductListMovesAndDeletesTheSelected()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim a = AddCategory(site, "甲" & n, 0)
        Dim b = AddCategory(site, "乙" & n, 0)
        SaveProduct(site, "Add", a, "MV" & n, "移动" & n)
        Dim id = CLng(Db.Exec("SELECT pro_id FROM HtmlShop_Product WHERE ProNo=@p0", "MV" & n))
        ' Move takes the selected id and the target OPclassid. The product's classid changes and
        ' b's ProNum rises to 1. Del with the same id then removes the row.
        site.Post("/ASPXCode_ProductList.aspx", "HtmlShop_Action", "Move", "SelectID", CStr(id), "OPclassid", CStr(b))
        Assert.Equal(b, CLng(Db.Exec("SELECT classid FROM HtmlShop_Product WHERE pro_id=@p0", id)))
        Assert.Equal(1, CInt(Db.Exec("SELECT ProNum FROM HtmlShop_Class WHERE classid=@p0", b)))
        site.Post("/ASPXCode_ProductList.aspx", "HtmlShop_Action", "Del", "SelectID", CStr(id))
        Assert.Null(Db.Exec("SELECT pro_id FROM HtmlShop_Product WHERE pro_id=@p0", id))
    End Sub

    <Fact>
    Public Sub CardsAddedInABatchMakeTheStock()
        Dim site = AdminTests.LoggedIn()
        Dim n = Unique()
        Dim cls = AddCategory(site, "点卡" & n, 0)
        SaveProduct(site, "Add", cls, "CD" & n, "游戏卡" & n, "Kind", "1", "NeedInfo", "游戏账号")
        Dim id = CLng(Db.Exec("SELECT pro_id FROM HtmlShop_Product WHERE ProNo=@p0", "CD" & n))
        ' Cards come one per line, with number and password split by the FenGe separator. The
        ' blank line is skipped, so the text gives 3 cards.
        Assert.Contains("已添加 3 张点卡", site.Post("/_System_CardBat.aspx", "HtmlShop_Action", "Add", "ProID", CStr(id), "FenGe", ",", "Cards", "A" & n & ",p1" & vbCrLf & "B" & n & ",p2" & vbCrLf & vbCrLf & "C" & n & ",p3"))
        Dim stock = site.GetPage("/_System_FromCard.aspx?pid=" & id)
        ' The stock page counts 3 cards and shows the NeedInfo label. The product's Stock is set
        ' to that same count.
        Assert.Contains("<b>3</b> 张", stock)
        Assert.Contains("游戏账号", stock)
        Assert.Equal(3, CInt(Db.Exec("SELECT Stock FROM HtmlShop_Product WHERE pro_id=@p0", id)))
        ' searchkey filters the card list by number, so B's password p2 shows and A's p1 does not.
        Dim list = site.GetPage("/_System_CardBat.aspx?pid=" & id & "&searchkey=B" & n)
        Assert.Contains(">p2<", list)
        Assert.DoesNotContain(">p1<", list)
        Dim cid = CLng(Db.Exec("SELECT cid FROM HtmlShop_Card WHERE CardNo=@p0", "B" & n))
        ' B is marked state 1 and A is deleted, leaving C alone counted. Cards at state 1 do not
        ' count toward the stock.
        site.Post("/_System_CardEdit.aspx", "HtmlShop_Action", "Modify", "cid", CStr(cid), "CardNo", "B" & n, "CardPass", "p2", "state", "1")
        site.Post("/_System_CardBat.aspx", "HtmlShop_Action", "Del", "cid", CStr(Db.Exec("SELECT cid FROM HtmlShop_Card WHERE CardNo=@p0", "A" & n)))
        Assert.Contains("<b>1</b> 张", site.GetPage("/_System_FromCard.aspx?pid=" & id))
    End Sub

    <Fact>
    Public Sub RechargeCardsAreMadeInABatch()
        Dim site = AdminTests.LoggedIn()
        Dim key = "R" & Unique()
        ' Five cards of 50 each, with numbers starting with the KeyID. The check wants five
        ' distinct numbers and 8-character passwords.
        Assert.Contains("已生成 5 张充值卡", site.Post("/__System_ChargeCard.aspx", "HtmlShop_Action", "Add", "Num", "5", "ChargeMoney", "50", "KeyID", key))
        Assert.Equal(5L, CLng(Db.Exec("SELECT COUNT(DISTINCT ChargeNo) FROM HtmlShop_ChargeCard WHERE ChargeNo LIKE @p0 AND ChargeMoney=50 AND LENGTH(ChargePass)=8", key & "%")))
        ' Filtering on state=0 with the key lists the new cards.
        Assert.Contains(">" & key, site.GetPage("/__System_ChargeCard.aspx?state=0&searchkey=" & key))
        ' A money value of 0 is refused. Deleting by one cid reports one card removed.
        Assert.Contains("须大于0", site.Post("/__System_ChargeCard.aspx", "HtmlShop_Action", "Add", "Num", "5", "ChargeMoney", "0", "KeyID", key))
        Dim cid = Db.Exec("SELECT cid FROM HtmlShop_ChargeCard WHERE ChargeNo LIKE @p0 ORDER BY cid LIMIT 1", key & "%")
        Assert.Contains("已删除 1 张充值卡", site.Post("/__System_ChargeCard.aspx", "HtmlShop_Action", "Del", "cid", CStr(cid)))
    End Sub
End Class
