' Holds the shared settings and helpers of a tool that packs Excel/WPS workbooks. It covers global
' fields passed between its windows and the packed .exe, AES and DES string encryption with Base64
' output, digit-substitution encodings, hardware and USB identifiers read through WMI and
' kernel32, and a block-wise unpacker. The unpack block size lives in ConstfsLen_Fri.
' GetNewConstLen picks it at random when packing, GetNewConstLen4JB restores it from a
' two-character tag, and Jiebao reads with it, so one of those two must run before Jiebao. Encrypt
' and Decrypt overwrite the module-level key on every call, and EncryptSBM uses whatever key the
' last of those calls left.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Management
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.CallType
Imports System.Drawing
Module M_Sub
    '需要在自动打包时指定写入的部分
    Friend Const ConstSurpportExt_Fri As String = ".et|.xls|.xlsx|.xlsm|.xlsb|"  '支持的文件类型

    Friend Const ConstExeHeader_Fri As String = "Z0Q4"
    ''' <summary>
    ''' Within this module it is assigned only by GetNewConstLen and GetNewConstLen4JB. Both set it
    ''' to a whole number of 51200-byte units (1024*50), from 1 to 30 units. Jiebao divides by it,
    ''' so it must be set before unpacking.
    ''' </summary>
    Friend ConstfsLen_Fri As Long    '每次写入的字节数参数，原来是b_gm，现与secData-1b+"Z0Q4"b正好是1024*50的倍数,不是则后加255字节
    '-------'''''请勿更改以下所有参数'''''----------
    Friend YuanSuFilesPath_Fri As New Dictionary(Of Integer, String)   '被封装的要素文件路径，最多15个文件**
    Friend DabaoFilesToFatZALRINEX_Fri As New List(Of String) '放入文件夹用于大包封装的路径
    Friend ZcJY_Try_Fri As Boolean        '决定有没有试用期限制
    Friend DateCanUse_Fri As Date         '使用期限到
    Friend ZcYet_Fri As Boolean           '是不是只注册了的
    Friend ZcYetIsEnt_Fri As Boolean      '是不是只已注册为企业用户版本
    Friend HaveCS_Fri As Boolean          '是否放入到分组中正在使用
    Friend AutoIcoAppened_UserDir_Fri As String  '放入到分组中后，保存到用户文件夹下的.exe程序的图标路径
    Friend PicQdColor_Fri As Color        '标识文件已经在加密窗口打开的编辑区的背景颜色，如果不在编辑区时显示系统颜色  Color.FromArgb(255, 244, 255, 244)
    Friend SoftName_Fri As String         '软件名称
    Friend YourJQM_Fri As String          '机器码
    Friend MySoftSBM_Fri As String        '本软件识别码
    Friend HaveWPSInstalled_Fri As Boolean    '是否已安装WPS
    Friend IsFatZALRINEX_Fri As Boolean          '准备放入到FatXX中
    Friend curEXEPath_Fri As String       '使用.exe封装后，保存到用户的硬盘上的路径
    Friend ModifiedIco4Exe_Fri As Boolean       '打包为.exe确定时更改了图标
    Friend FzjAppDataPath_Fri As String   'Excel封装机的\appdata\Local的路径
    Friend HaveVBACODE_Fri As Boolean    '你的工作簿是否能写入宏代码？
    Friend HaveJSACODE_Fri As Boolean    '你用的wps工作簿是否能写入脚本？
    Friend YourExcelVer_Fri As String     '你的Excel的版本（实际中可能是基于excel打开wps文件并封装的）
    Friend ExcelFZJVer_Fri As String    '本软件加密时需要的Excel版本，基于此版本的Excel加密成的Excel才能在.exe时用，不然就是乱码，只要装的版本不低于本版本的Excel安装版，无论打开密码是否相同，都不会提示报密
    Friend ExcelVer_Fri As String      '保存时需要的Excel版本，强制保存的工作簿的版本号，是一串数字
    Friend MadeByZC_Fri As String       '作者的名字
    Friend UserSaveAs_Fri As String      '用户有可能指定的保存路径，默认情况下为封装后的文件所在文件夹
    '-----------与.et/wps.exe交换参数时的代码----------------------
    Friend HaveRightHuanYuan_Fri As Boolean    '有否注册的还原密码的权限
    Friend EachShtThisWKVisible_Fri As String    '工作簿中的各个工作表是否可见的，用于关联着两个窗口进行交换
    Friend GivenWords_Fri As String     '要交换的隐藏显示的工作表的字符串，用于关联着两个窗口进行交换
    Friend ExeTipWhen_Fri As String     '是否将EXE的加密结果的说明进行了编辑的，属性YourAnimateStr_Fri

    Friend FZJUserInfo_Fri As String    '传给.exe的用户信息，有8个字段，用|分开
    Friend DicLoginPsdPair_Fri As New Dictionary(Of String, String)  '登录密码对，key为账号，value为密码  
    Friend DicLoginCanOpenShtPair_Fri As New Dictionary(Of String, String) '登录账号对能打开的Sheets，免密码的也记在这里，如果是admin，则是就是“*”
    Friend PassWordWK_Fri As String     '工作簿打开密码（加密为KEY)
    Friend PassWordSht_Fri As String    '工作表修改密码（加密为KEY)
    Friend YourSpecialPC_Fri As String = "*"
    Friend SheetVisbleOriBook_Fri As New List(Of String)
    Friend HowShowExeBT_Fri As String   '从EXE中用户设置的启动时是否显示登录窗口的设置，属性HowLoginExe
    Friend HowShowExeBT2_Fri As String  '用于存放HowShowExeBT_Fri的读取前的中间值
    Friend HelpClickFileWeb_Fri As String   '用户要求设置的点开首帮文档后的网址
    Friend WPS_Cloud_DiskStrA_Fri As String '用户可设置为不能保存在云盘中
    Friend WPS_Cloud_DiskStrAa_Fri As String '用户可设置为不能保存在云盘中

    Friend ExtraFilesPath_Fri As String    '随带的支持文件（例如图片或者程序）相对于 FZJWork 的路径
    Friend PackReadOnly_Fri As String      '是否只读打包
    ''' <summary>
    ''' Used by Encrypt and Decrypt when no keyStr is passed. Only its first 8 characters become the
    ''' DES key.
    ''' </summary>
    Private Const EncryptionKey As String = "DES_KEY_PLACEHOLDER"
    ''' <summary>
    ''' Read as 30 consecutive two-character tags. CovertNumto30 returns the tag for a given unit
    ''' count, and GetNewConstLen4JB searches the tags to get the count back.
    ''' </summary>
    Private Const nChars As String = "181208011410160406270229092419110313252226071530202805211723"
    ''' <summary>
    ''' Pool from which Covert10toNum draws one random filler character for each digit 0.
    ''' </summary>
    Private Const rChars As String = "z9y=Em<]Sro75;wab[+2q0pvT?4%b"
    ''' <summary>
    '''部分参数
    ''' </summary>
    ''' <remarks></remarks>
    Public Const WM_CLOSE As Integer = &H10
    Public Const SWP_SHOWWINDOW As Integer = 64 ' &H0x0040  
    Public Const SWP_NOMOVE As Integer = &H2
    Public Const SWP_NOSIZE As Integer = &H1
    Public Const constZhuanYong As String = "专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 100000000 购买，感谢支持!"


    ''' <summary>
    ''' Its UTF-8 bytes are the AES key in EncryptString and DecryptString. AES accepts only 16, 24
    ''' or 32 key bytes, so the string must encode to one of those lengths.
    ''' </summary>
    Public Const PublicKeyStr_This As String = "AES_KEY_PLACEHOLDER_32_BYTES_LEN"






    Public Const constMsgBT As String = "温馨提示"
    Public Const WM_KEYDOWN As Integer = 256
    Public Const WM_KEYUP As Integer = 257
    '按键常量
    Public Const VK_F As Integer = &H40
    Public Const VK_P As Integer = &H50
    Public Const VK_R As Integer = &H52
    Public Const VK_T As Integer = &H54
    Public Const VK_NUMLOCK As Integer = &H90 'NUM LOCK KEY  
    Public Const KEYEVENTF_KEYUP As Integer = &H2
    Public Const VK_Capital As Integer = &H14 '大小写锁定键 CapsLock     ' CAPSLOCK KEY  
    Public Const VK_MENU As Integer = &H12 ' Alt Key
    Public Const VK_F11 As Integer = &H7A ' F11 Key

    Public Const SW_SHOW As Integer = 5
    Public Const SWP_FRAMECHANGED As Integer = &H20
    Declare Auto Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Boolean
    Declare Auto Function GetForegroundWindow Lib "user32.dll" () As IntPtr
    ''' <summary>
    ''' Empty until Encrypt or Decrypt fills it with the UTF-8 bytes of the first 8 key characters.
    ''' </summary>
    Private key() As Byte = {}
    ''' <summary>
    ''' Fixed 8-byte IV, matching the DES block size. It is shared by Encrypt, Decrypt and
    ''' EncryptSBM, so the same plaintext and key always give the same ciphertext.
    ''' </summary>
    Private IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
    '声明系统提供的Keybd_Event事件（即模拟键盘事件）  
    Declare Sub keybd_event Lib "user32.dll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Long, ByVal dwExtraInfo As Long)

    '检查键盘上NumLock按键状态  
    Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short
    Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Long, ByVal lpMaximumComponentLength As Integer, ByVal lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Declare Auto Function FindWindowEx Lib "user32.dll" (ByVal hwndParent As IntPtr, ByVal hwndChildAfter As IntPtr, ByVal lpszClass As String, ByVal lpszWindow As String) As IntPtr
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    ''' <summary>
    ''' Each cryptographically random byte is reduced modulo the 62 allowed characters. For example,
    ''' byte 200 gives 200 mod 62 = 14, which is 'o'. A length of 0 yields an empty string.
    ''' </summary>
    Public Function GenerateRandomString(ByVal length As Integer) As String
        Dim chars As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim stringData(length - 1) As Byte
        Dim rngCsp As New RNGCryptoServiceProvider()
        rngCsp.GetBytes(stringData)

        Dim builder As New StringBuilder(length)
        For i As Integer = 0 To stringData.Length - 1
            Dim value As Integer = stringData(i) Mod chars.Length
            builder.Append(chars(value))
        Next

        Return builder.ToString()
    End Function
    ''' <summary>
    ''' 生成指定长度的随机字节数组
    ''' </summary>
    ''' <param name="length">需要生成的字节个数</param>
    ''' <returns>随机生成的byte[]</returns>
    ''' <remarks></remarks>
    Public Function GenerateRandomBytes(ByVal length As Integer) As Byte()
        ' A length of 0 gives an empty array, because the upper bound becomes -1.
        Using RngCsp As RNGCryptoServiceProvider = New RNGCryptoServiceProvider()
            Dim data(length - 1) As Byte
            RngCsp.GetBytes(data)
            Return data
        End Using
    End Function

    ''' <summary>
    ''' 使用AES与随机IV对输入的明文进行加密
    ''' </summary>
    ''' <param name="plainText">明文（可使用ASCII与Unicode）</param>
    ''' <param name="IV">初始化向量（密码块）</param>
    ''' <returns>加密后的desBase</returns>
    ''' <remarks></remarks>
    Public Function EncryptString(ByVal plainText As String, ByVal IV() As Byte) As String
        ' The result holds only the Base64 ciphertext, not the IV. The caller must keep the IV and
        ' pass it to DecryptString as Base64. The IV must be 16 bytes for AES.
        Using AesCsp As Aes = Aes.Create()
            AesCsp.Key = Encoding.UTF8.GetBytes(PublicKeyStr_This) '对应的密钥  
            AesCsp.IV = IV
            Dim Encryptor As ICryptoTransform = AesCsp.CreateEncryptor(AesCsp.Key, AesCsp.IV)
            Using MSEncrypt As IO.MemoryStream = New IO.MemoryStream()
                Using CSEncrypt As CryptoStream = New CryptoStream(MSEncrypt, Encryptor, CryptoStreamMode.Write)
                    ' The writer's Using block has to close before ToArray is called. Disposing
                    ' the writer closes the CryptoStream, which writes the final padded block.
                    ' Reading the MemoryStream earlier would lose that block.
                    Using SWEncrypt As System.IO.StreamWriter = New IO.StreamWriter(CSEncrypt)
                        SWEncrypt.Write(plainText)
                    End Using
                    Return Convert.ToBase64String(MSEncrypt.ToArray())
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 使用AES与随机IV对输入的密文进行解密
    ''' </summary>
    ''' <param name="cipherTextBase64">密文(uft-8)</param>
    ''' <param name="IVBase64">初始化向量（密码块）</param>
    ''' <returns>解密后的明文（uft-8)</returns>
    ''' <remarks></remarks>
    Public Function DecryptString(ByVal cipherTextBase64 As String, ByVal IVBase64 As String) As String
        ' Both arguments are Base64. Malformed text throws here, and nothing in this method
        ' catches it. A wrong IV or key fails later, during padding removal or as garbled text.
        Dim cipherText() As Byte = Convert.FromBase64String(cipherTextBase64)
        Dim IV() As Byte = Convert.FromBase64String(IVBase64)
        Using AesCsp As Aes = Aes.Create()
            AesCsp.Key = Encoding.UTF8.GetBytes(PublicKeyStr_This) '对应的密钥  
            AesCsp.IV = IV
            Dim Decryptor As ICryptoTransform = AesCsp.CreateDecryptor(AesCsp.Key, AesCsp.IV)
            Using MSDecrypt As IO.MemoryStream = New IO.MemoryStream(cipherText)
                Using CSDecrypt As CryptoStream = New CryptoStream(MSDecrypt, Decryptor, CryptoStreamMode.Read)
                    Using SRDecrypt As System.IO.StreamReader = New IO.StreamReader(CSDecrypt)
                        Return SRDecrypt.ReadToEnd()
                    End Using
                End Using
            End Using

        End Using
    End Function
    ''' <summary>
    ''' Any failure is swallowed and returns an empty string. It relies on the key array already set
    ''' by a prior Encrypt or Decrypt call.
    ''' </summary>
    Public Function EncryptSBM(ByVal stringToEncrypt As String) As String   '目前似乎不用了
        Try
            Dim des As DESCryptoServiceProvider = New DESCryptoServiceProvider
            Dim inputByteArray() As Byte
            inputByteArray = Encoding.UTF8.GetBytes(stringToEncrypt)
            Dim mStream As MemoryStream = New MemoryStream
            Dim cStream As CryptoStream = New CryptoStream(mStream, des.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            cStream.Write(inputByteArray, 0, inputByteArray.Length)
            cStream.FlushFinalBlock()
            Return Convert.ToBase64String(mStream.ToArray)
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Splits on commas and keeps only the parts that parse as numbers, rejoined with commas. A 0
    ''' or -1 anywhere short-circuits the whole result. For example, "3,abc,5" gives "3,5", "3,0,5"
    ''' gives "0", an empty input gives "0", and "abc" gives "".
    ''' </summary>
    Public Function RemoveNonNumeric(ByVal input As String) As String
        If input = "" Then Return "0"
        Dim numbers As String() = input.Split(New Char() {","c})
        Dim validNumbers As New StringBuilder()

        For Each number As String In numbers
            If IsNumericMa(number) Then '看是不是数字
                If CType(number, Integer) = 0 Then Return "0"
                If CType(number, Integer) = -1 Then Return "-1"
                If validNumbers.Length > 0 Then
                    validNumbers.Append(",")
                End If
                ' CInt rounds any fractional part using banker's rounding, so "2.5" is kept as
                ' "2".
                validNumbers.Append(CInt(number).ToString)

            End If
        Next

        Return validNumbers.ToString()
    End Function

    ''' <summary>
    ''' NumberStyles.Any with the current culture accepts surrounding spaces, signs, thousands
    ''' separators, a decimal point, exponents and the currency symbol. For example, " 12 " and
    ''' "1e3" both count as numeric.
    ''' </summary>
    Public Function IsNumericMa(ByVal value As String) As Boolean
        Dim style As Globalization.NumberStyles = Globalization.NumberStyles.Any
        Dim ci As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        Dim result As Double
        Return Double.TryParse(value, style, ci, result)
    End Function
    ''' <summary>
    ''' A repeatCount of 0 returns an empty string, since the loop body never runs.
    ''' </summary>
    Public Function RepeatString(ByVal sourceString As String, ByVal repeatCount As Integer) As String
        Dim resultBuilder As StringBuilder = New StringBuilder(sourceString.Length * repeatCount)
        For i As Integer = 1 To repeatCount
            resultBuilder.Append(sourceString)
        Next
        Return resultBuilder.ToString()
    End Function
    ''' <summary>
    ''' Removes every character outside U+4E00 to U+9FA5, the basic CJK ideograph range. Letters,
    ''' digits and full-width punctuation are dropped, so "A中b文1，" gives "中文".
    ''' </summary>
    Public Function ExtractChineseChars(ByVal input As String) As String
        Dim chinesePattern As String = "[^\u4e00-\u9fa5]"
        Dim rgx As Regex = New Regex(chinesePattern)
        Return rgx.Replace(input, "")
    End Function
    ''' <summary>
    ''' Scales so the longer side equals longsize while keeping the aspect ratio. For example,
    ''' 1600x900 with longsize 400 gives scale 4 and a 400x225 result. A longsize larger than the
    ''' image enlarges it. The output is always JPEG, whatever the extension of savePath.
    ''' </summary>
    Public Sub ResizeImageAndSave(ByVal imagePath As String, ByVal savePath As String,
            ByVal longsize As Integer)  ' 自动等比例裁剪后 保存图片

        Using sourceImage As Image = Image.FromFile(imagePath)
            Dim sourceWidth As Integer = sourceImage.Width
            Dim sourceHeight As Integer = sourceImage.Height

            Dim scale As Double = 1.0
            ' A longsize of zero or below leaves scale at 1.0, so the image is re-saved at its
            ' original size.
            If longsize > 0 Then
                scale = CSng(Math.Max(sourceWidth, sourceHeight)) / CSng(longsize)
            End If

            Dim newWidth As Integer = CInt(sourceWidth / scale)
            Dim newHeight As Integer = CInt(sourceHeight / scale)

            Using newImage As Image = New Bitmap(sourceImage, newWidth, newHeight)
                newImage.Save(savePath, ImageFormat.Jpeg)
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Seeding from a new GUID's hash lets several Random instances created in quick succession
    ''' produce different sequences.
    ''' </summary>
    Public Function GetRandomSeedbyGuid() As Integer
        Return Guid.NewGuid().GetHashCode()
    End Function
    ''' <summary>
    ''' Each character code is multiplied by 7, the products are joined with ". ", and then every
    ''' character of that text is replaced through the table below. For example, "AB" gives 455 and
    ''' 462, then "455. 462", then "i99wGi43".
    ''' </summary>
    Public Function CryptSeek(ByVal B As String) As String

        Dim C As String
        Dim D As String, E As String
        Dim K As String
        Dim I As Integer

        D = ""
        K = ""

        For I = 1 To Len(B)
            C = CStr(7 * Asc(Mid(B, I, 1)))
            If D = "" Then
                D = C
            Else
                D = D + ". " + C
            End If
        Next

        C = ""
        For I = 1 To Len(D)
            E = Mid(D, I, 1)

            Select Case E
                Case "."
                    K = "w"
                Case " "
                    K = "G"
                Case 0
                    K = "H"
                Case 1
                    K = "E"
                Case 2
                    K = "3"
                Case 3
                    K = "@"
                Case 4
                    K = "i"
                Case 5
                    K = "9"
                Case 6
                    K = "4"
                Case 7
                    K = "!"
                Case 8
                    K = "C"
                Case 9
                    K = "x"
            End Select

            C = C & K
        Next

        CryptSeek = C
    End Function
    ''' <summary>
    ''' Works like CryptSeek, but each code becomes 2.28*code+67.5. A fractional result keeps its
    ''' decimal point, which maps to "U" just like the separator dot. For example, a value printed
    ''' as 215.7 becomes "OElU~".
    ''' </summary>
    Public Function CryptU(ByVal B As String) As String

        Dim C As String
        Dim D As String, E As String
        Dim K As String
        Dim I As Integer
        D = ""
        K = ""
        E = ""

        For I = 1 To Len(B)
            C = CStr(2.28 * Asc(Mid(B, I, 1)) + 67.5)
            If E = "" Then
                E = C
            Else
                E = E + ". " + C
            End If
        Next

        For I = 1 To E.Length
            C = Mid(E, I, 1)

            Select Case C
                Case "."
                    D = "U"
                Case " "
                    D = "F"
                Case 0
                    D = "H"
                Case 1
                    D = "E"
                Case 2
                    D = "O"
                Case 3
                    D = "@"
                Case 4
                    D = "i"
                Case 5
                    D = "l"
                Case 6
                    D = "1"
                Case 7
                    D = "~"
                Case 8
                    D = "K"
                Case 9
                    D = "b"
            End Select

            K = K + D
        Next

        CryptU = K
    End Function

    ''' <summary>
    ''' Writes the HTML to a temp file named with a random six-digit number and opens it with the
    ''' shell's default handler. It blocks until that process exits. Any exception returns False.
    ''' Encoding.Default is the system ANSI code page.
    ''' </summary>
    Public Function MakeHtml(ByVal inputString As String) As Boolean
        Dim rnd As New Random(GetRandomSeedbyGuid)
        ' Next's upper bound is exclusive, so the number is always between 100000 and 999998, and
        ' the "000000" format never has to pad.
        Dim FixLast6 As String = Strings.Format(rnd.Next(100000, 999999), "000000")

        Dim tempFilePath As String = Path.Combine(Path.GetTempPath, $"fzfile_{FixLast6}_.html")
        Try
            File.WriteAllText(tempFilePath, inputString, Encoding.Default)

            Dim startInfo As New ProcessStartInfo(tempFilePath)
            startInfo.UseShellExecute = True
            startInfo.WindowStyle = ProcessWindowStyle.Normal

            Using proc As Process = Process.Start(startInfo)
                proc.WaitForExit()
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 获取HTML内容函数
    ''' </summary>
    ''' <param name="strURL">需要获取的HTML网址</param>
    ''' <returns>返回HTML内容 是一元限字符串</returns>
    ''' <remarks></remarks>
    Public Function GetHtmlStr(ByVal strURL As String) As String
        ' "OutTime" is the single failure marker for a WebException, a non-200 status or an empty
        ' body. Callers compare against that string. The body is decoded with the system ANSI code
        ' page, whatever charset the server declares.
        Dim request As HttpWebRequest = HttpWebRequest.Create(strURL)
        request.Method = "GET"
        request.IfModifiedSince = DateTime.UtcNow.AddDays(-1)
        Dim wr As HttpWebResponse
        Try
            wr = request.GetResponse 'Response
        Catch ex As WebException
            Return "OutTime"
        End Try
        If wr.StatusCode = HttpStatusCode.OK Then
            Using SReader As IO.StreamReader = New StreamReader(wr.GetResponseStream(), Encoding.Default) 'Reading Form
                Dim rawHTML As String = SReader.ReadToEnd
                If String.IsNullOrEmpty(rawHTML) Then rawHTML = "OutTime"
                Return rawHTML 'Return the rawHTML
            End Using
        Else
            Return "OutTime"
        End If
    End Function
    ''' <summary>
    '''硬盘序列号
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetHarddiskSn2() As String
        ' Takes the SerialNumber of the first drive WMI returns, then strips '!', '\', '/', '_'
        ' and '.'. With no drives, it returns an empty string.
        Dim query As String = "SELECT * FROM Win32_DiskDrive"


        Dim searcher As New Management.ManagementObjectSearcher(query)
        Dim objectCollection = searcher.Get()

        Dim serialNumber As String = String.Empty
        For Each drive As Management.ManagementObject In objectCollection
            serialNumber = drive("SerialNumber").ToString()
            Exit For
        Next
        serialNumber = serialNumber.Replace("!", "").Replace("\", "").Replace("/", "").Replace("_", "").Replace(".", "")
        Return serialNumber
    End Function
    ''' <summary>
    ''' Returns the C: volume serial as decimal digits, cut to at most 12 characters. If kernel32
    ''' cannot be loaded, serial stays 0 and the result is "0".
    ''' </summary>
    Public Function GetHarddiskSn() '第一个硬盘序列号
        Dim serial As Long
        Dim VolName As String = New String(CType(vbNullChar, Char), 255)
        Dim sysname As String = New String(CType(vbNullChar, Char), 255)
        Dim msg As String
        Try   '没有 kernel32 时序列号为 0
            GetVolumeInformation("C:\",
                                   VolName, 256, serial,
                                   Nothing, Nothing,
                                   sysname, 256)
        Catch ex As DllNotFoundException
        End Try
        msg = Left(CStr(serial), 12)
        msg = msg.Replace("!", "").Replace("\", "").Replace("/", "")
        Return msg

    End Function
    ''' <summary>
    ''' For each USB disk with a non-empty serial, follows the WMI associations from disk to
    ''' partitions to logical disks. Results are keyed by drive letter such as "E:". The first entry
    ''' for a letter wins. The doubled braces in the query templates become literal braces after
    ''' String.Format.
    ''' </summary>
    Public Function GetAllUsbDeviceInfo() As Dictionary(Of String, Dictionary(Of String, String))
        Dim usbDeviceInfo As New Dictionary(Of String, Dictionary(Of String, String))
        Dim diskDriveCollection As String = "SELECT * FROM Win32_DiskDrive WHERE InterfaceType='USB'"
        Dim partitionCollection As String = "ASSOCIATORS OF {{Win32_DiskDrive.DeviceID='{0}'}} WHERE AssocClass = Win32_DiskDriveToDiskPartition"
        Dim logicalDiskCollection As String = "ASSOCIATORS OF {{Win32_DiskPartition.DeviceID='{0}'}} WHERE AssocClass = Win32_LogicalDiskToPartition"
        Try   '没有 WMI 时当作没有U盘
        Using searcher As New Management.ManagementObjectSearcher(diskDriveCollection)
            For Each diskDrive As Management.ManagementObject In searcher.Get()
                Dim serial As String = TryCast(diskDrive("SerialNumber"), String)
                If Not String.IsNullOrEmpty(serial) Then
                    Dim partitionSearcher As New Management.ManagementObjectSearcher(String.Format(partitionCollection, diskDrive("DeviceID")))
                    For Each partition As Management.ManagementObject In partitionSearcher.Get()
                        Dim logicalDiskSearcher As New Management.ManagementObjectSearcher(String.Format(logicalDiskCollection, partition("DeviceID")))
                        For Each logicalDisk As Management.ManagementObject In logicalDiskSearcher.Get()
                            ' Logical disk IDs look like "E:". Trimming backslashes and keeping
                            ' two characters guarantees that form as the key.
                            Dim driveLetter As String = logicalDisk("DeviceID").ToString().TrimStart("\"c).Substring(0, 2)
                            Dim volumeName As String = TryCast(logicalDisk("VolumeName"), String)
                            If Not usbDeviceInfo.ContainsKey(driveLetter) Then
                                Dim diskInfo As New Dictionary(Of String, String) From {
                                    {"Drive Letter", driveLetter},
                                    {"Volume Label", If(String.IsNullOrEmpty(volumeName), "无", volumeName.Replace(":", "1").Replace(",", "2"))},
                                    {"Serial Number", serial.Replace(":", "1").Replace(",", "2")}
                                }
                                usbDeviceInfo.Add(driveLetter, diskInfo)
                            End If
                        Next
                    Next
                End If
            Next
        End Using
        Catch ex As NotImplementedException
        End Try

        Return usbDeviceInfo
    End Function

    ''' <summary>
    ''' Starts tools\exmsgbox.exe, resolved against the current working directory, with five
    ''' double-quoted arguments. Shell returns without waiting for the window to close.
    ''' </summary>
    Public Sub Exmsgbox(info As String, Optional title As String = "Excel/Wps封装机", Optional icon_index As Integer = 0, Optional duration_seconds As Integer = 5, Optional url As String = "http://www.packtool.example/")
        Shell("tools\exmsgbox.exe " & Space(1) & Chr(34) & info & Chr(34) & Space(1) & Chr(34) & title & Chr(34) & Space(1) & Chr(34) & icon_index.ToString & Chr(34) & Space(1) & Chr(34) & duration_seconds.ToString & Chr(34) & Space(1) & Chr(34) & url & Chr(34))
    End Sub


    ''' <summary>
    ''' DES needs exactly 8 key bytes, so the first 8 characters of keyStr must encode to 8 UTF-8
    ''' bytes. Non-ASCII characters make the key too long, and the method then returns "". With
    ''' IsLevel1 at 0 the output is plain Base64. With 1 or 2, one marker character taken from the
    ''' plaintext's last character is appended.
    ''' </summary>
    Public Function Encrypt(ByVal stringToEncrypt As String, Optional IsLevel1 As Short = 0, Optional keyStr As String = "") As String
        Try
            If Len(keyStr) = 0 Then
                keyStr = EncryptionKey
            End If
            key = Encoding.UTF8.GetBytes(Left(keyStr, 8))
            Dim des As DESCryptoServiceProvider = New DESCryptoServiceProvider
            Dim inputByteArray() As Byte
            inputByteArray = Encoding.UTF8.GetBytes(stringToEncrypt)
            Dim mStream As MemoryStream = New MemoryStream
            Dim cStream As CryptoStream = New CryptoStream(mStream, des.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            cStream.Write(inputByteArray, 0, inputByteArray.Length)
            cStream.FlushFinalBlock()
            Dim rslts As String = Convert.ToBase64String(mStream.ToArray)
            Dim FixL1 As String = Right(stringToEncrypt, 1)
            '0:  | 
            '1: (@ °
            '2: ) 〈		
            '3: ' （
            '4: > 》		
            '5: < 《		
            '6: ] 】		
            '7: [ 【		
            '8: : ”		
            '9: ; ’	
            Select Case IsLevel1
                Case 1
                    If IsNumeric(FixL1) Then
                        ' A trailing digit d picks item d from the list, so "3" becomes "@".
                        ' Choose with index 0 returns Nothing, so a trailing "0" appends nothing.
                        ' A trailing non-digit is appended unchanged.
                        FixL1 = Choose(CInt(FixL1), "6", "I", "@", "R", "v", "S", "5", "L", "n", "1")    '跟Jiami1里一一对应，单引号的替换成其它字符
                    End If
                    '分4段，第一段@8,第二段33,第三段2位数，第四段36
                    rslts = Mid(CStr(4), 2) & rslts & FixL1
                    ' Base64 output never contains "|", so only the appended marker can be
                    ' affected here.
                    rslts = rslts.Replace("|", "@")  '如果分隔符在内容中有则替换
                Case 2
                    If IsNumeric(FixL1) Then
                        FixL1 = Choose(CInt(FixL1), "3", "P", "@", "8", "e", "2", "0", "i", "q", "^")    '跟Jiami1里一一对应，单引号的替换成其它字符
                    End If
                    rslts = Mid(CStr(3), 2) & rslts & FixL1
                    rslts = rslts.Replace("|", "@")
            End Select
            Return rslts

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Expects bare Base64. Output from Encrypt with IsLevel1 1 or 2 has to lose its appended
    ''' marker first, or decoding fails. Every failure returns "", so an empty result cannot be told
    ''' apart from an empty plaintext.
    ''' </summary>
    Public Function Decrypt(ByVal stringToDecrypt As String, Optional keyStr As String = "") As String
        Try
            If Len(keyStr) = 0 Then keyStr = EncryptionKey
            Dim inputByteArray(stringToDecrypt.Length) As Byte
            key = Encoding.UTF8.GetBytes(Left(keyStr, 8))
            Dim des As DESCryptoServiceProvider = New DESCryptoServiceProvider
            inputByteArray = Convert.FromBase64String(stringToDecrypt)
            Dim mStream As MemoryStream = New MemoryStream()
            Dim cStream As CryptoStream = New CryptoStream(mStream, des.CreateDecryptor(key, IV), CryptoStreamMode.Write)
            cStream.Write(inputByteArray, 0, inputByteArray.Length)
            cStream.FlushFinalBlock()
            Dim enc As Encoding = Encoding.UTF8
            Return enc.GetString(mStream.ToArray)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Picks the largest binary unit the value reaches and formats it with two decimals using the
    ''' current culture. For example, 1536 gives "1.50 KB", 5 gives "5.00 bys", and 3*1024^3 gives
    ''' "3.00 GB".
    ''' </summary>
    Public Function ToGMK(BytesCaller As UInt64) As String
        '转换成 1.00G 1.00M 1.00K等
        Try
            Dim ret As Double
            Dim cBytes As UInt64 = BytesCaller

            Select Case cBytes
                Case >= 1024 ^ 4
                    ret = (BytesCaller / (1024 ^ 4))
                    Return FormatNumber(ret, 2) & " TB"
                Case 1024 ^ 3 To 1024 ^ 4 - 1
                    ret = (BytesCaller / (1024 ^ 3))
                    Return FormatNumber(ret, 2) & " GB"
                Case 1024 ^ 2 To 1024 ^ 3 - 1
                    ret = (BytesCaller / (1024 ^ 2))
                    Return FormatNumber(ret, 2) & " MB"
                Case 1024 To 1024 ^ 2 - 1
                    ret = (BytesCaller / 1024)
                    Return FormatNumber(ret, 2) & " KB"
                Case 0 To 1023
                    ret = (BytesCaller)
                    Return FormatNumber(ret, 2) & " bys"
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Each character must be a digit 0 to 9, or CDbl throws. Digits 1 to 9 map to i, C, 3, X, l,
    ''' 1, n, 8 and #. A 0 becomes a random character from rChars, so "105" gives "i", then a random
    ''' character, then "l".
    ''' </summary>
    Public Function Covert10toNum(ByVal S As String) As String
        Dim RetStr As String = ""
        For Each c As Char In S
            Dim [cStr] As String = c
            Dim rnd As New Random(webnet.GetRandomSeedbyGuid)
            ' Next(1, Len+1) returns 1 to Len, which is always a valid 1-based position for Mid.
            Dim RC As String = Mid(rChars, rnd.Next(1, Len(rChars) + 1), 1)
            RetStr += Choose(CDbl([cStr]) + 1, RC, "i", "C", "3", "X", "l", "1", "n", "8", "#")
        Next
        Return RetStr
    End Function
    ''' <summary>
    ''' Returns the nth two-character tag of nChars. For example, n = 1 gives characters 1 to 2, and
    ''' n = 3 gives characters 5 to 6. An n above 30 yields "", and an n below 1 makes Mid throw.
    ''' </summary>
    Public Function CovertNumto30(ByVal n As Int16) As String

        Return Mid(nChars, 2 * (n - 1) + 1, 2)

    End Function

    ''' <summary>
    ''' 解包
    ''' </summary>
    ''' <param name="TobeJiefle"></param>
    ''' <param name="BeginPos"></param>
    ''' <param name="fstLen"></param>
    ''' <param name="outFile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Jiebao(ByVal TobeJiefle As String, ByVal BeginPos As Long, ByVal fstLen As Long, ByVal outFile As String) As String
        Try
            ' WriteAllBytes below appends, so any earlier output file has to be removed first, or
            ' the new data would land after it.
            If IO.File.Exists(outFile) Then
                Try
                    IO.File.Delete(outFile)
                Catch ex As Exception

                End Try
            End If

            Dim outFileStream As New FileStream(TobeJiefle, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim secData2 As Long = fstLen Mod ConstfsLen_Fri
            Dim i As Integer = 0
            ' When fstLen equals the block size, the else branch reads it as a single tail block.
            ' The bytes written are the same as one loop pass.
            If fstLen > ConstfsLen_Fri Then
                '=====循环写入文件========

                For i = 0 To Int(fstLen / ConstfsLen_Fri) - 1 '这一步循环
                    outFileStream.Seek(BeginPos + (i * ConstfsLen_Fri), SeekOrigin.Begin) '设定读取的位置为第 BeginPos+ConstfsLen*i 个字节
                    Dim bDestByte(ConstfsLen_Fri - 1) As Byte
                    '设置缓冲区大小
                    outFileStream.Read(bDestByte, 0, bDestByte.Length)
                    Array.Reverse(bDestByte)
                    '这三行是"实际执行读取"的代码,把字节数组读取到bDestByte,每次读取个字节,读到末尾为0,读取的字节数目为bDestByte.Length 
                    outFileStream.Flush()
                    My.Computer.FileSystem.WriteAllBytes(outFile, bDestByte, True)
                    Debug.Print("正在解包【" & outFile & "】" & (1 + i).ToString & "，从" & BeginPos + i * ConstfsLen_Fri & "起取长度：" & bDestByte.Length)

                Next
                ' After the loop, i equals the number of full blocks, so this seeks just past the
                ' last full block to the tail.
                outFileStream.Seek(BeginPos + i * ConstfsLen_Fri, SeekOrigin.Begin) '要从file文件的第 beginPos+secData-1b+"Z1Q3"b 位开始分解文件
            Else
                secData2 = fstLen
                outFileStream.Seek(BeginPos, SeekOrigin.Begin) '要从file文件的第 beginPos 开始分解文件
            End If
            ' When fstLen is an exact multiple of the block size, secData2 is 0 and no tail is
            ' written.
            If secData2 > 0 Then
                Dim bDestByteX(secData2 - 1) As Byte
                outFileStream.Read(bDestByteX, 0, bDestByteX.Length)  '设置缓冲区大小
                Array.Reverse(bDestByteX) '这三行是"实际执行读取"的代码,把字节数组读取到bDestByte,每次读取个字节,读到末尾为0,读取的字节数目为bDestByte.Length 
                outFileStream.Flush()

                My.Computer.FileSystem.WriteAllBytes(outFile, bDestByteX, True)
                Debug.Print("正在解包【" & outFile & "】末尾部分" & (1 + i).ToString & "，从" & BeginPos + i * ConstfsLen_Fri & "起取长度：" & bDestByteX.Length)
            End If
            Return "OK"
        Catch ex As Exception
            Return "Err:" & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' 根据标识串还原每次读入的字节数，找不到时按3份计
    ''' </summary>
    ''' <param name="S"></param>
    ''' <remarks></remarks>
    Public Function GetNewConstLen4JB(ByVal S As String) As Long
        Dim conLen As Int16 = 3
        For n As Int16 = 1 To 30
            If Mid(nChars, 2 * (n - 1) + 1, 2) = S Then
                conLen = n
                Exit For
            End If
        Next
        ConstfsLen_Fri = conLen * 1024 * 50
        Return ConstfsLen_Fri
    End Function
    ''' <summary>
    ''' 随机确定每次读入的字节数，大文件用16--30份，小文件用1--15份
    ''' </summary>
    ''' <param name="fsLen_ttl"></param>
    ''' <remarks></remarks>
    Public Function GetNewConstLen(ByVal fsLen_ttl As UInt64) As Int64  '计算出每次读入的字节数
        Dim intDiv As Int16 = (3)
        Dim rnd As New Random(webnet.GetRandomSeedbyGuid)

        If fsLen_ttl > 15 * 1024 * 50 Then
            intDiv = rnd.Next(16, 31)
        Else
            intDiv = rnd.Next(1, 16)
        End If
        ConstfsLen_Fri = intDiv * 1024 * 50 '计算出一次读入的字节数

        Return intDiv
    End Function

    ''' <summary>
    ''' Reverses Covert10toNum's digit map. Every character outside the nine codes becomes "0",
    ''' which is how the random filler written for each 0 is undone.
    ''' </summary>
    Public Function CovertNumto10(ByVal S As String) As String
        Dim RetStr As String = ""
        For Each c As Char In S
            Select Case CStr(c)
                Case "i"
                    RetStr += "1"
                Case "C"
                    RetStr += "2"
                Case "3"
                    RetStr += "3"
                Case "X"
                    RetStr += "4"
                Case "l"
                    RetStr += "5"
                Case "1"
                    RetStr += "6"
                Case "n"
                    RetStr += "7"
                Case "8"
                    RetStr += "8"
                Case "#"
                    RetStr += "9"
                Case Else

                    RetStr += "0"
            End Select

        Next
        Return RetStr
    End Function
End Module
