Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Web
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace eWebEditorServer
''' <summary>
''' Page that stores one posted file per request, or fetches remote files named in posted HTML, into
''' a per-style upload folder under a generated name. It can also make a thumbnail and stamp
''' watermarks, then replies with script or plain text. All settings live in instance fields that
''' InitParam fills from one config row, so every other method needs InitParam to have run first.
''' </summary>
Public Class upload
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Per-request state. InitParam fills the settings from the matched style row. The upload
    ''' routines fill sOriginalFileName, sFileExt and sSaveFileName. DoSave, DoRemote and
    ''' ReplaceRemoteUrl read these back to build the reply.
    ''' </summary>
    Dim sAction As String
    Dim sType As String
    Dim sStyleName As String
    Dim sCusDir As String
    Dim sMarkParam As String
    Dim sAllowExt As String
    Dim nAllowSize As Integer
    ''' <summary>
    ''' Physical target folder. InitParam makes it end in a table separator so file names can be
    ''' appended directly, and AppendUploadDir extends it in step with sContentPath.
    ''' </summary>
    Dim sUploadDir As String
    Dim nUploadObject As Integer
    Dim nAutoDir As Integer
    Dim sBaseUrl As String
    ''' <summary>
    ''' URL prefix placed before saved names in replies. AppendUploadDir extends it segment by
    ''' segment, exactly as it extends sUploadDir.
    ''' </summary>
    Dim sContentPath As String
    Dim sFileExt As String
    Dim sOriginalFileName As String
    Dim sSaveFileName As String
    Dim sPathFileName As String
    ''' <summary>
    ''' Number of remote files that SaveRemoteFile actually stored. It decides when a separator goes
    ''' between the accumulated name lists.
    ''' </summary>
    Dim nRemoteCount As Integer
    Dim nThumbFlag As Integer
    Dim nThumbMinSize As Integer
    Dim nThumbSize As Integer
    Dim nTextMarkFlag As Integer
    Dim sTextMarkText As String
    Dim sTextMarkColor As String
    Dim nTextMarkFontSize As Integer
    Dim sTextMarkFontName As String
    Dim sPicMarkPicture As String
    Dim nImageObject As Integer
    Dim sMarkImageExt As String
    Dim nTextMarkMinWidth As Integer
    Dim sTextMarkShadowColor As String
    Dim nTextMarkShadowOffset As Integer
    Dim nTextMarkMinHeight As Integer
    Dim nTextMarkPosition As Integer
    Dim nTextMarkWidth As Integer
    Dim nTextMarkHeight As Integer
    Dim nTextMarkPaddingH As Integer
    Dim nTextMarkPaddingV As Integer
    Dim nPicMarkFlag As Integer
    Dim nPicMarkMinWidth As Integer
    Dim nPicMarkMinHeight As Integer
    Dim nPicMarkPosition As Integer
    Dim nPicMarkPaddingH As Integer
    Dim nPicMarkPaddingV As Integer
    Dim nPicMarkWidth As Integer
    Dim nPicMarkHeight As Integer
    ''' <summary>
    ''' Factor placed in the alpha row of the colour matrix: 1 keeps the mark's own alpha and 0.5
    ''' halves it.
    ''' </summary>
    Dim sngPicMarkAlpha As Single
    Dim nCusDirFlag As Integer

    ''' <summary>
    ''' Order matters here. InitParam must succeed first because it loads the style settings and
    ''' base folders. InitUploadDir then appends the custom and date subfolders before any handler
    ''' saves. An action matching none of the three table entries produces no output.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not InitParam() Then
            Exit Sub
        End If

        ' The value is trimmed and upper-cased, so only upper-case table entries can match below.
        ' OutScript also compares against this value.
        sAction = UCase(Trim(Request.QueryString(StringTable.StringLookup.TNLcrSFTa(0))))

        ' Runs before the action is known, so custom and date folders are created even when the
        ' action then does nothing.
        InitUploadDir()
        Select Case sAction
            Case StringTable.StringLookup.TNLcrSFTa(16)
                DoUploadPath()
            Case StringTable.StringLookup.TNLcrSFTa(30)
                DoRemote()
            Case StringTable.StringLookup.TNLcrSFTa(46)
                DoSave()
        End Select
    End Sub

    ''' <summary>
    ''' Full upload reply. It saves the file with the backend chosen by nUploadObject, makes an
    ''' optional thumbnail, stamps watermarks and emits script that describes both files.
    ''' </summary>
    Private Sub DoSave()
        ' Written before the upload runs, so it comes ahead of any error script the upload
        ' routines emit.
        Response.Write(StringTable.StringLookup.TNLcrSFTa(58))

        Dim bResult As Object
        ' Values 1 to 3 pick a COM upload component, and any other value uses ASP.NET's
        ' posted-file collection. Each routine returns False after it has already reported its own
        ' error.
        Select Case nUploadObject
            Case 1
                bResult = UploadByComponent1()
            Case 2
                bResult = UploadByComponent2()
            Case 3
                bResult = UploadByComponent3()
            Case Else
                bResult = UploadByDotNet()
        End Select
        If bResult = False Then
            Exit Sub
        End If

        ' The thumbnail name is derived from the generated save name, never from the client's
        ' name.
        Dim sThumbFileName As String = GetThumbFileName(sSaveFileName)
        Dim sThumbPathFileName As String = ""
        Dim sThumbScript As String = ""
        ' The thumbnail is scaled from the original before any watermark exists, and each file is
        ' then marked separately. Doing it the other way round would shrink the original's mark
        ' into the thumbnail and stamp the thumbnail twice.
        If MakeThumbnail(sUploadDir, sSaveFileName, sThumbFileName) = True Then
            ApplyWaterMark(sUploadDir, sThumbFileName)
            ApplyWaterMark(sUploadDir, sSaveFileName)
            sThumbPathFileName = sContentPath & sThumbFileName
            ' Only the client file name can carry arbitrary text, so it alone goes through
            ' JavaScriptStringEncode. The other parts come from GetRndFileName and the config.
            sThumbScript = StringTable.StringLookup.TNLcrSFTa(298) & HttpUtility.JavaScriptStringEncode(sOriginalFileName) & StringTable.StringLookup.TNLcrSFTa(348) & sThumbFileName & StringTable.StringLookup.TNLcrSFTa(360) & sThumbPathFileName & StringTable.StringLookup.TNLcrSFTa(372)
        Else
            ' sThumbPathFileName stays empty on this branch, so the reply reports no thumbnail.
            sThumbFileName = ""
            ApplyWaterMark(sUploadDir, sSaveFileName)
        End If
        sPathFileName = sContentPath & sSaveFileName

        ' Sent through OutScript, which also ends the response.
        OutScript(StringTable.StringLookup.TNLcrSFTa(408) & sPathFileName & StringTable.StringLookup.TNLcrSFTa(452) & sThumbPathFileName & StringTable.StringLookup.TNLcrSFTa(462) & HttpUtility.JavaScriptStringEncode(sOriginalFileName) & StringTable.StringLookup.TNLcrSFTa(832) & sSaveFileName & StringTable.StringLookup.TNLcrSFTa(844) & sPathFileName & StringTable.StringLookup.TNLcrSFTa(856) & sThumbScript)
    End Sub

    ''' <summary>
    ''' Same upload dispatch as DoSave but with no thumbnail or watermark. On success the reply is
    ''' only the stored file's URL, written as plain text.
    ''' </summary>
    Private Sub DoUploadPath()
        Dim bResult As Object
        Select Case nUploadObject
            Case 1
                bResult = UploadByComponent1()
            Case 2
                bResult = UploadByComponent2()
            Case 3
                bResult = UploadByComponent3()
            Case Else
                bResult = UploadByDotNet()
        End Select
        If bResult = False Then
            Exit Sub
        End If
        sPathFileName = sContentPath & sSaveFileName
        Response.Write(sPathFileName)
    End Sub

    ''' <summary>
    ''' Stamps text and/or picture marks onto an already saved file in place. It returns at once
    ''' when both flags are 0 or the extension is not in sMarkImageExt. On Error Resume Next traps
    ''' failures, so a bad image never aborts the caller's reply.
    ''' </summary>
    Private Sub ApplyWaterMark(ByVal sPath As String, ByVal sFileName As String)
        If nTextMarkFlag = 0 And nPicMarkFlag = 0 Then
            Exit Sub
        End If
        If IsMarkImageExt(sFileName) = False Then
            Exit Sub
        End If

        On Error Resume Next
        Dim nHeight, nWidth, nPosX, nPosY As Object
        Dim oBitmap As Bitmap
        Dim oGraphics As Graphics
        Dim oImage As Image
        Dim oBrush As Brush
        Dim oFont As Font
        Dim oColorMatrix As ColorMatrix
        Dim oMarkImage As Image
        Dim oImageAttributes As ImageAttributes
        Dim oFormat As ImageFormat
        Dim oJpeg, oMarkJpeg As Object
        Dim oRect As Rectangle
        Dim aMatrix As Single()()

        ' Value 0 draws with System.Drawing. Any other value uses a COM image object, and only
        ' after IsObjInstalled confirms it can be created.
        Select Case nImageObject
            Case 0
                oImage = Image.FromFile(sPath & sFileName)
                nWidth = oImage.Width
                nHeight = oImage.Height
                ' Graphics.FromImage cannot draw on indexed-pixel images, so the source is copied
                ' into a fresh 32-bit ARGB bitmap. This also lets oImage be disposed before the
                ' file is overwritten.
                oBitmap = New Bitmap(oImage.Width, oImage.Height, PixelFormat.Format32bppArgb)
                ' Remembers the original encoding so the marked copy is saved back in the same
                ' format.
                oFormat = oImage.RawFormat
                oGraphics = Graphics.FromImage(oBitmap)
                oGraphics.DrawImage(oImage, 0, 0, oImage.Width, oImage.Height)

                If nTextMarkFlag = 1 Then
                    ' An image smaller than the text minimums in either dimension ends the whole
                    ' method, so the picture mark is skipped as well.
                    If nWidth < nTextMarkMinWidth Or nHeight < nTextMarkMinHeight Then
                        oGraphics.Dispose()
                        oImage.Dispose()
                        oBitmap.Dispose()
                        Exit Sub
                    End If
                    ' The shadow offset is added to the mark size so the shifted shadow still
                    ' fits. Example: position 9 on an 800x600 image, with a 100x20 mark, offset 2
                    ' and padding 10, gives X = 800-10-102 = 688 and Y = 600-10-22 = 568.
                    nPosX = GetMarkX(nTextMarkPosition, nWidth, nTextMarkWidth + nTextMarkShadowOffset, nTextMarkPaddingH)
                    nPosY = GetMarkY(nTextMarkPosition, nHeight, nTextMarkHeight + nTextMarkShadowOffset, nTextMarkPaddingV)
                    oFont = New Font(sTextMarkFontName, nTextMarkFontSize, GraphicsUnit.Pixel)
                    oBrush = New SolidBrush(ColorTranslator.FromHtml(StringTable.StringLookup.TNLcrSFTa(892) & sTextMarkShadowColor))
                    ' The shadow pass is drawn first at the offset position, then the main text is
                    ' drawn over it at (nPosX, nPosY) with the same font.
                    CallByName(oGraphics, StringTable.StringLookup.TNLcrSFTa(898), CallType.Method, sTextMarkText, oFont, oBrush, nPosX + nTextMarkShadowOffset, nPosY + nTextMarkShadowOffset)
                    oBrush = New SolidBrush(ColorTranslator.FromHtml(StringTable.StringLookup.TNLcrSFTa(922) & sTextMarkColor))
                    CallByName(oGraphics, StringTable.StringLookup.TNLcrSFTa(928), CallType.Method, sTextMarkText, oFont, oBrush, nPosX, nPosY)
                End If

                If nPicMarkFlag = 1 Then
                    ' Same size gate for the picture mark, checked independently of the text
                    ' mark's minimums.
                    If nWidth < nPicMarkMinWidth Or nHeight < nPicMarkMinHeight Then
                        oGraphics.Dispose()
                        oImage.Dispose()
                        oBitmap.Dispose()
                        Exit Sub
                    End If
                    nPosX = GetMarkX(nPicMarkPosition, nWidth, nPicMarkWidth, nPicMarkPaddingH)
                    nPosY = GetMarkY(nPicMarkPosition, nHeight, nPicMarkHeight, nPicMarkPaddingV)
                    ' An identity colour matrix except for the alpha scale, so colours stay
                    ' unchanged and only transparency is multiplied by sngPicMarkAlpha.
                    aMatrix = New Single()() { _
                        New Single() {1, 0, 0, 0, 0}, _
                        New Single() {0, 1, 0, 0, 0}, _
                        New Single() {0, 0, 1, 0, 0}, _
                        New Single() {0, 0, 0, sngPicMarkAlpha, 0}, _
                        New Single() {0, 0, 0, 0, 1}}
                    oColorMatrix = New ColorMatrix(aMatrix)
                    oImageAttributes = New ImageAttributes()
                    oImageAttributes.SetColorMatrix(oColorMatrix, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)
                    ' The configured mark path is resolved with Server.MapPath. The mark is drawn
                    ' at its own pixel size, and nPicMarkWidth/Height only feed the position
                    ' calculation.
                    oMarkImage = Image.FromFile(Server.MapPath(sPicMarkPicture))
                    oRect = New Rectangle(nPosX, nPosY, oMarkImage.Width, oMarkImage.Height)
                    oGraphics.DrawImage(oMarkImage, oRect, 0, 0, oMarkImage.Width, oMarkImage.Height, GraphicsUnit.Pixel, oImageAttributes)
                    oMarkImage.Dispose()
                End If

                oGraphics.Dispose()
                ' oImage must be disposed before Save because Image.FromFile keeps the source file
                ' locked, and the bitmap is saved over that same path.
                oImage.Dispose()
                oBitmap.Save(sPath & sFileName, oFormat)
                oBitmap.Dispose()

            Case Else
                If IsObjInstalled(StringTable.StringLookup.TNLcrSFTa(952)) = False Then
                    Exit Sub
                End If
                oJpeg = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(980))

                ' Each mark opens the file, draws on it and saves it back. The picture pass
                ' therefore works on an image that already carries the text mark.
                If nTextMarkFlag = 1 Then
                    CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1008), CallType.Method, sPath & sFileName)
                    nWidth = CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1020), CallType.Get)
                    nHeight = CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1050), CallType.Get)
                    ' Same size gate as the GDI+ branch. Failing it here also skips the picture
                    ' mark.
                    If nWidth < nTextMarkMinWidth Or nHeight < nTextMarkMinHeight Then
                        Exit Sub
                    End If
                    nPosX = GetMarkX(nTextMarkPosition, nWidth, nTextMarkWidth + nTextMarkShadowOffset, nTextMarkPaddingH)
                    nPosY = GetMarkY(nTextMarkPosition, nHeight, nTextMarkHeight + nTextMarkShadowOffset, nTextMarkPaddingV)
                    ' Colour strings from config get a table prefix and pass through CInt before
                    ' being assigned to the COM object's nested property. The font name, size and
                    ' shadow settings follow the same nested-property pattern.
                    CallByName(CallByName(CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1082), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1098), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1110), CallType.Let, CInt(StringTable.StringLookup.TNLcrSFTa(1124) & sTextMarkColor))
                    CallByName(CallByName(CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1132), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1148), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1160), CallType.Let, sTextMarkFontName)
                    CallByName(CallByName(CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1176), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1192), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1204), CallType.Let, nTextMarkFontSize)
                    CallByName(CallByName(CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1216), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1232), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1244), CallType.Let, CInt(StringTable.StringLookup.TNLcrSFTa(1270) & sTextMarkShadowColor))
                    CallByName(CallByName(CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1278), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1294), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1306), CallType.Let, nTextMarkShadowOffset)
                    CallByName(CallByName(CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1336), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1352), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1364), CallType.Let, nTextMarkShadowOffset)
                    CallByName(CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1394), CallType.Get), StringTable.StringLookup.TNLcrSFTa(1410), CallType.Method, nPosX, nPosY, sTextMarkText)
                    CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1424), CallType.Method, sPath & sFileName)
                End If

                If nPicMarkFlag = 1 Then
                    ' Reopens the file as saved by the text pass, or the untouched upload when no
                    ' text mark was drawn.
                    CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1436), CallType.Method, sPath & sFileName)
                    nWidth = CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1448), CallType.Get)
                    nHeight = CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1478), CallType.Get)
                    If nWidth < nPicMarkMinWidth Or nHeight < nPicMarkMinHeight Then
                        Exit Sub
                    End If
                    nPosX = GetMarkX(nPicMarkPosition, nWidth, nPicMarkWidth, nPicMarkPaddingH)
                    nPosY = GetMarkY(nPicMarkPosition, nHeight, nPicMarkHeight, nPicMarkPaddingV)
                    oMarkJpeg = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(1510))
                    CallByName(oMarkJpeg, StringTable.StringLookup.TNLcrSFTa(1538), CallType.Method, Server.MapPath(sPicMarkPicture))
                    ' Passes the mark object, the computed position and sngPicMarkAlpha to the COM
                    ' drawing call, then saves over the same path.
                    CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1550), CallType.Method, nPosX, nPosY, oMarkJpeg, sngPicMarkAlpha, 16777215)
                    CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1572), CallType.Method, sPath & sFileName)
                    oMarkJpeg = Nothing
                End If
                oJpeg = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Maps the nine-slot position to a left coordinate. Slots 1-3 sit at the left padding, 4-6 are
    ''' centred, and 7-9 sit padding away from the right edge. Example: width 800, mark 100, padding
    ''' 10 gives 10, 350 or 690. Any other position leaves the result Nothing.
    ''' </summary>
    Private Function GetMarkX(ByVal nPosition As Object, ByVal nImageWidth As Object, ByVal nMarkWidth As Object, ByVal nPadding As Object) As Object
        Dim nResult As Object
        Select Case nPosition
            Case 1, 2, 3
                nResult = nPadding
            Case 4, 5, 6
                ' Integer division keeps the coordinate whole: (801-100)\2 = 350.
                nResult = (nImageWidth - nMarkWidth) \ 2
            Case 7, 8, 9
                nResult = nImageWidth - nPadding - nMarkWidth
        End Select
        Return nResult
    End Function

    ''' <summary>
    ''' Rows run the other way: 1, 4 and 7 are top, 2, 5 and 8 middle, 3, 6 and 9 bottom, so the
    ''' position number walks down each column. Height 600, mark 30 and padding 10 give 10, 285 or
    ''' 560.
    ''' </summary>
    Private Function GetMarkY(ByVal nPosition As Object, ByVal nImageHeight As Object, ByVal nMarkHeight As Object, ByVal nPadding As Object) As Object
        Dim nResult As Object
        Select Case nPosition
            Case 1, 4, 7
                nResult = nPadding
            Case 2, 5, 8
                nResult = (nImageHeight - nMarkHeight) \ 2
            Case 3, 6, 9
                nResult = nImageHeight - nPadding - nMarkHeight
        End Select
        Return nResult
    End Function

    ''' <summary>
    ''' Result is Err.Number = 0 after the work, so any trapped error reports False. Disabled
    ''' thumbnails, non-image extensions and images below the minimum size return False early
    ''' without writing a file.
    ''' </summary>
    Private Function MakeThumbnail(ByVal sPath As String, ByVal sFileName As String, ByVal sThumbFileName As String) As Object
        MakeThumbnail = False
        If nThumbFlag = 0 Then
            Exit Function
        End If
        If IsMarkImageExt(sFileName) = False Then
            Exit Function
        End If

        On Error Resume Next
        Dim nThumbHeight, nHeight, nWidth, nThumbWidth As Integer
        Dim oBitmap As Bitmap
        Dim oGraphics As Graphics
        Dim oImage As Image
        Dim oEncoderParams As EncoderParameters
        Dim sExt, sMimeType As String
        Dim oJpeg As Object

        Select Case nImageObject
            Case 0
                oImage = Image.FromFile(sPath & sFileName)
                nWidth = oImage.Width
                nHeight = oImage.Height
                ' Skipped only when both sides are under the minimum. With a minimum of 200, a
                ' 150x300 image still gets a thumbnail.
                If nWidth < nThumbMinSize And nHeight < nThumbMinSize Then
                    oImage.Dispose()
                    Exit Function
                End If
                ' The longer side becomes nThumbSize and the other side is scaled to keep the
                ' aspect ratio. 1600x1200 with size 120 gives 120x90, and 600x800 with size 200
                ' gives 150x200. A square image takes the Else branch.
                If nWidth > nHeight Then
                    nThumbWidth = nThumbSize
                    nThumbHeight = CInt(nThumbSize / nWidth * nHeight)
                Else
                    nThumbHeight = nThumbSize
                    nThumbWidth = CInt(nThumbSize / nHeight * nWidth)
                End If
                oBitmap = New Bitmap(nThumbWidth, nThumbHeight, PixelFormat.Format32bppArgb)
                oGraphics = Graphics.FromImage(oBitmap)
                oGraphics.Clear(Color.Transparent)
                oGraphics.DrawImage(oImage, New Rectangle(0, 0, nThumbWidth, nThumbHeight))
                oImage.Dispose()

                ' The extension after the last table separator, lower-cased, chooses the encoder
                ' MIME type. Unlisted extensions fall to the default type.
                sExt = LCase(Mid(sFileName, InStrRev(sFileName, StringTable.StringLookup.TNLcrSFTa(1584)) + 1))
                Select Case sExt
                    Case StringTable.StringLookup.TNLcrSFTa(1590)
                        sMimeType = StringTable.StringLookup.TNLcrSFTa(1600)
                    Case StringTable.StringLookup.TNLcrSFTa(1622), StringTable.StringLookup.TNLcrSFTa(1632)
                        sMimeType = StringTable.StringLookup.TNLcrSFTa(1644)
                    Case StringTable.StringLookup.TNLcrSFTa(1668)
                        sMimeType = StringTable.StringLookup.TNLcrSFTa(1678)
                    Case Else
                        sMimeType = StringTable.StringLookup.TNLcrSFTa(1700)
                End Select

                oEncoderParams = New EncoderParameters(1)
                ' Quality 90 only affects encoders that honour the quality parameter.
                oEncoderParams.Param(0) = New EncoderParameter(Encoder.Quality, 90L)
                ' When no encoder matches, GetEncoderInfo returns Nothing and Save raises. The
                ' error is trapped and turns the result False.
                oBitmap.Save(sPath & sThumbFileName, GetEncoderInfo(sMimeType), oEncoderParams)
                oEncoderParams.Dispose()
                oGraphics.Dispose()
                oBitmap.Dispose()

            Case 1
                If IsObjInstalled(StringTable.StringLookup.TNLcrSFTa(1724)) = False Then
                    Exit Function
                End If
                oJpeg = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(1752))
                ' COM path: it opens the original, reads its size, applies the same small-image
                ' test and ratio, sets the new dimensions and saves under the thumbnail name.
                CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1780), CallType.Method, sPath & sFileName)
                nWidth = CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1792), CallType.Get)
                nHeight = CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1822), CallType.Get)
                If nWidth < nThumbMinSize And nHeight < nThumbMinSize Then
                    Exit Function
                End If
                If nWidth > nHeight Then
                    nThumbWidth = nThumbSize
                    nThumbHeight = CInt(nThumbSize / nWidth * nHeight)
                Else
                    nThumbHeight = nThumbSize
                    nThumbWidth = CInt(nThumbSize / nHeight * nWidth)
                End If
                CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1854), CallType.Let, nThumbWidth)
                CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1868), CallType.Let, nThumbHeight)
                CallByName(oJpeg, StringTable.StringLookup.TNLcrSFTa(1884), CallType.Method, sPath & sThumbFileName)
                oJpeg = Nothing
        End Select

        MakeThumbnail = (Err.Number = 0)
    End Function

    ''' <summary>
    ''' Linear scan of the installed GDI+ encoders for an exact, case-sensitive MIME match. It keeps
    ''' the last match and returns Nothing when there is none.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal sMimeType As String) As Object
        Dim aEncoders As ImageCodecInfo() = ImageCodecInfo.GetImageEncoders()
        Dim oResult As Object = Nothing
        Dim oEncoder As ImageCodecInfo
        For Each oEncoder In aEncoders
            If oEncoder.MimeType = sMimeType Then
                oResult = oEncoder
            End If
        Next
        Return oResult
    End Function

    ''' <summary>
    ''' The extension is everything after the last table separator, lower-cased. The configured list
    ''' is lower-cased and split on a table separator, and only an exact entry match counts. A name
    ''' without the separator yields the whole name as its extension.
    ''' </summary>
    Private Function IsMarkImageExt(ByVal sFileName As Object) As Object
        Dim aExt As Object
        Dim bFound As Object = False
        Dim i As Object
        Dim sExt As Object = LCase(Mid(sFileName, InStrRev(sFileName, StringTable.StringLookup.TNLcrSFTa(1896)) + 1))
        aExt = Split(LCase(sMarkImageExt), StringTable.StringLookup.TNLcrSFTa(1902))
        For i = 0 To UBound(aExt)
            If aExt(i) = sExt Then
                bFound = True
                Exit For
            End If
        Next
        Return bFound
    End Function

    ''' <summary>
    ''' Rebuilds the name around its last table separator: the text before it, then a table string,
    ''' then the text after it. The extension stays last, so IsMarkImageExt and encoder selection
    ''' still work on the thumbnail.
    ''' </summary>
    Private Function GetThumbFileName(ByVal sFileName As Object) As Object
        Dim nPos As Object = InStrRev(sFileName, StringTable.StringLookup.TNLcrSFTa(1908))
        Return Left(sFileName, nPos - 1) & StringTable.StringLookup.TNLcrSFTa(1914) & Mid(sFileName, nPos + 1)
    End Function

    ''' <summary>
    ''' Handles posted HTML. When sAllowExt is non-empty, remote file links are downloaded and
    ''' rewritten to local URLs. The content is escaped by InHTML before being written, and the name
    ''' lists built by ReplaceRemoteUrl go out through OutScript.
    ''' </summary>
    Private Sub DoRemote()
        Dim sContent As Object = Request.Form(StringTable.StringLookup.TNLcrSFTa(1924))
        If sAllowExt <> "" Then
            sContent = ReplaceRemoteUrl(sContent, sAllowExt)
        End If
        Response.Write(StringTable.StringLookup.TNLcrSFTa(1970) & InHTML(sContent) & StringTable.StringLookup.TNLcrSFTa(2290))
        OutScript(StringTable.StringLookup.TNLcrSFTa(2326) & HttpUtility.JavaScriptStringEncode(sOriginalFileName) & StringTable.StringLookup.TNLcrSFTa(2448) & sSaveFileName & StringTable.StringLookup.TNLcrSFTa(2460) & sPathFileName & StringTable.StringLookup.TNLcrSFTa(2472))
    End Sub

    ''' <summary>
    ''' Extends the base folder first with the custom subfolders, only when nCusDirFlag is 1, and
    ''' then with one date-based folder. The date folder therefore nests inside the custom ones.
    ''' </summary>
    Private Sub InitUploadDir()
        Dim aCusDir, i, sDateDir As Object
        If nCusDirFlag = 1 Then
            ' sCusDir was already screened by InitParam. It is split on a table separator and
            ' empty segments are skipped, so doubled separators add no empty level.
            aCusDir = Split(sCusDir, StringTable.StringLookup.TNLcrSFTa(2556))
            For i = 0 To UBound(aCusDir)
                If aCusDir(i) <> "" Then
                    AppendUploadDir(aCusDir(i))
                End If
            Next
        End If

        Select Case nAutoDir
            Case 1
                ' nAutoDir values 1, 2 and 3 take the first 4, 6 or 8 characters of the same
                ' formatted time, so a higher setting gives a longer folder name. Any other value
                ' adds no date folder.
                sDateDir = Left(DateFormatting.DateFormatter.FormatDate(Now, 4), 4)
            Case 2
                sDateDir = Left(DateFormatting.DateFormatter.FormatDate(Now, 4), 6)
            Case 3
                sDateDir = Left(DateFormatting.DateFormatter.FormatDate(Now, 4), 8)
            Case Else
                sDateDir = ""
        End Select
        If sDateDir <> "" Then
            AppendUploadDir(sDateDir)
        End If
    End Sub

    ''' <summary>
    ''' Appends one segment to both the physical folder and the URL path, each with its own table
    ''' separator, so they keep pointing at the same place. The physical folder is created on
    ''' demand.
    ''' </summary>
    Private Sub AppendUploadDir(ByVal sDir As Object)
        sUploadDir = sUploadDir & sDir & StringTable.StringLookup.TNLcrSFTa(2562)
        sContentPath = sContentPath & sDir & StringTable.StringLookup.TNLcrSFTa(2568)
        If Not Directory.Exists(sUploadDir) Then
            Directory.CreateDirectory(sUploadDir)
        End If
    End Sub

    ''' <summary>
    ''' Hands validation to a COM upload object. It sets the allowed-extension list, with one table
    ''' separator swapped for another, and the byte limit. The client name is then cut at its last
    ''' path separator and its extension checked. Finally the save call's string result is matched
    ''' against failure values, and an empty result also counts as failure.
    ''' </summary>
    Private Function UploadByComponent3() As Boolean
        UploadByComponent3 = False
        On Error Resume Next
        Dim oUpload As Object = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(2574))
        Dim sFileName, sResult As Object

        CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(2618), CallType.Let, Replace(sAllowExt, StringTable.StringLookup.TNLcrSFTa(2636), StringTable.StringLookup.TNLcrSFTa(2642)))
        ' Limit in bytes: an nAllowSize of 500 becomes 512000.
        CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(2648), CallType.Let, nAllowSize * 1024)
        sFileName = CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(2666), CallType.Get, StringTable.StringLookup.TNLcrSFTa(2684))
        sOriginalFileName = Mid(sFileName, InStrRev(sFileName, StringTable.StringLookup.TNLcrSFTa(2712)) + 1)
        sFileExt = LCase(Mid(sOriginalFileName, InStrRev(sOriginalFileName, StringTable.StringLookup.TNLcrSFTa(2718)) + 1))
        If Not CheckValidExt(sFileExt) Then
            Exit Function
        End If
        sSaveFileName = GetRndFileName(sFileExt)
        ' The generated name from GetRndFileName is passed as the target, together with
        ' sUploadDir.
        sResult = CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(2724), CallType.Get, StringTable.StringLookup.TNLcrSFTa(2744), sUploadDir, True, sSaveFileName)
        Select Case sResult
            Case StringTable.StringLookup.TNLcrSFTa(2768)
                OutScript(StringTable.StringLookup.TNLcrSFTa(2774))
                Exit Function
            Case ""
                OutScript(StringTable.StringLookup.TNLcrSFTa(2830))
                Exit Function
            Case StringTable.StringLookup.TNLcrSFTa(2886)
                OutScript(StringTable.StringLookup.TNLcrSFTa(2892))
                Exit Function
        End Select
        oUpload = Nothing
        UploadByComponent3 = True
    End Function

    ''' <summary>
    ''' Sets the target folder, then checks the posted item's size against the byte limit and a
    ''' second boolean property before reading the name. The file is saved under a generated name
    ''' only after CheckValidExt passes. The whole client value becomes sOriginalFileName, with no
    ''' path stripping.
    ''' </summary>
    Private Function UploadByComponent2() As Boolean
        UploadByComponent2 = False
        On Error Resume Next
        Dim oUpload As Object = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(2946))
        Dim sFileName As Object

        CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(2988), CallType.Let, sUploadDir)
        If CallByName(CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(3000), CallType.Get, StringTable.StringLookup.TNLcrSFTa(3012)), StringTable.StringLookup.TNLcrSFTa(3036), CallType.Get) > nAllowSize * 1024 Then
            Err.Clear()
            OutScript(StringTable.StringLookup.TNLcrSFTa(3060))
            Exit Function
        End If
        If CallByName(CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(3116), CallType.Get, StringTable.StringLookup.TNLcrSFTa(3128)), StringTable.StringLookup.TNLcrSFTa(3152), CallType.Get) Then
            OutScript(StringTable.StringLookup.TNLcrSFTa(3170))
            Exit Function
        End If
        sFileName = CallByName(CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(3226), CallType.Get, StringTable.StringLookup.TNLcrSFTa(3238)), StringTable.StringLookup.TNLcrSFTa(3262), CallType.Get)
        sFileExt = LCase(Mid(sFileName, InStrRev(sFileName, StringTable.StringLookup.TNLcrSFTa(3292)) + 1))
        If Not CheckValidExt(sFileExt) Then
            Exit Function
        End If
        sOriginalFileName = sFileName
        sSaveFileName = GetRndFileName(sFileExt)
        CallByName(CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(3298), CallType.Get, StringTable.StringLookup.TNLcrSFTa(3310)), StringTable.StringLookup.TNLcrSFTa(3334), CallType.Method, sUploadDir & sSaveFileName)
        oUpload = Nothing
        UploadByComponent2 = True
    End Function

    ''' <summary>
    ''' Calls the component with the byte limit and True, then requires at least one file before
    ''' checking the trapped error number. The extension comes from a property with its first
    ''' character dropped by Mid(...,2), then lower-cased.
    ''' </summary>
    Private Function UploadByComponent1() As Boolean
        UploadByComponent1 = False
        On Error Resume Next
        Dim nCount, oFile As Object
        Dim oUpload As Object = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(3350))

        CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(3382), CallType.Method, nAllowSize * 1024, True)
        nCount = CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(3406), CallType.Get)
        If nCount < 1 Then
            OutScript(StringTable.StringLookup.TNLcrSFTa(3418))
            Exit Function
        End If
        If Err.Number = 8 Then
            Err.Clear()
            OutScript(StringTable.StringLookup.TNLcrSFTa(3474))
            Exit Function
        End If
        oFile = CallByName(oUpload, StringTable.StringLookup.TNLcrSFTa(3530), CallType.Get, StringTable.StringLookup.TNLcrSFTa(3544))
        sFileExt = LCase(Mid(CallByName(oFile, StringTable.StringLookup.TNLcrSFTa(3568), CallType.Get), 2))
        If Not CheckValidExt(sFileExt) Then
            Exit Function
        End If
        sOriginalFileName = CallByName(oFile, StringTable.StringLookup.TNLcrSFTa(3578), CallType.Get)
        sSaveFileName = GetRndFileName(sFileExt)
        CallByName(oFile, StringTable.StringLookup.TNLcrSFTa(3598), CallType.Method, sUploadDir & sSaveFileName)
        oFile = Nothing
        oUpload = Nothing
        UploadByComponent1 = True
    End Function

    ''' <summary>
    ''' Uses the first entry of the request's posted-file collection. Path.GetFileName strips any
    ''' client folder, and the extension is taken without its dot and lower-cased. The type check
    ''' runs before the size check, so a disallowed type is reported even when the file is also too
    ''' large.
    ''' </summary>
    Private Function UploadByDotNet() As Boolean
        UploadByDotNet = False
        On Error Resume Next
        Dim oFiles As HttpFileCollection = HttpContext.Current.Request.Files
        Dim oFile As HttpPostedFile = oFiles(0)
        sOriginalFileName = Path.GetFileName(oFile.FileName)
        sFileExt = Path.GetExtension(sOriginalFileName)
        sFileExt = LCase(Mid(sFileExt, 2))
        If Not CheckValidExt(sFileExt) Then
            Exit Function
        End If
        sSaveFileName = GetRndFileName(sFileExt)
        ' Byte limit: nAllowSize 100 allows up to 102400 bytes.
        If oFile.ContentLength > nAllowSize * 1024 Then
            OutScript(StringTable.StringLookup.TNLcrSFTa(3614))
            Exit Function
        End If
        Dim sSavePath As Object = sUploadDir & sSaveFileName
        ' Re-derives the extension from the full save path, after the last table separator, so the
        ' check covers the exact string handed to SaveAs.
        sFileExt = LCase(Mid(sSavePath, InStrRev(sSavePath, StringTable.StringLookup.TNLcrSFTa(3670)) + 1))
        If Not CheckValidExt(sFileExt) Then
            Exit Function
        End If
        oFile.SaveAs(sSavePath)
        ' A SaveAs failure returns False without any script, so the caller simply stops.
        If Err.Number <> 0 Then
            Exit Function
        End If
        oFiles = Nothing
        UploadByDotNet = True
    End Function

    ''' <summary>
    ''' Builds the current time formatted by FormatDate style 5, then a random number from 100 to
    ''' 999, then a table separator and the extension. Int(900*Rnd()) gives 0 to 899 before the 100
    ''' is added.
    ''' </summary>
    Private Function GetRndFileName(ByVal sExt As Object) As Object
        Randomize()
        Dim nRnd As Object = Int(900 * Rnd()) + 100
        Return DateFormatting.DateFormatter.FormatDate(Now, 5) & nRnd & StringTable.StringLookup.TNLcrSFTa(3676) & sExt
    End Function

    ''' <summary>
    ''' Wraps the script in table strings unless sAction equals one table value, in which case
    ''' nothing is written. Either way Response.End ends the response.
    ''' </summary>
    Private Sub OutScript(ByVal sScript As Object)
        If sAction <> StringTable.StringLookup.TNLcrSFTa(3682) Then
            Response.Write(StringTable.StringLookup.TNLcrSFTa(3696) & sScript & StringTable.StringLookup.TNLcrSFTa(3756))
        End If
        Response.End()
    End Sub

    ''' <summary>
    ''' The deny list is a fixed table string and takes priority, so an extension present in both
    ''' lists is rejected. Each entry passes through the table-named Strings function before an
    ''' exact compare with sExt, which every caller has lower-cased. A denied extension clears five
    ''' session entries and writes a plain message without ending the response. An extension merely
    ''' missing from sAllowExt is reported through OutScript.
    ''' </summary>
    Private Function CheckValidExt(ByVal sExt As Object) As Boolean
        Dim i, j As Object
        Dim aAllowExt, bAllow, bDeny As Object
        Dim aDenyExt, sDenyExt As Object
        bAllow = False
        bDeny = False
        aAllowExt = Split(sAllowExt, StringTable.StringLookup.TNLcrSFTa(3778))
        For i = 0 To UBound(aAllowExt)
            If CallStringFunction(StringTable.StringLookup.TNLcrSFTa(3784), aAllowExt(i)) = sExt Then
                bAllow = True
                Exit For
            End If
        Next

        sDenyExt = StringTable.StringLookup.TNLcrSFTa(3798)
        aDenyExt = Split(sDenyExt, StringTable.StringLookup.TNLcrSFTa(3858))
        For j = 0 To UBound(aDenyExt)
            If CallStringFunction(StringTable.StringLookup.TNLcrSFTa(3864), aDenyExt(j)) = sExt Then
                bDeny = True
                Exit For
            End If
        Next

        If bDeny = True Then
            Session.Contents.Remove(StringTable.StringLookup.TNLcrSFTa(3878))
            Session.Contents.Remove(StringTable.StringLookup.TNLcrSFTa(3900))
            Session.Contents.Remove(StringTable.StringLookup.TNLcrSFTa(3920))
            Session.Contents.Remove(StringTable.StringLookup.TNLcrSFTa(3948))
            Session.Contents.Remove(StringTable.StringLookup.TNLcrSFTa(3974))
            Response.Write(StringTable.StringLookup.TNLcrSFTa(3998))
            Return False
        ElseIf bAllow = False Then
            OutScript(StringTable.StringLookup.TNLcrSFTa(4206))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Invokes a public shared member of Microsoft.VisualBasic.Strings by name through reflection,
    ''' passing one argument. A name matching no such member raises MissingMethodException.
    ''' </summary>
    Private Function CallStringFunction(ByVal sName As String, ByVal oValue As Object) As Object
        Return GetType(Strings).InvokeMember(sName, System.Reflection.BindingFlags.InvokeMethod Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {oValue})
    End Function

    ''' <summary>
    ''' Loads this request's style settings. Query values pick the style, upload type, custom folder
    ''' and mark switch, and the matched row's positional fields fill the instance settings. When no
    ''' style matches, it reports through OutScript and returns False.
    ''' </summary>
    Private Function InitParam() As Boolean
        Dim aStyle, bFound As Object
        Dim oConfig As myConfig
        Dim i As Object

        sType = UCase(Trim(Request.QueryString(StringTable.StringLookup.TNLcrSFTa(4260))))
        sStyleName = Trim(Request.QueryString(StringTable.StringLookup.TNLcrSFTa(4272)))
        sCusDir = Trim(Request.QueryString(StringTable.StringLookup.TNLcrSFTa(4286)))
        sMarkParam = Trim(Request.QueryString(StringTable.StringLookup.TNLcrSFTa(4302)))
        ' The custom folder gets one replacement and is then discarded if it starts with either of
        ' two table strings, ends with one, or contains any of three. A rejected value means no
        ' custom folder, not an error.
        sCusDir = Replace(sCusDir, StringTable.StringLookup.TNLcrSFTa(4318), StringTable.StringLookup.TNLcrSFTa(4324))
        If Left(sCusDir, 1) = StringTable.StringLookup.TNLcrSFTa(4330) Or Left(sCusDir, 1) = StringTable.StringLookup.TNLcrSFTa(4336) Or Right(sCusDir, 1) = StringTable.StringLookup.TNLcrSFTa(4342) Or InStr(sCusDir, StringTable.StringLookup.TNLcrSFTa(4348)) > 0 Or InStr(sCusDir, StringTable.StringLookup.TNLcrSFTa(4356)) > 0 Or InStr(sCusDir, StringTable.StringLookup.TNLcrSFTa(4364)) > 0 Then
            sCusDir = ""
        End If

        oConfig = New myConfig()
        ' The config array is stored on DateFormatting.DateFormatter.ServerObject, reached through
        ' the type name, and the loop below reads it from there.
        DateFormatting.DateFormatter.ServerObject = oConfig.getConfigArray(StringTable.StringLookup.TNLcrSFTa(4372))
        oConfig = Nothing

        bFound = False
        ' Starts at index 1, so element 0 is never treated as a style. After a failed search
        ' aStyle still holds the last row, but it is not read.
        For i = 1 To UBound(DateFormatting.DateFormatter.ServerObject)
            aStyle = Split(DateFormatting.DateFormatter.ServerObject(i), StringTable.StringLookup.TNLcrSFTa(4386))
            ' The requested name is lower-cased and compared with the row's name after the
            ' table-named Strings function is applied to it.
            If LCase(sStyleName) = CallStringFunction(StringTable.StringLookup.TNLcrSFTa(4396), aStyle(0)) Then
                bFound = True
                Exit For
            End If
        Next

        If bFound = False Then
            OutScript(StringTable.StringLookup.TNLcrSFTa(4410))
        Else
            ' Fields are positional, so any change to the config row layout means updating every
            ' index read in this block.
            sBaseUrl = aStyle(19)
            nUploadObject = aStyle(20)
            nAutoDir = aStyle(21)
            sUploadDir = aStyle(3)

            ' For all base-URL modes but one, a table prefix is added to a folder that does not
            ' already start with the table character.
            If sBaseUrl <> StringTable.StringLookup.TNLcrSFTa(4468) AndAlso Left(sUploadDir, 1) <> StringTable.StringLookup.TNLcrSFTa(4474) Then
                sUploadDir = StringTable.StringLookup.TNLcrSFTa(4480) & sUploadDir
            End If

            ' sContentPath comes from field 23 for two modes and from the folder made
            ' root-relative for a third. The fourth adds the host prefix from RootPath2DomainPath.
            ' Any other mode leaves it unset.
            Select Case sBaseUrl
                Case StringTable.StringLookup.TNLcrSFTa(4490), StringTable.StringLookup.TNLcrSFTa(4496)
                    sContentPath = aStyle(23)
                Case StringTable.StringLookup.TNLcrSFTa(4502)
                    sContentPath = RelativePath2RootPath(sUploadDir)
                Case StringTable.StringLookup.TNLcrSFTa(4508)
                    sContentPath = RootPath2DomainPath(RelativePath2RootPath(sUploadDir))
            End Select

            ' MapPath turns the virtual folder into a physical one except in one mode, where the
            ' folder is used as given. A trailing separator is then forced on.
            If sBaseUrl <> StringTable.StringLookup.TNLcrSFTa(4514) Then
                sUploadDir = Server.MapPath(sUploadDir)
            End If
            If Right(sUploadDir, 1) <> StringTable.StringLookup.TNLcrSFTa(4520) Then
                sUploadDir &= StringTable.StringLookup.TNLcrSFTa(4526)
            End If

            ' The upload type picks which pair of fields supplies the allowed extensions and the
            ' size limit. Unmatched types use fields 8 and 13.
            Select Case sType
                Case StringTable.StringLookup.TNLcrSFTa(4532)
                    sAllowExt = aStyle(10)
                    nAllowSize = aStyle(15)
                Case StringTable.StringLookup.TNLcrSFTa(4548)
                    sAllowExt = aStyle(6)
                    nAllowSize = aStyle(11)
                Case StringTable.StringLookup.TNLcrSFTa(4560)
                    sAllowExt = aStyle(9)
                    nAllowSize = aStyle(14)
                Case StringTable.StringLookup.TNLcrSFTa(4574)
                    sAllowExt = aStyle(7)
                    nAllowSize = aStyle(12)
                Case StringTable.StringLookup.TNLcrSFTa(4588)
                    sAllowExt = aStyle(44)
                    nAllowSize = aStyle(45)
                Case Else
                    sAllowExt = aStyle(8)
                    nAllowSize = aStyle(13)
            End Select

            nThumbFlag = aStyle(29)
            nThumbMinSize = aStyle(30)
            nThumbSize = aStyle(31)
            nTextMarkFlag = aStyle(32)
            sTextMarkText = aStyle(33)
            sTextMarkColor = aStyle(34)
            nTextMarkFontSize = aStyle(35)
            sTextMarkFontName = aStyle(36)
            sPicMarkPicture = aStyle(37)
            nImageObject = aStyle(38)
            sMarkImageExt = aStyle(39)
            nTextMarkMinWidth = aStyle(40)
            sTextMarkShadowColor = aStyle(41)
            nTextMarkShadowOffset = aStyle(42)
            nTextMarkMinHeight = aStyle(46)
            nTextMarkPosition = aStyle(47)
            nTextMarkWidth = aStyle(48)
            nTextMarkHeight = aStyle(49)
            nTextMarkPaddingH = aStyle(50)
            nTextMarkPaddingV = aStyle(51)
            nPicMarkFlag = aStyle(52)
            nPicMarkMinWidth = aStyle(53)
            nPicMarkMinHeight = aStyle(54)
            nPicMarkPosition = aStyle(55)
            nPicMarkPaddingH = aStyle(56)
            nPicMarkPaddingV = aStyle(57)
            nPicMarkWidth = aStyle(58)
            nPicMarkHeight = aStyle(59)
            sngPicMarkAlpha = Convert.ToSingle(aStyle(60))
            nCusDirFlag = aStyle(61)

            ' A flag value of 2 means the choice is made per request. The mark is applied only
            ' when the mark parameter equals the table value, so after this block the flag is 1 or
            ' 0.
            If nTextMarkFlag = 2 Then
                If sMarkParam = StringTable.StringLookup.TNLcrSFTa(4602) Then
                    nTextMarkFlag = 1
                Else
                    nTextMarkFlag = 0
                End If
            End If
            If nPicMarkFlag = 2 Then
                If sMarkParam = StringTable.StringLookup.TNLcrSFTa(4608) Then
                    nPicMarkFlag = 1
                Else
                    nPicMarkFlag = 0
                End If
            End If
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Paths starting with the table character are returned unchanged. Otherwise the base is the
    ''' requesting script's directory, read from a server variable. Each leading three-character
    ''' prefix matched by the loop is removed from the URL and drops one trailing segment from the
    ''' base, so two such prefixes climb two levels.
    ''' </summary>
    Private Function RelativePath2RootPath(ByVal sUrl As Object) As Object
        If Left(sUrl, 1) = StringTable.StringLookup.TNLcrSFTa(4614) Then
            Return sUrl
        Else
            Dim sWebEditorPath As Object = Request.ServerVariables(StringTable.StringLookup.TNLcrSFTa(4620))
            sWebEditorPath = Left(sWebEditorPath, InStrRev(sWebEditorPath, StringTable.StringLookup.TNLcrSFTa(4646)) - 1)
            Do While Left(sUrl, 3) = StringTable.StringLookup.TNLcrSFTa(4658)
                sUrl = Mid(sUrl, 4)
                sWebEditorPath = Left(sWebEditorPath, InStrRev(sWebEditorPath, StringTable.StringLookup.TNLcrSFTa(4652)) - 1)
            Loop
            Return sWebEditorPath & StringTable.StringLookup.TNLcrSFTa(4668) & sUrl
        End If
    End Function

    ''' <summary>
    ''' Prefixes a site-root path with a host string built from the first part of one server
    ''' variable, a table string and a second server variable. A port suffix is added unless the
    ''' port equals the table value.
    ''' </summary>
    Private Function RootPath2DomainPath(ByVal sUrl As Object) As Object
        Dim sHost As Object = Split(Request.ServerVariables(StringTable.StringLookup.TNLcrSFTa(4674)), StringTable.StringLookup.TNLcrSFTa(4708))(0) & StringTable.StringLookup.TNLcrSFTa(4714) & Request.ServerVariables(StringTable.StringLookup.TNLcrSFTa(4724))
        Dim sPort As Object = Request.ServerVariables(StringTable.StringLookup.TNLcrSFTa(4746))
        If sPort <> StringTable.StringLookup.TNLcrSFTa(4772) Then
            sHost = sHost & StringTable.StringLookup.TNLcrSFTa(4780) & sPort
        End If
        Return sHost & sUrl
    End Function

    ''' <summary>
    ''' Returns the content unchanged when the COM downloader cannot be created. Otherwise a regex
    ''' with sExt inserted as given finds remote URLs, and duplicates are dropped. Each unique URL
    ''' is downloaded and every occurrence replaced with its local URL.
    ''' </summary>
    Private Function ReplaceRemoteUrl(ByVal sContent As Object, ByVal sExt As Object) As Object
        Dim aRemoteFile() As Object
        Dim bRepeat, n, nFileNum As Object
        Dim oMatches As MatchCollection
        Dim oMatch As Match
        Dim sResult As Object
        Dim sLocalName, sRemoteExt As Object
        Dim sPattern As String

        If IsObjInstalled(StringTable.StringLookup.TNLcrSFTa(4786)) = False Then
            sResult = sContent
        Else
            sPattern = StringTable.StringLookup.TNLcrSFTa(4824) & sExt & StringTable.StringLookup.TNLcrSFTa(5014)
            oMatches = Regex.Matches(sContent, sPattern, RegexOptions.IgnoreCase)
            nFileNum = 0
            For Each oMatch In oMatches
                If nFileNum = 0 Then
                    nFileNum = nFileNum + 1
                    ' The list is 1-based: slot 0 stays empty, and nFileNum always equals the top
                    ' index.
                    ReDim aRemoteFile(nFileNum)
                    aRemoteFile(nFileNum) = oMatch.Value.ToString()
                Else
                    bRepeat = False
                    For n = 1 To UBound(aRemoteFile)
                        ' Duplicate test compares the upper-cased match with each stored entry
                        ' passed through the table-named Strings function. The first spelling seen
                        ' is the one kept.
                        If UCase(oMatch.Value.ToString()) = CallStringFunction(StringTable.StringLookup.TNLcrSFTa(5024), aRemoteFile(n)) Then
                            bRepeat = True
                            Exit For
                        End If
                    Next
                    If bRepeat = False Then
                        nFileNum = nFileNum + 1
                        ReDim Preserve aRemoteFile(nFileNum)
                        aRemoteFile(nFileNum) = oMatch.Value.ToString()
                    End If
                End If
            Next

            ' Failed downloads leave their URLs in the content and add nothing to the lists.
            ' Separators are added only from the second saved file onward, so if the first of two
            ' URLs fails, the lists hold just the second name.
            nRemoteCount = 0
            For n = 1 To nFileNum
                sRemoteExt = Mid(aRemoteFile(n), InStrRev(aRemoteFile(n), StringTable.StringLookup.TNLcrSFTa(5038)) + 1)
                sLocalName = GetRndFileName(sRemoteExt)
                If SaveRemoteFile(sLocalName, aRemoteFile(n)) = True Then
                    nRemoteCount = nRemoteCount + 1
                    If nRemoteCount > 1 Then
                        sOriginalFileName &= StringTable.StringLookup.TNLcrSFTa(5044)
                        sSaveFileName &= StringTable.StringLookup.TNLcrSFTa(5050)
                        sPathFileName &= StringTable.StringLookup.TNLcrSFTa(5056)
                    End If
                    sOriginalFileName &= Mid(aRemoteFile(n), InStrRev(aRemoteFile(n), StringTable.StringLookup.TNLcrSFTa(5062)) + 1)
                    sSaveFileName = sSaveFileName & sLocalName
                    sPathFileName = sPathFileName & sContentPath & sLocalName
                    ' CompareMethod.Text rewrites every occurrence regardless of case, matching
                    ' the case-insensitive search.
                    sContent = Replace(sContent, aRemoteFile(n), sContentPath & sLocalName, 1, -1, CompareMethod.Text)
                End If
            Next
            sResult = sContent
        End If
        Return sResult
    End Function

    ''' <summary>
    ''' Fetches the URL through a COM HTTP object, refuses bodies larger than nAllowSize KB, and
    ''' writes the bytes under the local name through a COM stream. It returns True only when no
    ''' error was trapped and the size check passed. Otherwise Err is cleared so the trapped error
    ''' does not carry into later code.
    ''' </summary>
    Private Function SaveRemoteFile(ByVal sLocalFileName As Object, ByVal sRemoteFileUrl As Object) As Object
        Dim oStream As Object
        Dim bTooLarge As Object = False
        Dim oBody, oHttp As Object
        SaveRemoteFile = False
        On Error Resume Next
        oHttp = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(5068))
        CallByName(oHttp, StringTable.StringLookup.TNLcrSFTa(5106), CallType.Method, StringTable.StringLookup.TNLcrSFTa(5118), sRemoteFileUrl, False, "", "")
        CallByName(oHttp, StringTable.StringLookup.TNLcrSFTa(5128), CallType.Method)
        oBody = CallByName(oHttp, StringTable.StringLookup.TNLcrSFTa(5140), CallType.Get)
        oHttp = Nothing

        ' The size is checked only after the body has been fully downloaded.
        If CallByName(oBody, StringTable.StringLookup.TNLcrSFTa(5168), CallType.Get) > nAllowSize * 1024 Then
            bTooLarge = True
        Else
            oStream = Server.CreateObject(StringTable.StringLookup.TNLcrSFTa(5184))
            CallByName(oStream, StringTable.StringLookup.TNLcrSFTa(5212), CallType.Let, 1)
            CallByName(oStream, StringTable.StringLookup.TNLcrSFTa(5224), CallType.Method)
            CallByName(oStream, StringTable.StringLookup.TNLcrSFTa(5236), CallType.Method, oBody)
            CallByName(oStream, StringTable.StringLookup.TNLcrSFTa(5250), CallType.Method, sUploadDir & sLocalFileName, 2)
            CallByName(oStream, StringTable.StringLookup.TNLcrSFTa(5274), CallType.Method)
            CallByName(oStream, StringTable.StringLookup.TNLcrSFTa(5290), CallType.Method)
            oStream = Nothing
        End If

        If Err.Number = 0 And bTooLarge = False Then
            SaveRemoteFile = True
            Exit Function
        End If
        Err.Clear()
    End Function

    ''' <summary>
    ''' Probes by asking Server, through a table-named member, to create the class; no error means
    ''' it is available. Err is reset afterwards so the probe leaves nothing behind for callers'
    ''' error checks.
    ''' </summary>
    Private Function IsObjInstalled(ByVal sClassString As Object) As Object
        On Error Resume Next
        IsObjInstalled = False
        Err.Number = 0
        Dim oTest As Object
        oTest = CallByName(Server, StringTable.StringLookup.TNLcrSFTa(5304), CallType.Get, sClassString)
        If 0 = Err.Number Then
            IsObjInstalled = True
        End If
        oTest = Nothing
        Err.Number = 0
    End Function

    ''' <summary>
    ''' Applies four fixed replacements in order, so later steps also see text produced by earlier
    ''' ones. A DBNull value gives an empty string.
    ''' </summary>
    Private Function InHTML(ByVal sHTML As Object) As Object
        Dim sResult As Object
        sResult = ""
        If Not IsDBNull(sHTML) Then
            sHTML = Replace(sHTML, StringTable.StringLookup.TNLcrSFTa(5332), StringTable.StringLookup.TNLcrSFTa(5338))
            sHTML = Replace(sHTML, StringTable.StringLookup.TNLcrSFTa(5352), StringTable.StringLookup.TNLcrSFTa(5358))
            sHTML = Replace(sHTML, StringTable.StringLookup.TNLcrSFTa(5370), StringTable.StringLookup.TNLcrSFTa(5376))
            sHTML = Replace(sHTML, StringTable.StringLookup.TNLcrSFTa(5388), StringTable.StringLookup.TNLcrSFTa(5394))
            sResult = sHTML
        End If
        Return sResult
    End Function

End Class
End Namespace
