''' <summary>
''' Members, grades, accounts and messages. Members register on the storefront, so the tests put
''' them into the database themselves.
''' </summary>
Public Class MemberTests
    ''' <summary>
    ''' Uses the last nine digits of the ticks so names stay apart across runs on the shared
    ''' database.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & DateTime.Now.Ticks Mod 1000000000
    End Function

    ''' <summary>
    ''' Returns the new userid as a string, since the tests post it as a form value and build it
    ''' into URLs.
    ''' </summary>
    Private Shared Function AddMember(name As String, Optional realName As String = "", Optional email As String = "") As String
        Return CStr(Db.Exec("INSERT INTO HtmlShop_User (username, RealName, email) VALUES (@p0, @p1, @p2)", name, realName, email))
    End Function

    <Fact>
    Public Sub SearchMembersByNameRealNameAndEmail()
        Dim site = AdminTests.LoggedIn()
        Dim menu = site.GetPage("/left.aspx")
        For Each page In {"_System_User.aspx", "GradeAdd.aspx", "_System_InOut.aspx", "UserMessage.aspx", "MessageSet.aspx"}
            Assert.Contains("href=""" & page & """", menu)
        Next
        Dim name = Unique("m")
        AddMember(name, "张" & name, name & "@example.com")
        AddMember(name & "b", "李" & name, "b" & name & "@example.com")
        ' namekey matches part of a name, so both name and the name plus "b" are found.
        Dim found = site.GetPage("/_System_User.aspx?namekey=" & name)
        Assert.Contains(">" & name & "<", found)
        Assert.Contains(">" & name & "b<", found)
        ' The real name is escaped because it holds a Chinese character; only the first member has
        ' this real name.
        found = site.GetPage("/_System_User.aspx?realkey=" & Uri.EscapeDataString("张" & name))
        Assert.Contains(">" & name & "<", found)
        Assert.DoesNotContain(">" & name & "b<", found)
        ' "b" followed by the name occurs only in the second member's email, so the first is not
        ' listed.
        found = site.GetPage("/_System_User.aspx?emailkey=b" & name)
        Assert.Contains(">" & name & "b<", found)
        Assert.DoesNotContain(">" & name & "<", found)
    End Sub

    <Fact>
    Public Sub EditAndSaveAMember()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("e")
        Dim id = AddMember(name)
        Assert.Contains("会员资料：" & name, site.GetPage("/_System_UserOperational.aspx?userid=" & id))
        ' Saving redirects back to the member page, which shows the saved address and the private
        ' note.
        Dim page = site.Post("/_System_SaveUser.aspx", "HtmlShop_Action", "Save", "userid", id, "password", "abc", "RealName", "王五", "email", "w5@example.com", "UserIM", "QQ 12345",
            "Dname", "王五", "Dprovince", "浙江", "Dcity", "杭州", "Daddress", "文三路1号", "Dpostcode", "310000", "Dtel", "0571-88888888", "UserPrivate", "老客户，优先发货")
        Assert.Equal("/_System_UserOperational.aspx", site.LastUrl)
        Assert.Contains("value=""文三路1号""", page)
        Assert.Contains("老客户，优先发货</textarea>", page)
        ' The password is stored as the MD5 hex digest of "abc", the same digest IncludeTests
        ' expects.
        Assert.Equal("9098b617171e5464c43a69093fed6963", Db.Exec("SELECT password FROM HtmlShop_User WHERE userid=@p0", id))
    End Sub

    <Fact>
    Public Sub RaiseTheGradeOfSeveralMembers()
        Dim site = AdminTests.LoggedIn()
        Dim grade = Unique("金卡")
        Assert.Contains("value=""" & grade & """", site.Post("/GradeAdd.aspx", "HtmlShop_Action", "Add", "GradeName", grade, "Discount", "90", "PriceShow", "2"))
        ' A grade name that already exists is refused.
        Assert.Contains("已存在", site.Post("/GradeAdd.aspx", "HtmlShop_Action", "Add", "GradeName", grade, "Discount", "80", "PriceShow", "2"))
        Dim gradeId = CStr(Db.Exec("SELECT id FROM HtmlShop_Grade WHERE GradeName=@p0", grade))
        Dim name = Unique("g")
        Dim a = AddMember(name & "a"), b = AddMember(name & "b"), c = AddMember(name & "c")
        ' Posting the checked ids without an action shows a page listing the selected members.
        Assert.Contains(name & "b", site.Post("/_System_UserBat.aspx", "checkbox", a, "checkbox", b))
        ' The Grade action takes the ids joined by commas and reports two changed; member c keeps
        ' its grade.
        Assert.Contains("2 个会员的等级已修改", site.Post("/_System_UserBat.aspx", "checkbox", a & "," & b, "HtmlShop_Action", "Grade", "grade", gradeId))
        ' Filtering by name and grade lists only a and b, with the grade name shown in their rows.
        Dim list = site.GetPage("/_System_User.aspx?namekey=" & name & "&grade=" & gradeId)
        Assert.Contains(">" & name & "a<", list)
        Assert.Contains(">" & name & "b<", list)
        Assert.DoesNotContain(">" & name & "c<", list)
        Assert.Contains(">" & grade & "<", list)
    End Sub

    <Fact>
    Public Sub AdjustADepositAndSeeTheLogAndSums()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("d")
        Dim id = AddMember(name)
        ' 100 in and 30 taken off leave a deposit of 70; kind 1 is logged as bank remittance and
        ' kind 3 as a deduction, with totals shown to two decimals.
        site.Post("/_System_SaveAdjustment.aspx", "HtmlShop_Action", "In", "userid", id, "InAmount", "100", "InKind", "1", "InShow", "汇款到账")
        site.Post("/_System_SaveAdjustment.aspx", "HtmlShop_Action", "Reduce", "userid", id, "ReduceAmount", "30", "ReduceKind", "3", "ReduceShow", "补扣运费")
        Assert.Equal(70D, CDec(Db.Exec("SELECT Deposit FROM HtmlShop_User WHERE userid=@p0", id)))
        Dim log = site.GetPage("/_System_InOut.aspx?owner=" & name)
        Assert.Contains("<td>银行汇款</td><td>汇款到账</td>", log)
        Assert.Contains("<td>扣款</td><td>补扣运费</td>", log)
        Assert.Contains("收入 <b>100.00</b> 支出 <b>30.00</b>", log)
    End Sub

    <Fact>
    Public Sub ADepositCannotGoBelowZero()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("z")
        Dim id = AddMember(name)
        ' Taking 5 from a deposit of 0 is refused; the deposit stays 0 and no log row is written.
        Assert.Contains("余额不足", site.Post("/_System_SaveAdjustment.aspx", "HtmlShop_Action", "Out", "userid", id, "OutAmount", "5", "OutShow", "提现"))
        Assert.Equal(0D, CDec(Db.Exec("SELECT Deposit FROM HtmlShop_User WHERE userid=@p0", id)))
        Assert.Equal(0L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_InOut WHERE owner=@p0", name)))
    End Sub

    <Fact>
    Public Sub ReplyToAMessageAndSeeItInReplyView()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("r")
        AddMember(name)
        Dim id = CStr(Db.Exec("INSERT INTO HtmlShop_Message (owner, mtype, title, content) VALUES (@p0, 1, @p1, @p2)", name, "发货时间", "什么时候发货？"))
        Assert.Contains("ReplyMessage.aspx?reviewid=" & id, site.GetPage("/UserMessage.aspx?owner=" & name))
        Assert.Contains("什么时候发货？", site.GetPage("/ReplyMessage.aspx?reviewid=" & id))
        ' The setting's fields are separated by "|||", the first being the on flag, then subject
        ' and body, as the MsgSet7 check below shows.
        Db.Exec("INSERT INTO HtmlShop_Config (Name, Value) VALUES ('MsgSet9', '1|||{$UserName}，您的留言有回复||||||') ON DUPLICATE KEY UPDATE Value=VALUES(Value)")
        Try
            ' Replying redirects to ReplyView with question and answer; the original keeps its
            ' owner, and one automatic message with the name filled in is sent.
            Dim view = site.Post("/ReplyMessage.aspx", "HtmlShop_Action", "Reply", "reviewid", id, "title", "回复：发货时间", "content", "明天发货。")
            Assert.Equal("/ReplyView.aspx", site.LastUrl)
            Assert.Contains("什么时候发货？", view)
            Assert.Contains("明天发货。", view)
            Assert.Equal(name, Db.Exec("SELECT owner FROM HtmlShop_Message WHERE reviewid=@p0", id))
            Assert.Equal(1L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Message WHERE owner=@p0 AND title=@p1", name, name & "，您的留言有回复")))
        Finally
            Db.Exec("DELETE FROM HtmlShop_Config WHERE Name='MsgSet9'")
        End Try
    End Sub

    <Fact>
    Public Sub TurnAnAutomaticMessageOffAndOn()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("a")
        Dim id = AddMember(name)
        site.Post("/MessageSet.aspx", "HtmlShop_Action", "Save", "MsgID", "7", "MsgONOFF", "1", "MsgSubject", "{$UserName}，您的账户有变动", "tempMsg", "变动如下：")
        Assert.Contains("value=""{$UserName}，您的账户有变动""", site.GetPage("/MessageEdit.aspx?MsgID=7"))
        ' MsgID 11 is refused as an invalid message number.
        Assert.Contains("消息编号错误", site.Post("/MessageSet.aspx", "HtmlShop_Action", "ONOFF", "MsgID", "11", "MsgONOFF", "1"))

        site.Post("/MessageSet.aspx", "HtmlShop_Action", "ONOFF", "MsgID", "7", "MsgONOFF", "0")
        ' Turning message 7 off changes only the leading flag, keeping subject and body.
        Assert.Equal("0|||{$UserName}，您的账户有变动|||变动如下：|||", Db.Exec("SELECT Value FROM HtmlShop_Config WHERE Name='MsgSet7'"))
        ' With message 7 off, a score adjustment sends no message to the member.
        site.Post("/_System_SaveAdjustment.aspx", "HtmlShop_Action", "Score", "userid", id, "ScoreAmount", "5", "ScoreShow", "活动奖励")
        Assert.Equal(0L, CLng(Db.Exec("SELECT COUNT(*) FROM HtmlShop_Message WHERE owner=@p0", name)))

        site.Post("/MessageSet.aspx", "HtmlShop_Action", "ONOFF", "MsgID", "7", "MsgONOFF", "1")
        site.Post("/_System_SaveAdjustment.aspx", "HtmlShop_Action", "Score", "userid", id, "ScoreAmount", "5", "ScoreShow", "活动奖励")
        Assert.Equal(name & "，您的账户有变动", Db.Exec("SELECT title FROM HtmlShop_Message WHERE owner=@p0", name))
        ' Both adjustments count, whether or not a message was sent: 5 + 5 = 10.
        Assert.Equal(10L, CLng(Db.Exec("SELECT Score FROM HtmlShop_User WHERE userid=@p0", id)))
    End Sub
End Class
