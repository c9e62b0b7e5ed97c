''' <summary>
''' Computes the MD5 digest of a string's UTF-8 bytes and returns it as 32 lowercase hex digits. MD5
''' calls ConvertToWordArray to pad the bytes into blocks of 16 little-endian words. It then runs
''' each block through four rounds of 16 steps (md5_FF, md5_GG, md5_HH, md5_II), which combine md5_F
''' to md5_I with AddUnsigned and RotateLeft. WordToHex prints the four chaining words at the end.
''' Every word is a Long kept between 0 and &amp;HFFFFFFFF by masking after each shift or add.
''' HtmlShop_InitIncludeFiles must run before MD5, because WordToHex takes its byte mask from the
''' m_lOnBits table that it fills.
''' </summary>
Public Class _System_MD5
    Public HtmlShop_Host_Class_Object
    Public Const BITS_TO_A_BYTE = 8
    Public Const BYTES_TO_A_WORD = 4
    ''' <summary>
    ''' Equals BITS_TO_A_BYTE times BYTES_TO_A_WORD, 8 * 4.
    ''' </summary>
    Public Const BITS_TO_A_WORD = 32
    ''' <summary>
    ''' A bound of 30 gives 31 slots, indices 0 through 30.
    ''' </summary>
    Public m_lOnBits(30) As Object
    ''' <summary>
    ''' After HtmlShop_InitIncludeFiles, m_l2Power(i) is 2 to the power i, so m_l2Power(3) is 8;
    ''' until then every slot is Nothing.
    ''' </summary>
    Public m_l2Power(30) As Object
#Region "VB to C# defines"
    Dim Response As System.Web.HttpResponse
    Dim Request As System.Web.HttpRequest
    Dim Application As System.Web.HttpApplicationState
    Dim Server As System.Web.HttpServerUtility
    Dim Session As System.Web.SessionState.HttpSessionState
#End Region
#Region "HtmShop Base Methods"
#Region "HtmlShop Method InitIncludeFiles"
	Sub HtmlShop_InitIncludeFiles()
		Dim i
		For i = 0 To 30
			' The ^ operator yields a Double, so these untyped slots hold Double values; for
			' example 2 ^ 30 is 1073741824.
			m_l2Power(i) = CLng(2) ^ i
			' ^ binds tighter than -, so this is a mask of the low i + 1 bits: i = 7 gives 2 ^ 8 -
			' 1 = 255, the byte mask WordToHex uses.
			m_lOnBits(i) = CLng(2) ^ (i + 1) - 1
		Next
	End Sub
#End Region
#Region "HtmlShop Method UnloadIncludeFiles"
	Sub HtmlShop_UnloadIncludeFiles()
	End Sub
#End Region
#End Region

    ''' <summary>
    ''' Only construct during a web request: HttpContext.Current is Nothing otherwise, so this
    ''' throws. Session stays Nothing when the handler has no session state.
    ''' </summary>
    Sub New()
		Response = System.Web.HttpContext.Current.Response
		Request = System.Web.HttpContext.Current.Request
		Application = System.Web.HttpContext.Current.Application
		Server = System.Web.HttpContext.Current.Server
		Session = System.Web.HttpContext.Current.Session
    End Sub


    ' The MD5 digest (RFC 1321) over 32-bit words held in Long values from 0 to &HFFFFFFFF.
    Const WORD_MASK As Long = &HFFFFFFFFL

    Function LShift(ByRef lValue, ByRef iShiftBits)
        ' Bits pushed past bit 31 are dropped by the mask: LShift(&H80000001, 1) is &H100000002
        ' before masking and &H2 after.
        LShift = (CLng(lValue) << CInt(iShiftBits)) And WORD_MASK
    End Function

    Function RShift(ByRef lValue, ByRef iShiftBits)
        ' Masking first makes the shift act on the 32-bit value only, so higher bits of a wider
        ' Long never slide down into the result.
        RShift = (CLng(lValue) And WORD_MASK) >> CInt(iShiftBits)
    End Function

    Function RotateLeft(ByRef lValue, ByRef iShiftBits)
        ' Shifting left by n and right by 32 - n and joining the halves rotates the word; rotating
        ' &H80000001 by 1 gives &H2 Or &H1 = &H3.
        RotateLeft = LShift(lValue, iShiftBits) Or RShift(lValue, BITS_TO_A_WORD - iShiftBits)
    End Function

    Function AddUnsigned(ByRef lX, ByRef lY)
        ' Two values up to &HFFFFFFFF sum to at most 33 bits, which fits in a Long; the mask keeps
        ' the low 32 bits, so &HFFFFFFFF + 1 wraps to 0.
        AddUnsigned = (CLng(lX) + CLng(lY)) And WORD_MASK
    End Function

    Function md5_F(ByRef x, ByRef y, ByRef z)
        ' Not on a Long sets all 64 bits, so the mask keeps the complement within 32 bits and the
        ' result non-negative.
        md5_F = (x And y) Or ((Not x) And z And WORD_MASK)
    End Function

    Function md5_G(ByRef x, ByRef y, ByRef z)
        md5_G = (x And z) Or (y And (Not z) And WORD_MASK)
    End Function

    Function md5_H(ByRef x, ByRef y, ByRef z)
        md5_H = x Xor y Xor z
    End Function

    Function md5_I(ByRef x, ByRef y, ByRef z)
        ' As in md5_F, the mask clears the high bits that Not z turns on.
        md5_I = y Xor ((x Or Not z) And WORD_MASK)
    End Function

    Sub md5_FF(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        ' Adds F of the other three words, the message word x and the constant ac to a, rotates
        ' left by s, then adds b; a is ByRef, so the caller's variable is updated in place.
        a = AddUnsigned(RotateLeft(AddUnsigned(a, AddUnsigned(AddUnsigned(md5_F(b, c, d), x), ac)), s), b)
    End Sub

    Sub md5_GG(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        a = AddUnsigned(RotateLeft(AddUnsigned(a, AddUnsigned(AddUnsigned(md5_G(b, c, d), x), ac)), s), b)
    End Sub

    Sub md5_HH(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        a = AddUnsigned(RotateLeft(AddUnsigned(a, AddUnsigned(AddUnsigned(md5_H(b, c, d), x), ac)), s), b)
    End Sub

    Sub md5_II(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        a = AddUnsigned(RotateLeft(AddUnsigned(a, AddUnsigned(AddUnsigned(md5_I(b, c, d), x), ac)), s), b)
    End Sub

    ''' <summary>
    ''' The message's UTF-8 bytes as little-endian words, padded with &H80, zeros and the length
    ''' in bits to a multiple of 16 words.
    ''' </summary>
    Function ConvertToWordArray(ByRef sMessage)
        Dim bytes, lNumberOfWords, lWordArray(), lByteCount, lWordCount
        bytes = System.Text.Encoding.UTF8.GetBytes(CStr(sMessage))
        ' Room for the bytes, the &H80 marker and the 8-byte length, rounded up to whole 64-byte
        ' blocks of 16 words: 0 or 55 bytes give 16 words, 56 bytes give 32.
        lNumberOfWords = ((bytes.Length + 8) \ 64 + 1) * 16
        ReDim lWordArray(lNumberOfWords - 1)
        ' Zeroes every word so the Or steps below build each word from clean bits.
        For lWordCount = 0 To lNumberOfWords - 1
            lWordArray(lWordCount) = 0L
        Next
        For lByteCount = 0 To bytes.Length - 1
            lWordCount = lByteCount \ BYTES_TO_A_WORD
            ' Byte n goes into word n \ 4 at bit 8 * (n Mod 4), low byte first; for "abc" word 0
            ' becomes &H636261.
            lWordArray(lWordCount) = lWordArray(lWordCount) Or LShift(CLng(bytes(lByteCount)), (lByteCount Mod BYTES_TO_A_WORD) * BITS_TO_A_BYTE)
        Next
        lWordCount = bytes.Length \ BYTES_TO_A_WORD
        ' The &H80 marker goes right after the last byte: for "abc" it lands at bit 24 of word 0,
        ' giving &H80636261.
        lWordArray(lWordCount) = lWordArray(lWordCount) Or LShift(&H80L, (bytes.Length Mod BYTES_TO_A_WORD) * BITS_TO_A_BYTE)
        ' The message length in bits fills the last two words, low word first: 3 bytes give 24
        ' here and 0 in the final word.
        lWordArray(lNumberOfWords - 2) = LShift(CLng(bytes.Length), 3)
        ' Shifting the byte count right by 29 equals shifting the bit count right by 32, which
        ' yields the bits that do not fit in the low word.
        lWordArray(lNumberOfWords - 1) = RShift(CLng(bytes.Length), 29)
        ConvertToWordArray = lWordArray
    End Function

    Function WordToHex(ByRef lValue)
        Dim lCount
        WordToHex = ""
        For lCount = 0 To 3
            ' Each byte is printed low byte first and padded to two digits, so &H67452301 prints
            ' as 01234567.
            WordToHex = WordToHex & Right("0" & LCase(Hex(RShift(lValue, lCount * BITS_TO_A_BYTE) And m_lOnBits(BITS_TO_A_BYTE - 1))), 2)
        Next
    End Function

    ''' <summary>
    ''' The MD5 of a text as 32 lowercase hex digits.
    ''' </summary>
    Function MD5(ByRef sMessage)
        Dim x, k, AA, BB, CC, DD, a, b, c, d
        x = ConvertToWordArray(sMessage)
        ' The four chaining words start from the fixed initial values of MD5.
        a = &H67452301L : b = &HEFCDAB89L : c = &H98BADCFEL : d = &H10325476L
        ' One pass per 64-byte block; UBound(x) + 1 is always a multiple of 16, so k + 15 stays in
        ' range.
        For k = 0 To UBound(x) Step 16
            ' The values from before the block are saved so they can be added back once the
            ' block's 64 steps are done.
            AA = a : BB = b : CC = c : DD = d
            ' Round one uses md5_F with message words 0 to 15 in order and shifts 7, 12, 17, 22;
            ' the argument order rotates a, b, c, d so each call updates the next word.
            md5_FF(a, b, c, d, x(k + 0), 7, &HD76AA478L) : md5_FF(d, a, b, c, x(k + 1), 12, &HE8C7B756L)
            md5_FF(c, d, a, b, x(k + 2), 17, &H242070DBL) : md5_FF(b, c, d, a, x(k + 3), 22, &HC1BDCEEEL)
            md5_FF(a, b, c, d, x(k + 4), 7, &HF57C0FAFL) : md5_FF(d, a, b, c, x(k + 5), 12, &H4787C62AL)
            md5_FF(c, d, a, b, x(k + 6), 17, &HA8304613L) : md5_FF(b, c, d, a, x(k + 7), 22, &HFD469501L)
            md5_FF(a, b, c, d, x(k + 8), 7, &H698098D8L) : md5_FF(d, a, b, c, x(k + 9), 12, &H8B44F7AFL)
            md5_FF(c, d, a, b, x(k + 10), 17, &HFFFF5BB1L) : md5_FF(b, c, d, a, x(k + 11), 22, &H895CD7BEL)
            md5_FF(a, b, c, d, x(k + 12), 7, &H6B901122L) : md5_FF(d, a, b, c, x(k + 13), 12, &HFD987193L)
            md5_FF(c, d, a, b, x(k + 14), 17, &HA679438EL) : md5_FF(b, c, d, a, x(k + 15), 22, &H49B40821L)
            ' Round two uses md5_G with shifts 5, 9, 14, 20; its message index starts at 1 and
            ' steps by 5 modulo 16, giving 1, 6, 11, 0 and so on.
            md5_GG(a, b, c, d, x(k + 1), 5, &HF61E2562L) : md5_GG(d, a, b, c, x(k + 6), 9, &HC040B340L)
            md5_GG(c, d, a, b, x(k + 11), 14, &H265E5A51L) : md5_GG(b, c, d, a, x(k + 0), 20, &HE9B6C7AAL)
            md5_GG(a, b, c, d, x(k + 5), 5, &HD62F105DL) : md5_GG(d, a, b, c, x(k + 10), 9, &H2441453L)
            md5_GG(c, d, a, b, x(k + 15), 14, &HD8A1E681L) : md5_GG(b, c, d, a, x(k + 4), 20, &HE7D3FBC8L)
            md5_GG(a, b, c, d, x(k + 9), 5, &H21E1CDE6L) : md5_GG(d, a, b, c, x(k + 14), 9, &HC33707D6L)
            md5_GG(c, d, a, b, x(k + 3), 14, &HF4D50D87L) : md5_GG(b, c, d, a, x(k + 8), 20, &H455A14EDL)
            md5_GG(a, b, c, d, x(k + 13), 5, &HA9E3E905L) : md5_GG(d, a, b, c, x(k + 2), 9, &HFCEFA3F8L)
            md5_GG(c, d, a, b, x(k + 7), 14, &H676F02D9L) : md5_GG(b, c, d, a, x(k + 12), 20, &H8D2A4C8AL)
            ' Round three uses md5_H with shifts 4, 11, 16, 23; its index starts at 5 and steps by
            ' 3, giving 5, 8, 11, 14, 1 and so on.
            md5_HH(a, b, c, d, x(k + 5), 4, &HFFFA3942L) : md5_HH(d, a, b, c, x(k + 8), 11, &H8771F681L)
            md5_HH(c, d, a, b, x(k + 11), 16, &H6D9D6122L) : md5_HH(b, c, d, a, x(k + 14), 23, &HFDE5380CL)
            md5_HH(a, b, c, d, x(k + 1), 4, &HA4BEEA44L) : md5_HH(d, a, b, c, x(k + 4), 11, &H4BDECFA9L)
            md5_HH(c, d, a, b, x(k + 7), 16, &HF6BB4B60L) : md5_HH(b, c, d, a, x(k + 10), 23, &HBEBFBC70L)
            md5_HH(a, b, c, d, x(k + 13), 4, &H289B7EC6L) : md5_HH(d, a, b, c, x(k + 0), 11, &HEAA127FAL)
            md5_HH(c, d, a, b, x(k + 3), 16, &HD4EF3085L) : md5_HH(b, c, d, a, x(k + 6), 23, &H4881D05L)
            md5_HH(a, b, c, d, x(k + 9), 4, &HD9D4D039L) : md5_HH(d, a, b, c, x(k + 12), 11, &HE6DB99E5L)
            md5_HH(c, d, a, b, x(k + 15), 16, &H1FA27CF8L) : md5_HH(b, c, d, a, x(k + 2), 23, &HC4AC5665L)
            ' Round four uses md5_I with shifts 6, 10, 15, 21; its index starts at 0 and steps by
            ' 7, giving 0, 7, 14, 5 and so on.
            md5_II(a, b, c, d, x(k + 0), 6, &HF4292244L) : md5_II(d, a, b, c, x(k + 7), 10, &H432AFF97L)
            md5_II(c, d, a, b, x(k + 14), 15, &HAB9423A7L) : md5_II(b, c, d, a, x(k + 5), 21, &HFC93A039L)
            md5_II(a, b, c, d, x(k + 12), 6, &H655B59C3L) : md5_II(d, a, b, c, x(k + 3), 10, &H8F0CCC92L)
            md5_II(c, d, a, b, x(k + 10), 15, &HFFEFF47DL) : md5_II(b, c, d, a, x(k + 1), 21, &H85845DD1L)
            md5_II(a, b, c, d, x(k + 8), 6, &H6FA87E4FL) : md5_II(d, a, b, c, x(k + 15), 10, &HFE2CE6E0L)
            md5_II(c, d, a, b, x(k + 6), 15, &HA3014314L) : md5_II(b, c, d, a, x(k + 13), 21, &H4E0811A1L)
            md5_II(a, b, c, d, x(k + 4), 6, &HF7537E82L) : md5_II(d, a, b, c, x(k + 11), 10, &HBD3AF235L)
            md5_II(c, d, a, b, x(k + 2), 15, &H2AD7D2BBL) : md5_II(b, c, d, a, x(k + 9), 21, &HEB86D391L)
            ' Adding the saved words back, modulo 2 ^ 32, chains this block's result into the next
            ' block.
            a = AddUnsigned(a, AA) : b = AddUnsigned(b, BB) : c = AddUnsigned(c, CC) : d = AddUnsigned(d, DD)
        Next
        ' a to d are joined in that order, each printed low byte first, giving 32 hex digits.
        MD5 = WordToHex(a) & WordToHex(b) & WordToHex(c) & WordToHex(d)
    End Function

End Class
