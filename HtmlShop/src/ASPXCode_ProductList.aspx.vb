Option Explicit On
Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.String

Partial Public Class _System_ProductList
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Page_Load sets this to the page itself. Each helper receives a copy of it before its own
    ''' init runs.
    ''' </summary>
    Public HtmlShop_Host_Class_Object As System.Object
    ''' <summary>
    ''' A field named Properties of type Object, since it has no As clause; none of the Property
    ''' blocks below read or set it.
    ''' </summary>
    Public Properties
    ''' <summary>
    ''' Builds the two helpers for this request. The host reference is handed to each helper before
    ''' that helper's init runs, so its init sees this page rather than Nothing. ASPX_System_Conn is
    ''' built first. Every forwarding member below depends on it except ReplaceBadChar, which
    ''' depends only on ASPX_System_CheckAdmin.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        
        ASPX_System_Conn = New _System_Conn()
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Call this only after HtmlShop_InitIncludeFiles. Before then both fields are Nothing, and the
    ''' calls here would throw NullReferenceException. Each helper is unloaded before its field is
    ''' cleared, because clearing it first would leave nothing to unload. After this runs, every
    ''' wrapper and property below throws until init runs again.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn=Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin=Nothing
        
    End Sub
    
    ''' <summary>
    ''' The order matters. The host reference must be set before the helpers are built, because init
    ''' copies its current value into them, and swapping the lines would hand them Nothing.
    ''' HtmlShop_Page_Init runs last, after both helpers exist.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
       HtmlShop_Host_Class_Object  = Me
       HtmlShop_InitIncludeFiles()
       ' HtmlShop_Page_Init reads the request, may change product rows, and writes the whole
       ' response. This handler does not call HtmlShop_UnloadIncludeFiles.
       HtmlShop_Page_Init()
    End Sub
    
    
    
        ''' <summary>
        ''' A Const without an As clause takes the type of its literal, here Integer.
        ''' </summary>
        Public Const  sAlarmAll = 0
        ''' <summary>
        ''' ShowPage below has a parameter of the same name, which hides this constant inside that
        ''' wrapper.
        ''' </summary>
        Public Const  MaxPerPage = 20
        ''' <summary>
        ''' These have no As clause, so each is Object and any member used on it is bound at run
        ''' time. A wrong type or member name therefore fails only when that line runs.
        ''' </summary>
        Public page,totalPut,namekey,pronokey,classid,HtmlShop_Action,order,grade,field,OPname,OPprono,OPclassid,aLink,strFileName
        
        
        
      ''' <summary>
      ''' These are instance fields, so they live for the page object's lifetime. The listing loop
      ''' in HtmlShop_Page_Init uses i as its counter, and SelectID holds the space-stripped,
      ''' comma-joined id list posted by the checkboxes.
      ''' </summary>
      Public i,SelectID,pro_id,Price0,Price1,Price2,Price3,Score,Point,Stock,totalhits,ProName
      Public arr_id,arr_Price0,arr_Price1,arr_Price2,arr_Price3,arr_Score,arr_Point,arr_Stock,arr_totalhits,arr_ProName,arr_Setid
      Public AllSortID,ParentStr,SytavexShopXML
      Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
      ''' <summary>
      ''' Both are created per request in HtmlShop_InitIncludeFiles and set back to Nothing in
      ''' HtmlShop_UnloadIncludeFiles. Everything below needs them to be set.
      ''' </summary>
      Public ASPX_System_Conn As _System_Conn
      Public ASPX_System_CheckAdmin As _System_CheckAdmin
         
    ''' <summary>
    ''' Every method from here down only forwards to a helper and keeps no state of its own. Each
    ''' one throws NullReferenceException if it is called before init or after unload.
    ''' </summary>
    Public Sub OpenConn()
       ' Any database work in HtmlShop_Page_Init must come after this call, because the commands
       ' there pass the helper's conn as their connection.
       ASPX_System_Conn.OpenConn()
    End Sub
