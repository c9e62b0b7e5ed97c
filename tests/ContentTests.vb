''' <summary>News, links, votes, guestbook, comments and the other information texts, as an admin.</summary>
Public Class ContentTests
    ''' <summary>
    ''' Appends the last eight digits of the current ticks so the name does not clash with rows left
    ''' in the shared database by earlier runs.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & DateTime.Now.Ticks Mod 100000000
    End Function

    <Fact>
    Public Sub MenuLinksTheContentPages()
        Dim menu = AdminTests.LoggedIn().GetPage("/left.aspx")
        ' Each page must appear as an exact href value in the admin menu; the mixed-case names
        ' such as VoteList.Aspx are matched as written.
        For Each page In {"NewsList.aspx", "_System_NewsCategoryEdit.aspx", "_System_LinkList.aspx", "VoteList.Aspx", "_System_VoteAdd.aspx", "GuestBook.aspx", "Comments.Aspx", "_System_SaveOtherInformation.aspx"}
            Assert.Contains("href=""" & page & """", menu)
        Next
    End Sub

    <Fact>
    Public Sub NewsOfANewCategoryIsListedThenDeleted()
        Dim site = AdminTests.LoggedIn()
        Dim category = Unique("分类"), title = Unique("新闻")
        ' Adding a category answers with the edit page, where the new name appears as an input
        ' value.
        Assert.Contains("value=""" & category & """", site.Post("/_System_NewsCategoryEdit.aspx", "Action", "Add", "ClassName", category, "follows", "1"))
        Dim classid = Db.Exec("SELECT classid FROM HtmlShop_NewsClass WHERE ClassName=@p0", category)
        ' Db.Exec returns the new news id for an INSERT, which the delete below posts as selectid.
        Dim newsid = Db.Exec("INSERT INTO HtmlShop_News (classid, title) VALUES (@p0, @p1)", classid, title)
        Assert.Contains(title, site.GetPage("/NewsList.aspx?classid=" & classid))
        ' + binds tighter than &, so this asks for the next classid, whose list must not show the
        ' title; the news must be filtered by category.
        Assert.DoesNotContain(title, site.GetPage("/NewsList.aspx?classid=" & classid + 1))
        ' Deleting the news answers with the list without its title; then the category is deleted
        ' and disappears from its edit page.
        Assert.DoesNotContain(title, site.Post("/NewsList.aspx?classid=" & classid, "Action", "Del", "selectid", newsid.ToString()))
        Assert.DoesNotContain(category, site.Post("/_System_NewsCategoryEdit.aspx", "Action", "Del", "classid", classid.ToString()))
    End Sub

    <Fact>
    Public Sub AddedNewsIsListedUnderItsCategory()
        Dim site = AdminTests.LoggedIn()
        Dim category = Unique("分类"), title = Unique("新闻")
        site.Post("/_System_NewsCategoryEdit.aspx", "Action", "Add", "ClassName", category, "follows", "1")
        ' ToString because the id is posted as a form value below.
        Dim classid = Db.Exec("SELECT classid FROM HtmlShop_NewsClass WHERE ClassName=@p0", category).ToString()
        ' A title of a single space is refused like an empty one.
        Assert.Contains("请填写新闻标题", site.Post("/_System_NewsAdd.aspx", "Action", "Save", "classid", classid, "title", " "))
        ' A successful save answers with the news list, where the title is styled with the chosen
        ' color and listed under its category name.
        Dim list = site.Post("/_System_NewsAdd.aspx", "Action", "Save", "classid", classid, "title", title, "TitleColor", "#FF0000", "content", "正文")
        Assert.Contains("style=""color:#FF0000"">" & title & "<", list)
        Assert.Contains(category, list)
        ' Removes this test's rows from the shared database; the two statements run in one
        ' command.
        Db.Exec("DELETE FROM HtmlShop_News WHERE title=@p0; DELETE FROM HtmlShop_NewsClass WHERE classid=@p1", title, classid)
    End Sub

    <Fact>
    Public Sub LinkIsAddedThenDeleted()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("链接")
        ' The add post answers with the link list, which shows the new link in an editable input.
        Assert.Contains("value=""" & name & """", site.Post("/_System_LinkList.aspx", "Action", "Add", "LinkName", name, "LinkUrl", "http://example.com/", "follows", "-100"))
        Dim linkid = Db.Exec("SELECT linkid FROM HtmlShop_Link WHERE LinkName=@p0", name)
        ' Each listed link points to its picture page by linkid.
        Assert.Contains("LinksPicture.aspx?linkid=" & linkid, site.GetPage("/_System_LinkList.aspx"))
        Assert.DoesNotContain(name, site.Post("/_System_LinkList.aspx", "Action", "Del", "SelectID", linkid.ToString()))
    End Sub

    <Fact>
    Public Sub VoteIsAddedEditedThenDeleted()
        Dim site = AdminTests.LoggedIn()
        Dim title = Unique("投票")
        ' index.2.aspx handles both adding and deleting votes; an empty title is refused.
        Assert.Contains("请填写投票标题", site.Post("/index.2.aspx", "Action", "Add", "title", "", "options", "甲"))
        ' options holds one option per line, so the CRLF here creates two option rows for the
        ' vote.
        Assert.Contains(title, site.Post("/index.2.aspx", "Action", "Add", "title", title, "style", "0", "options", "甲" & vbCrLf & "乙"))
        Dim id = Db.Exec("SELECT id FROM HtmlShop_Vote WHERE title=@p0", title)
        ' The option with the lower id is taken as the first, the other as the second.
        Dim first = Db.Exec("SELECT MIN(id) FROM HtmlShop_VoteOption WHERE voteid=@p0", id), second = Db.Exec("SELECT MAX(id) FROM HtmlShop_VoteOption WHERE voteid=@p0", id)
        Assert.Contains("value=""乙""", site.GetPage("/_System_VoteEdit.aspx?id=" & id))
        ' The revision form names each option's fields by appending the option id to OptionTitle
        ' and dscount; this renames the first option, sets its count to 7 and switches the vote's
        ' style to 1.
        Dim form = site.Post("/_System_Revision.aspx", "id", id.ToString(), "title", title, "style", "1", "OptionTitle" & first, "丙", "dscount" & first, "7", "OptionTitle" & second, "乙", "dscount" & second, "0")
        Assert.Contains("value=""丙""", form)
        Assert.Equal(7, CInt(Db.Exec("SELECT dscount FROM HtmlShop_VoteOption WHERE id=@p0", first)))
        Assert.Equal(1, CInt(Db.Exec("SELECT style FROM HtmlShop_Vote WHERE id=@p0", id)))
        Assert.DoesNotContain(title, site.Post("/index.2.aspx", "Action", "Del", "id", id.ToString()))
        ' Deleting a vote also removes all its options.
        Assert.Equal(0L, Db.Exec("SELECT COUNT(*) FROM HtmlShop_VoteOption WHERE voteid=@p0", id))
    End Sub

    <Fact>
    Public Sub RepliedGuestBookEntryIsListedUnderReplied()
        Dim site = AdminTests.LoggedIn()
        Dim title = Unique("留言")
        Dim id = Db.Exec("INSERT INTO HtmlShop_GuestBook (username, title, content) VALUES ('visitor', @p0, '请问')", title)
        ' An entry without a reply is listed under type=no.
        Assert.Contains(title, site.GetPage("/GuestBook.aspx?type=no"))
        ' Replying answers with the replied list, showing the reply in a textarea; the entry then
        ' leaves the type=no list.
        Dim replied = site.Post("/GuestBook.aspx?type=yes", "Action", "Reply", "id", id.ToString(), "reply", "您好")
        Assert.Contains(title, replied)
        Assert.Contains(">您好</textarea>", replied)
        Assert.DoesNotContain(title, site.GetPage("/GuestBook.aspx?type=no"))
        Db.Exec("DELETE FROM HtmlShop_GuestBook WHERE id=@p0", id)
    End Sub

    <Fact>
    Public Sub CommentIsApproved()
        Dim site = AdminTests.LoggedIn()
        Dim text = Unique("评论")
        Dim id = Db.Exec("INSERT INTO HtmlShop_Comment (ProID, username, content) VALUES (0, 'visitor', @p0)", text)
        ' A comment inserted directly shows in the type=no list; Pass sets its state to 1.
        Assert.Contains(text, site.GetPage("/Comments.Aspx?type=no"))
        Assert.Contains(text, site.Post("/_System_SaveComments.aspx", "Action", "Pass", "id", id.ToString()))
        Assert.Equal(1, CInt(Db.Exec("SELECT state FROM HtmlShop_Comment WHERE id=@p0", id)))
        Db.Exec("DELETE FROM HtmlShop_Comment WHERE id=@p0", id)
    End Sub

    <Fact>
    Public Sub InformationTextIsSavedOverItsOldText()
        Dim site = AdminTests.LoggedIn()
        Dim name = Unique("about")
        ' Two saves under one Name: the second replaces the first, so the edit page and the table
        ' both hold only the second text.
        site.Post("/_System_SaveOtherInformation.aspx", "Action", "Save", "Name", name, "Content", "第一版")
        site.Post("/_System_SaveOtherInformation.aspx", "Action", "Save", "Name", name, "Content", "第二版")
        Assert.Contains(">第二版</textarea>", site.GetPage("/_System_SaveOtherInformation.aspx?Name=" & name))
        Assert.Equal("第二版", Db.Exec("SELECT Content FROM HtmlShop_OtherInformation WHERE Name=@p0", name))
        Db.Exec("DELETE FROM HtmlShop_OtherInformation WHERE Name=@p0", name)
    End Sub
End Class
