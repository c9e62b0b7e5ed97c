Public Class _System_FunctionOrder
  Public HtmlShop_Host_Class_Object
  
  Private Response As System.Web.HttpResponse
  Private Request As System.Web.HttpRequest
  Private Application As System.Web.HttpApplicationState
  Private Server As System.Web.HttpServerUtility
  Private Session As System.Web.SessionState.HttpSessionState
  
  Private global_asax
  Private basepage
  Private HtmlShop_aspx
  Private HtmlShop_aspx_init
  Private conn
  Private recordSet
  
  Public Sub HtmlShop_InitIncludeFiles()
    
  End Sub
  
  Public Sub HtmlShop_UnloadIncludeFiles()
    
  End Sub
  
  ''' <summary>
  ''' Takes intNum of the product intProID from its stock; a negative intNum puts them back.
  ''' </summary>
  Public Function UpdateStock(ByRef intProID, ByRef intNum, ByRef strProNeedInfo)
    Dim cmd
    cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Product SET Stock=Stock-@num WHERE pro_id=@id", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@num", intNum)
    cmd.Parameters.AddWithValue("@id", intProID)
    UpdateStock = cmd.ExecuteNonQuery() = 1
  End Function
  
  ''' <summary>
  ''' Sends the goods of the order strGoods (its sid) that are not sent yet: takes them from stock,
  ''' gives the lines of card products their cards (ProSecret) and marks them sent.
  ''' </summary>
  Public Function UpdateOrderStock(ByRef strGoods)
    Dim row, cards, cmd
    For Each row In OrderGoods(strGoods).Rows
      If row("ProSendType") = 0 Then
        UpdateStock(row("ProID"), row("ProNum"), row("ProNeedInfo"))
        cards = ""
        If row("Kind") = 1 Then cards = GetCardPWD1(row("ProID"), row("ProNum"), strGoods)
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_OrderGoods SET ProSendType=1, ProSecret=@cards WHERE id=@id", HtmlShop_Host_Class_Object.conn)
        cmd.Parameters.AddWithValue("@cards", cards)
        cmd.Parameters.AddWithValue("@id", row("id"))
        cmd.ExecuteNonQuery()
      End If
    Next
  End Function
  
  ''' <summary>
  ''' Adds the counts of the order strGoods (its sid), less the lines drawn back, to its products' Sold.
  ''' </summary>
  Public Function UpdateOrderSold(ByRef strGoods)
    Dim cmd
    cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Product p JOIN (SELECT ProID, SUM(ProNum) AS n FROM HtmlShop_OrderGoods WHERE sid=@sid AND ProDrawBack=0 GROUP BY ProID) g ON g.ProID=p.pro_id SET p.Sold=p.Sold+g.n", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@sid", strGoods)
    UpdateOrderSold = cmd.ExecuteNonQuery()
  End Function
  
  ''' <summary>
  ''' Sets the sum the order strOrderNo asks for (PayAll) to sngCash and writes strOP in its log.
  ''' The schema keeps no score or point sums of an order, so intScore and intPoint are not stored.
  ''' </summary>
  Public Function UPorderPayAll(ByRef strOrderNo, ByRef sngCash, ByRef intScore, ByRef intPoint, ByRef strOP)
    Dim cmd
    cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Order SET PayAll=@pay, OrderLog=CONCAT(OrderLog, @log) WHERE sid=@sid", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@pay", sngCash)
    cmd.Parameters.AddWithValue("@log", Now() & " " & strOP & vbCrLf)
    cmd.Parameters.AddWithValue("@sid", strOrderNo)
    UPorderPayAll = cmd.ExecuteNonQuery() = 1
  End Function
  
  ''' <summary>
  ''' The award of an order, given once, from the host page's fields: goods (the ids of the order's
  ''' goods lines, separated by commas), username, AwardSet, Recommender and RecPoint. The buyer
  ''' gets the Score of the products times their counts (lines sent back earn nothing), and the Recommender (where there is one)
  ''' RecPoint points. False when the order was awarded before.
  ''' </summary>
  Public Function OrderSorePOP()
    Dim cmd, rs
    OrderSorePOP = False
    If HtmlShop_Host_Class_Object.AwardSet = 1 Then Exit Function
    cmd = New MySqlConnector.MySqlCommand("SELECT g.sid, SUM(IF(g.ProDrawBack=0, IFNULL(p.Score, 0) * g.ProNum, 0)) AS score FROM HtmlShop_OrderGoods g LEFT JOIN HtmlShop_Product p ON p.pro_id=g.ProID WHERE FIND_IN_SET(g.id, @ids) GROUP BY g.sid", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@ids", Replace(HtmlShop_Host_Class_Object.goods, " ", ""))
    rs = New System.Data.DataTable()
    rs.Load(cmd.ExecuteReader())
    If rs.Rows.Count = 0 Then Exit Function
    cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Order SET AwardSet=1 WHERE sid=@sid AND AwardSet=0", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@sid", rs.Rows(0)("sid"))
    OrderSorePOP = cmd.ExecuteNonQuery() = 1
    If OrderSorePOP Then
      AddAccount(HtmlShop_Host_Class_Object.username, 1, rs.Rows(0)("score"), "订单 " & rs.Rows(0)("sid") & " 奖励积分")
      If HtmlShop_Host_Class_Object.Recommender <> "" Then AddAccount(HtmlShop_Host_Class_Object.Recommender, 2, HtmlShop_Host_Class_Object.RecPoint, "推荐会员 " & HtmlShop_Host_Class_Object.username & " 的订单 " & rs.Rows(0)("sid") & " 奖励点数")
    End If
  End Function
  
  ''' <summary>
  ''' Draws back the goods lines strGoods (ids, separated by commas) not drawn back yet: sent ones
  ''' go back to stock, and where strUname is given their sum goes back to that member's deposit and
  ''' off the order's RealPay. Returns the sum of the lines.
  ''' </summary>
  Public Function OrderDrawback(ByRef strGoods, ByRef strUname)
    Dim row, cmd, rs
    cmd = New MySqlConnector.MySqlCommand("SELECT id, sid, ProID, ProNum, YourPrice, ProNeedInfo, ProSendType FROM HtmlShop_OrderGoods WHERE FIND_IN_SET(id, @ids) AND ProDrawBack=0", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@ids", Replace(strGoods, " ", ""))
    rs = New System.Data.DataTable()
    rs.Load(cmd.ExecuteReader())
    OrderDrawback = 0
    For Each row In rs.Rows
      If row("ProSendType") = 1 Then UpdateStock(row("ProID"), -row("ProNum"), row("ProNeedInfo"))
      cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_OrderGoods SET ProDrawBack=1 WHERE id=@id", HtmlShop_Host_Class_Object.conn)
      cmd.Parameters.AddWithValue("@id", row("id"))
      cmd.ExecuteNonQuery()
      If strUname <> "" Then
        AddAccount(strUname, 0, row("YourPrice") * row("ProNum"), "订单 " & row("sid") & " 退货退款")
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Order SET RealPay=RealPay-@sum WHERE sid=@sid", HtmlShop_Host_Class_Object.conn)
        cmd.Parameters.AddWithValue("@sum", row("YourPrice") * row("ProNum"))
        cmd.Parameters.AddWithValue("@sid", row("sid"))
        cmd.ExecuteNonQuery()
      End If
      OrderDrawback = OrderDrawback + row("YourPrice") * row("ProNum")
    Next
  End Function
  
  ''' <summary>
  ''' Cancels the order strEXorderNo (state 5): its sent goods not drawn back go back to stock, its
  ''' cards (those listed in strCardNo, all where it is "") are unsold again, and what was paid
  ''' (RealPay) goes back to the member's deposit.
  ''' </summary>
  Public Function OrderCancel(ByRef strCardNo, ByRef strEXorderNo)
    Dim row, cmd, rs
    For Each row In OrderGoods(strEXorderNo).Rows
      If row("ProSendType") = 1 And row("ProDrawBack") = 0 Then UpdateStock(row("ProID"), -row("ProNum"), row("ProNeedInfo"))
    Next
    cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_OrderGoods SET ProSendType=0, ProSecret='' WHERE sid=@sid; " & _
      "UPDATE HtmlShop_Card SET state=0, sid='' WHERE sid=@sid AND (@cards='' OR FIND_IN_SET(CardNo, @cards))", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@sid", strEXorderNo)
    cmd.Parameters.AddWithValue("@cards", strCardNo)
    cmd.ExecuteNonQuery()
    cmd = New MySqlConnector.MySqlCommand("SELECT username, RealPay FROM HtmlShop_Order WHERE sid=@sid", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@sid", strEXorderNo)
    rs = New System.Data.DataTable()
    rs.Load(cmd.ExecuteReader())
    If rs.Rows(0)("RealPay") > 0 Then AddAccount(rs.Rows(0)("username"), 0, rs.Rows(0)("RealPay"), "订单 " & strEXorderNo & " 取消退款")
    cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Order SET state=5, RealPay=0 WHERE sid=@sid", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@sid", strEXorderNo)
    OrderCancel = cmd.ExecuteNonQuery() = 1
  End Function
  
  ''' <summary>
  ''' Gives the order strOrderNo intProNum unsold cards of the product intProID (fewer where fewer
  ''' are left); returns them as GetCardPWD2 does, one a line.
  ''' </summary>
  Public Function GetCardPWD1(ByRef intProID, ByRef intProNum, ByRef strOrderNo)
    Dim row, cmd, rs
    cmd = New MySqlConnector.MySqlCommand("SELECT CardNo FROM HtmlShop_Card WHERE ProID=@id AND state=0 ORDER BY cid LIMIT @num", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@id", intProID)
    cmd.Parameters.AddWithValue("@num", intProNum)
    rs = New System.Data.DataTable()
    rs.Load(cmd.ExecuteReader())
    GetCardPWD1 = ""
    For Each row In rs.Rows
      GetCardPWD1 = GetCardPWD1 & GetCardPWD2(intProID, row("CardNo"), strOrderNo)
    Next
  End Function
  
  ''' <summary>
  ''' Gives the order strOrderNo the unsold card strCardNo of the product intProID; returns
  ''' "card number password" and a line break, or "" where there is no such card.
  ''' </summary>
  Public Function GetCardPWD2(ByRef intProID, ByRef strCardNo, ByRef strOrderNo)
    Dim cmd
    cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Card SET state=1, sid=@sid WHERE ProID=@id AND CardNo=@no AND state=0 LIMIT 1", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@sid", strOrderNo)
    cmd.Parameters.AddWithValue("@id", intProID)
    cmd.Parameters.AddWithValue("@no", strCardNo)
    GetCardPWD2 = ""
    If cmd.ExecuteNonQuery() = 1 Then
      cmd = New MySqlConnector.MySqlCommand("SELECT CardPass FROM HtmlShop_Card WHERE ProID=@id AND CardNo=@no AND sid=@sid", HtmlShop_Host_Class_Object.conn)
      cmd.Parameters.AddWithValue("@sid", strOrderNo)
      cmd.Parameters.AddWithValue("@id", intProID)
      cmd.Parameters.AddWithValue("@no", strCardNo)
      GetCardPWD2 = strCardNo & " " & cmd.ExecuteScalar() & vbCrLf
    End If
  End Function
  
  ''' <summary>
  ''' The goods lines of the order strOrderNo with their products' Kind (0 where the product is gone).
  ''' </summary>
  Private Function OrderGoods(strOrderNo)
    Dim cmd
    cmd = New MySqlConnector.MySqlCommand("SELECT g.id, g.ProID, g.ProNum, g.ProNeedInfo, g.ProSendType, g.ProDrawBack, IFNULL(p.Kind, 0) AS Kind FROM HtmlShop_OrderGoods g LEFT JOIN HtmlShop_Product p ON p.pro_id=g.ProID WHERE g.sid=@sid", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@sid", strOrderNo)
    OrderGoods = New System.Data.DataTable()
    OrderGoods.Load(cmd.ExecuteReader())
  End Function
  
  ''' <summary>
  ''' Puts sngAmount into the member's account intType (0 deposit, 1 score, 2 points) and writes it
  ''' in the account log.
  ''' </summary>
  Private Sub AddAccount(strUname, intType, sngAmount, strRemark)
    Dim cmd, field
    field = Split("Deposit,Score,Point", ",")(intType)
    cmd = New MySqlConnector.MySqlCommand(CStr("UPDATE HtmlShop_User SET " & field & "=" & field & "+@amount WHERE username=@name; " & _
      "INSERT INTO HtmlShop_InOut (owner, mtype, InAmount, remark) VALUES (@name, @type, @amount, @remark)"), HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@amount", sngAmount)
    cmd.Parameters.AddWithValue("@name", strUname)
    cmd.Parameters.AddWithValue("@type", intType)
    cmd.Parameters.AddWithValue("@remark", strRemark)
    cmd.ExecuteNonQuery()
  End Sub
  
  ''' <summary>
  ''' Must be created during a web request, because outside one HttpContext.Current is Nothing and
  ''' this throws.
  ''' </summary>
  Sub New()
    Response = System.Web.HttpContext.Current.Response
    Request = System.Web.HttpContext.Current.Request
    Application = System.Web.HttpContext.Current.Application
    Server = System.Web.HttpContext.Current.Server
    ' Session is Nothing when the current handler has session state disabled.
    Session = System.Web.HttpContext.Current.Session
  End Sub
  
End Class