Public Sub CloseConn()
       ' HtmlShop_Page_Init calls this once the table is written and before the pager text is
       ' built.
       ASPX_System_Conn.CloseConn()
    End Sub
    Public Function CheckSytavexHtmlShop()
       ' A VB function returns the value last assigned to its own name. Every wrapper here assigns
       ' once and returns that value, typed Object because no As clause is given.
       CheckSytavexHtmlShop=ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' Parameters in these wrappers are ByRef and are passed on unchanged. If the helper assigns to
    ''' one, the caller's variable changes too. A literal or expression argument is passed as a
    ''' temporary, so nothing of the caller's is altered in that case.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
       Checkfile=ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl,ByRef Charset)
       ReadText=ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str)
       getEnglish=ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese)
       pinyin=ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Function ReplaceConstChar(ByRef strChar)
       ReplaceConstChar=ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Function getFileContents(ByRef strIncludeFile)
       getFileContents=ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile,ByRef text)
       setFileContents=ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
    End Function
    Public Function opFileExist(ByRef strFilePathName)
       opFileExist=ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Function opPathExist(ByRef strFilePath)
       opPathExist=ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Function CreateTxtFile(ByRef strFilePathName)
       CreateTxtFile=ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Function CreateDIR(ByRef LocalPath)
       CreateDIR=ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    Public Function getHTTPPage(ByRef Path)
       getHTTPPage=ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Function GetBody(ByRef url)
       GetBody=ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Function BytesToBstr(ByRef body,ByRef Cset)
       BytesToBstr=ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
    End Function
    Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
       URLtoHTML=ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
    End Function
    ''' <summary>
    ''' Two paging helpers with different argument lists. ShowPageNav takes the page count and
    ''' current page from the caller, while ShowPageNav1 takes totals and the per-page size.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
       ' Inside this wrapper the parameter page hides the class field page, so the helper receives
       ' only what the caller passes.
       ShowPageNav=ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum,ByRef intPerPageNum,ByRef intCurrentPage,ByRef strLink)
       ' The helper gets the total, the page size and the current page. The caller does not pass a
       ' page count as it would for ShowPageNav.
       ShowPageNav1=ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
    End Function
    Public Function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
       ' HtmlShop_Page_Init calls this twice. The first call uses the name classid with the
       ' current classid and "全部分类" as the third argument. The second uses OPclassid with 0 and an
       ' empty third argument. The returned markup goes straight into the response.
       SelectProClass=ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
       BatchSelectProClass=ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
    End Function
    Public Function UpdateClassProNum()
       ' HtmlShop_Page_Init calls this right after a Del or Move command runs, so the helper works
       ' from the rows as they are after that change.
       UpdateClassProNum=ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
       ShowActionMsg=ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
       AutoConfirm=ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    ''' <summary>
    ''' Here MaxPerPage names the parameter, not the class constant. The helper gets whatever the
    ''' caller passes, so a caller wanting the constant's 20 must pass MaxPerPage from outside this
    ''' method.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
       ShowPage=ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
       JoinChar=ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
       Savefile=ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent)
       ' HtmlShop_Page_Init calls this when the Move target category lookup comes back empty.
       MessageError=ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From SafeRequest through GetStr2D, each call reaches one level deeper, through
    ''' ASPX_System_FunctionGlobal. A Nothing at any level on that path throws here.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName,ByRef ParaType)
       ' SafeRequest reaches the helper through three member accesses in a row. Each of
       ' ASPX_System_Conn, ASPX_System_Function and ASPX_System_FunctionGlobal must be
       ' non-Nothing.
       SafeRequest=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
       FormatSQL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString)
       disHTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Function HTMLEncode2(ByRef fString)
       HTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Function dvHTMLEncode(ByRef fString)
       dvHTMLEncode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Function strGetTime(ByRef dDate)
       strGetTime=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    Public Function strGetDate(ByRef dDate)
       strGetDate=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Function GetDateNum(ByRef dDate)
       GetDateNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Function strGetTimeM(ByRef dDate)
       strGetTimeM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Function strGetYM(ByRef dDate)
       strGetYM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Function strGetTimeHN(ByRef dDate)
       strGetTimeHN=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Function strGetTimeDHMS(ByRef intTimeS)
       strGetTimeDHMS=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum)
       GetRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal,ByRef intNum)
       GetStrRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
    End Function
    Public Function CreateSerial()
       CreateSerial=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    Public Function EnSunCode(ByRef strCryptThis)
       EnSunCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
       DeSytavexKeyCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str,ByRef strlen,ByRef strend)
       gotTopic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
    End Function
    Public Function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
       ' HtmlShop_Page_Init passes a table name, a WHERE fragment and a column name, then compares
       ' the result with "" to decide whether the category exists.
       GetTabField=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
    End Function
    Public Function GetAllSortID(ByRef intClassID)
       ' HtmlShop_Page_Init stores the result in AllSortID and binds it as @classids, where
       ' FIND_IN_SET treats it as a comma-separated list of category ids.
       GetAllSortID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Function ReplaceGLable(ByRef strCode)
       ReplaceGLable=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Function GetGlobalSub(ByRef intNum)
       GetGlobalSub=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
       GetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
    End Function
    Public Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
       SeoGetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL)
       AbsoluteURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
       GetStr1D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
    End Function
    Public Function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
       GetStr2D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
    End Function
    ''' <summary>
    ''' This goes through ASPX_System_FunctionSystem rather than ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid,ByRef intNum)
       GetAuctionRec=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
    End Function
    ''' <summary>
    ''' This is the only wrapper served by ASPX_System_CheckAdmin. It still works when
    ''' ASPX_System_Conn is Nothing, but fails if ASPX_System_CheckAdmin is Nothing.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
       ' The argument is passed ByRef. If ASPX_System_CheckAdmin.ReplaceBadChar assigns to its
       ' parameter, the caller's variable changes as well.
       ReplaceBadChar=ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' Shared, so it can be read without an instance and without the helpers being built. It
    ''' returns a fixed server-side VBScript block as text, with vbcrlf giving CRLF breaks between
    ''' lines. Nothing in this class runs that text.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0 As System.Object
    Get
      ' The text is built by & concatenation, and vbcrlf inserts a carriage return and line feed
      ' between script lines. The block starts with <script language=vbscript runat=server> and
      ' ends with </script>.
      Return("<script language=vbscript runat=server>" & vbcrlf & "Set Const_DefaultCharSet = 1 '定义编码常数 0：默认编码 " & vbcrlf & "Set Const_GB_CharSet = 0 '定义编码常数 GB2312" & vbcrlf & "Set Const_UTF_CharSet=1 '定义编码常数 UTF-8" & vbcrlf & "</script>")
    End Get
  End Property
  ''' <summary>
  ''' Also Shared and fixed. The returned block holds only script comments.
  ''' </summary>
  Public Shared ReadOnly Property QShopWebCode1 As System.Object
    Get
      ' The text has the same opening and closing tags as QShopWebCode0. Between them are two
      ' lines that start with an apostrophe, which VBScript reads as comments.
      Return("<script language=vbscript runat=server>" & vbcrlf & "'　　【名称】: SytavexShop_Error    " & vbcrlf & "'　　【功能】提示页面" & vbcrlf & "</script>")
    End Get
  End Property
  ''' <summary>
  ''' The properties from here down store nothing themselves. Get and Set go straight to fields on
  ''' ASPX_System_Conn, so a value set through the page is what the helper reads at once, and the
  ''' other way round.
  ''' </summary>
  Public Property conn As System.Object
    Get
      ' The MySqlCommand constructors in HtmlShop_Page_Init receive this value as their
      ' connection, so by then OpenConn must have left a connection in the helper's conn.
      Return(ASPX_System_Conn.conn)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.conn=value
    End Set
  End Property
  Public Property connstr As System.Object
    Get
      Return(ASPX_System_Conn.connstr)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.connstr=value
    End Set
  End Property
  Public Property db As System.Object
    Get
      Return(ASPX_System_Conn.db)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.db=value
    End Set
  End Property
  ''' <summary>
  ''' rs, rs1 and rs2 are three separate helper fields. Setting one through the page replaces what
  ''' the helper holds for that name only.
  ''' </summary>
  Public Property rs As System.Object
    Get
      ' HtmlShop_Page_Init assigns a new DataTable here and then loads the query results into it
      ' through this same property. The helper's rs therefore holds that table afterwards.
      Return(ASPX_System_Conn.rs)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.rs=value
    End Set
  End Property
  Public Property rs1 As System.Object
    Get
      Return(ASPX_System_Conn.rs1)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.rs1=value
    End Set
  End Property
  Public Property rs2 As System.Object
    Get
      Return(ASPX_System_Conn.rs2)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.rs2=value
    End Set
  End Property
  Public Property sql As System.Object
    Get
      ' HtmlShop_Page_Init builds its SQL in local commands and does not use this property.
      Return(ASPX_System_Conn.sql)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.sql=value
    End Set
  End Property
  Public Property g_Key As System.Object
    Get
      Return(ASPX_System_Conn.g_Key)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.g_Key=value
    End Set
  End Property
  Public Property ProPrice As System.Object
    Get
      Return(ASPX_System_Conn.ProPrice)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ProPrice=value
    End Set
  End Property
  ''' <summary>
  ''' The settings from here to OtherPich live on ASPX_System_Const, two levels below
  ''' ASPX_System_Conn. Reading or setting any of them needs both ASPX_System_Conn and
  ''' ASPX_System_Function to be non-Nothing.
  ''' </summary>
  Public Property IsSqlDataBase As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase=value
    End Set
  End Property
  Public Property DEF_FSOname As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname=value
    End Set
  End Property
  Public Property DEF_SQLserver As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver=value
    End Set
  End Property
  Public Property DEF_SQLdatabase As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase=value
    End Set
  End Property
  Public Property DEF_SQLusername As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername=value
    End Set
  End Property
  Public Property DEF_SQLpassword As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword=value
    End Set
  End Property
  Public Property DEF_ShopDatabase As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase=value
    End Set
  End Property
  Public Property DEF_QShopWebKey As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey=value
    End Set
  End Property
  Public Property DEF_KeyID As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID=value
    End Set
  End Property
  Public Property EnableSiteManageCode As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode=value
    End Set
  End Property
  Public Property SiteManageCode As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode=value
    End Set
  End Property
  Public Property weburl As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl=value
    End Set
  End Property
  Public Property HomePage As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage=value
    End Set
  End Property
  Public Property HTMLname As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname=value
    End Set
  End Property
  Public Property TemplateON As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON=value
    End Set
  End Property
  Public Property GradeName As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName=value
    End Set
  End Property
  Public Property PriceName As System.Object
    Get
      ' HtmlShop_Page_Init indexes the returned value with 0 to 3 to get the headings for Price0
      ' to Price3. It does this both for the sort options and for the table header.
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName=value
    End Set
  End Property
  Public Property Magazine As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine=value
    End Set
  End Property
  Public Property Discount0 As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0=value
    End Set
  End Property
  Public Property PriceNo0 As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0=value
    End Set
  End Property
  Public Property PriceShow0 As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0=value
    End Set
  End Property
  Public Property SP As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP=value
    End Set
  End Property
  Public Property epaymin As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin=value
    End Set
  End Property
  Public Property DepositOutMin As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin=value
    End Set
  End Property
  Public Property epay_key As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key=value
    End Set
  End Property
  Public Property epay_v_mid As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid=value
    End Set
  End Property
  Public Property alipay_key As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key=value
    End Set
  End Property
  Public Property alipay_email As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email=value
    End Set
  End Property
  Public Property alipay_yck As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck=value
    End Set
  End Property
  Public Property alipay_partner As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner=value
    End Set
  End Property
  Public Property HDFKcity As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity=value
    End Set
  End Property
  Public Property HDFKcityAll As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll=value
    End Set
  End Property
  Public Property lookpage As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage=value
    End Set
  End Property
  Public Property looknewspage As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage=value
    End Set
  End Property
  Public Property PnoNews As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews=value
    End Set
  End Property
  Public Property ClassSeoFolder As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder=value
    End Set
  End Property
  Public Property ProductFolder As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder=value
    End Set
  End Property
  Public Property NewFolder As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder=value
    End Set
  End Property
  Public Property OtherHtmlName As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName=value
    End Set
  End Property
  Public Property NewProHtmlName As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName=value
    End Set
  End Property
  Public Property ClassSeoISPY As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY=value
    End Set
  End Property
  Public Property ClassSeoOK As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK=value
    End Set
  End Property
  Public Property LookPic As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic=value
    End Set
  End Property
  Public Property LookPicture As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture=value
    End Set
  End Property
  Public Property OtherPicw As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw=value
    End Set
  End Property
  Public Property OtherPich As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich=value
    End Set
  End Property
  ''' <summary>
  ''' The cookie and session names from here down live on ASPX_System_SetCookies. That object is
  ''' reached directly from ASPX_System_Conn, not through ASPX_System_Function, so only
  ''' ASPX_System_Conn and that object need to be set.
  ''' </summary>
  Public Property MyHost As System.Object
    Get
      ' MyHost goes through ASPX_System_SetCookies, so it still works while ASPX_System_Function
      ' is Nothing.
      Return(ASPX_System_Conn.ASPX_System_SetCookies.MyHost)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.MyHost=value
    End Set
  End Property
  Public Property DEF_shopCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies=value
    End Set
  End Property
  Public Property DEF_CartCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies=value
    End Set
  End Property
  Public Property DEF_shopsession As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession=value
    End Set
  End Property
  Public Property DEF_CommendCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies=value
    End Set
  End Property
  Public Property DEF_HitCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies=value
    End Set
  End Property
  Public Property DEF_POPerCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies=value
    End Set
  End Property
  Public Property DEF_BrowseCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies=value
    End Set
  End Property
  Public Property servName As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.servName)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.servName=value
    End Set
  End Property
  Public Property Csbefore As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.Csbefore)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.Csbefore=value
    End Set
  End Property
  Public Property DEF_AdminCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies=value
    End Set
  End Property
  Public Property DEF_Adminsession As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession=value
    End Set
  End Property
  Public Property DEF_Adminrank As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank=value
    End Set
  End Property
  Public Property DEF_tempCookies As System.Object
    Get
      Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies)
    End Get
    Set(ByVal value As System.Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies=value
    End Set
  End Property
    ''' <summary>
    ''' The products found by name (namekey), number (pronokey) and category (classid, with its
    ''' subcategories), ordered by the field order, MaxPerPage to a page. HtmlShop_Action Del
    ''' deletes the selected products (SelectID), Move moves them to the category OPclassid.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' These locals have no As clause, so they are Object. Members such as cmd.Parameters and
        ' rs.Rows are resolved at run time.
        Dim cmd, where, row, opts
        ' This name is the action of both forms and the first argument to ShowPage, so searching,
        ' posting and paging all return to this page.
        strFileName = "ASPXCode_ProductList.aspx"
        ' The action is read from the posted form only. A GET request leaves it empty, so a
        ' query-string HtmlShop_Action never deletes or moves anything.
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        ' ASP.NET joins the values of several checked SelectID checkboxes with ", ". Removing
        ' spaces turns "3, 5, 8" into "3,5,8", the plain comma list FIND_IN_SET expects. Appending
        ' "" turns a missing field into "" instead of Nothing.
        SelectID = Strings.Replace(Request.Form("SelectID") & "", " ", "")
        OPclassid = Request.Form("OPclassid")
        ' A missing or non-numeric target falls back to 0. That keeps CLng below from failing on
        ' text.
        If Not IsNumeric(OPclassid) Then OPclassid = 0
        OpenConn()
        ' Both a non-empty selection and one of the two known actions are required. Anything else
        ' skips straight to the listing, so a plain page view changes no rows.
        If SelectID <> "" And (HtmlShop_Action = "Del" Or HtmlShop_Action = "Move") Then
            If HtmlShop_Action = "Del" Then
                ' All selected ids are bound as one string parameter. FIND_IN_SET(pro_id, '3,5,8')
                ' is true for a row whose pro_id is 5, so any number of ids needs only one
                ' placeholder.
                cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Product WHERE FIND_IN_SET(pro_id, @ids)", conn)
            Else
                ' The category check builds its WHERE text from CLng(OPclassid), so only a whole
                ' number reaches the SQL text. An empty lookup result counts as no such category
                ' and triggers the error message.
                If GetTabField("HtmlShop_Class", "WHERE classid=" & CLng(OPclassid), "classid") = "" Then CloseConn() : MessageError("请选择要移到的分类。")
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Product SET classid=@classid WHERE FIND_IN_SET(pro_id, @ids)", conn)
                ' OPclassid passed IsNumeric above, but it can still be a fraction. CLng rounds
                ' it, so "3.7" becomes 4 and "2.5" becomes 2, because CLng rounds halves to the
                ' even number.
                cmd.Parameters.AddWithValue("@classid", CLng(OPclassid))
            End If
            ' The same @ids parameter serves both the DELETE and the UPDATE, so it is added after
            ' the branch for either action.
            cmd.Parameters.AddWithValue("@ids", SelectID)
            cmd.ExecuteNonQuery()
            ' This runs only after a Del or Move actually executed, not on plain listing requests.
            UpdateClassProNum()
        End If

        ' The search keys come from the query string, so they survive paging links and the
        ' post-back URL. An empty key becomes "%%" below, which LIKE matches against any non-null
        ' value.
        namekey = Strings.Trim(Request.QueryString("namekey"))
        pronokey = Strings.Trim(Request.QueryString("pronokey"))
        classid = Request.QueryString("classid")
        ' Text such as "abc" becomes 0. A negative number passes IsNumeric, and because only
        ' classid > 0 adds a filter, it lists all categories just as 0 does.
        If Not IsNumeric(classid) Then classid = 0
        classid = CLng(classid)
        order = Request.QueryString("order")
        ' Only the listed column names are kept, and anything else becomes pro_id. For example,
        ' order=Sold stays as it is, while order=foo or a missing order sorts by pro_id.
        Select Case order
            Case "ProNo", "ProName", "Price0", "Price1", "Price2", "Price3", "Stock", "Sold", "totalhits"
            Case Else : order = "pro_id"
        End Select
        ' Both LIKE conditions always apply. With empty keys they only skip rows whose ProName or
        ' ProNo is NULL.
        where = " WHERE p.ProName LIKE @name AND p.ProNo LIKE @prono"
        AllSortID = ""
        If classid > 0 Then
            AllSortID = GetAllSortID(classid)
            ' The filter covers the chosen category and every id GetAllSortID returns. If the list
            ' were "7,12", products in category 7 or 12 would match.
            where = where & " AND FIND_IN_SET(p.classid, @classids)"
        End If
        ' The count query uses the same WHERE text and parameters as the page query below, so
        ' totalPut is the total that the pager pages through.
        cmd = New MySqlConnector.MySqlCommand(CStr("SELECT COUNT(*) FROM HtmlShop_Product p" & where), conn)
        cmd.Parameters.AddWithValue("@name", "%" & namekey & "%")
        cmd.Parameters.AddWithValue("@prono", "%" & pronokey & "%")
        ' @classids is always added. It is referenced only when classid > 0 appended the
        ' FIND_IN_SET condition.
        cmd.Parameters.AddWithValue("@classids", AllSortID)
        ' ExecuteScalar returns the single COUNT(*) value. CLng turns it into a Long for the
        ' pager.
        totalPut = CLng(cmd.ExecuteScalar())
        page = Request.QueryString("page")
        ' A missing or non-numeric page becomes 1. Values below 1 are raised to 1 after
        ' conversion, so @skip is never negative.
        If Not IsNumeric(page) Then page = 1
        page = CLng(page)
        If page < 1 Then page = 1
        ' The same command is reused, so @name, @prono and @classids are still bound. Only the
        ' text changes and @skip and @take are added. A column name cannot be a bound parameter,
        ' so order is spliced in, and only the names kept by the Select Case above can appear.
        ' Rows always come newest-first by that column through DESC.
        cmd.CommandText = "SELECT p.pro_id, p.ProNo, p.ProName, p.Price0, p.Price1, p.Price2, p.Price3, p.Stock, p.Sold, p.Kind, p.Hide, c.ClassName FROM HtmlShop_Product p LEFT JOIN HtmlShop_Class c ON c.classid=p.classid" & where & " ORDER BY p." & order & " DESC LIMIT @skip, @take"
        ' With page 3 and MaxPerPage 20, @skip is (3 - 1) * 20 = 40 and @take is 20, so rows 41 to
        ' 60 of the sorted result come back. A page past the end returns no rows.
        cmd.Parameters.AddWithValue("@skip", (page - 1) * MaxPerPage)
        cmd.Parameters.AddWithValue("@take", MaxPerPage)
        rs = New System.Data.DataTable()
        ' DataTable.Load reads every row from the reader into the table. The LEFT JOIN keeps
        ' products whose category row is missing, and their ClassName comes back as DBNull.
        rs.Load(cmd.ExecuteReader())

        ' The array alternates a column name with its display label. There are 11 pairs, so 22
        ' entries and UBound 21. The name at an even index is the value sent back as order.
        field = Split("pro_id|添加时间|ProNo|编号|ProName|名称|Price0|" & PriceName(0) & "|Price1|" & PriceName(1) & "|Price2|" & PriceName(2) & "|Price3|" & PriceName(3) & "|Stock|库存|Sold|销量|totalhits|人气", "|")
        opts = ""
        ' With Step 2, i takes the values 0, 2, … 20, so field(i) is always a name and field(i +
        ' 1) its label.
        For i = 0 To UBound(field) Step 2
            ' The option whose value equals the current order gets selected. When order fell back
            ' to pro_id, the first option is the one selected.
            opts = opts & "<option value=""" & field(i) & """" & IIf(field(i) = order, " selected", "") & ">" & field(i + 1) & "</option>"
        Next
        ' User-entered keys are HTML-encoded before they go back into the input values. The post
        ' form's action carries the current query string, so after a Del or Move the same search,
        ' category, sort and page are shown again.
        Response.Write("<html><head><meta charset=""utf-8""><title>商品管理</title></head><body><h3>商品管理</h3><p><a href=""ProductAdd.aspx"">添加商品</a></p>" & _
            "<form method=""get"" action=""" & strFileName & """>名称 <input name=""namekey"" value=""" & Server.HtmlEncode(namekey) & """> 编号 <input name=""pronokey"" value=""" & Server.HtmlEncode(pronokey) & """> " & _
            SelectProClass("classid", classid, "全部分类") & " 排序 <select name=""order"">" & opts & "</select> <input type=""submit"" value=""搜索""></form>" & _
            "<form method=""post"" action=""" & Server.HtmlEncode(strFileName & "?" & Request.QueryString.ToString()) & """><table border=""1""><tr><th>选择</th><th>编号</th><th>名称</th><th>分类</th>" & _
            "<th>" & PriceName(0) & "</th><th>" & PriceName(1) & "</th><th>" & PriceName(2) & "</th><th>" & PriceName(3) & "</th><th>库存</th><th>销量</th><th>操作</th></tr>")
        ' Each DataRow is read by column name at run time. Only the rows of the current page are
        ' written, at most MaxPerPage of them.
        For Each row In rs.Rows
            ' Appending "" to ClassName turns the DBNull from an unmatched LEFT JOIN into ""
            ' before HtmlEncode. A Hide value of 1 adds a marker after the name. A Kind value of 1
            ' adds two extra links that carry the same pro_id as pid.
            Response.Write("<tr><td><input type=""checkbox"" name=""SelectID"" value=""" & row("pro_id") & """></td><td>" & Server.HtmlEncode(row("ProNo")) & "</td><td>" & Server.HtmlEncode(row("ProName")) & IIf(row("Hide") = 1, " (隐藏)", "") & "</td><td>" & Server.HtmlEncode(row("ClassName") & "") & "</td>" & _
                "<td>" & row("Price0") & "</td><td>" & row("Price1") & "</td><td>" & row("Price2") & "</td><td>" & row("Price3") & "</td><td>" & row("Stock") & "</td><td>" & row("Sold") & "</td>" & _
                "<td><a href=""_System_ProductEdit.aspx?id=" & row("pro_id") & """>修改</a>" & IIf(row("Kind") = 1, " <a href=""_System_CardBat.aspx?pid=" & row("pro_id") & """>点卡</a> <a href=""_System_FromCard.aspx?pid=" & row("pro_id") & """>库存</a>", "") & "</td></tr>")
        Next
        ' Move is the first option, so it is the default action. The OPclassid list starts at 0,
        ' which the Move branch looks up as a category before it updates anything.
        Response.Write("</table><p>选中的商品：<select name=""HtmlShop_Action""><option value=""Move"">移到分类</option><option value=""Del"">删除</option></select> " & SelectProClass("OPclassid", 0, "") & " <input type=""submit"" value=""执行""></p></form>")
        ' The connection is closed once the table rows are written. Only the pager call and the
        ' closing tags follow.
        CloseConn()
        ' Here MaxPerPage is the class constant 20, so the pager divides totalPut by the same page
        ' size the query used. For example, 45 products give pages of 20, 20 and 5.
        Response.Write(ShowPage(strFileName, totalPut, MaxPerPage, "1", "1", "件商品") & "</body></html>")
    End Sub
End Class
