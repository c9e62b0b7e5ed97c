' Declares the shared state for order editing as a partial class: paired filter fields, paging
' counters and totals, display arrays, and admin login values. None of these fields has a declared
' type, so each is an Object.
Imports HtmlShop.HtmlShop_Function, HtmlShop.HtmlShop_Const, HtmlShop.HtmlShop_FunctionGlobal, HtmlShop.HtmlShop_FunctionSystem
'#########类部分##########
Partial Public Class _System_OrderEdit
    '####分页部分####
    Public Const MaxPerPage = 20
    Public sid, state, OPstate, namekey, OPname, searchkey, OPgoods, sort, OPsort, auct, OPauct
    Public dname,OPdname,dprovince,OPdprovince,dcity,OPdcity,daddress,OPdaddress,dtel,OPdtel,dstart,OPdstart,dend,OPdend,dway,OPdway,sum1,OPsum1,sum2,OPsum2,utype,OPutype,dtype,OPdtype
    Public order, grade, aLink, aOrder
    ''' <summary>
    ''' Visual Basic array bounds are upper indexes, so Mcolor holds 11 entries (0 to 10) and
    ''' stateTXT holds 10 (0 to 9).
    ''' </summary>
    Public totalPut, CurrentPage, TotalPages,Mcolor(10),i,DPway,PayAll,Bcolor,Cstyle,OrderSum,PageSum,TotalSum,stateTXT(9),aid,rss,temp,t
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
End Class
