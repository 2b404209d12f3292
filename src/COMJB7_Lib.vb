' Holds the shared constants, settings structure, globals and engine entry points for the
' translation code, plus the registry helpers that persist user settings. RegInit fills regDataOld
' with defaults, and RegLoad then overlays whatever string values exist under the per-user
' settings key, so RegLoad must run after RegInit for absent values to keep their defaults.
' RegSave writes regDataNew back under the same key, in the text form that RegLoad parses. The
' JL4Reg helpers use the current-user hive for HKEY_CURRENT_USER and the local-machine hive for
' any other handle, and they report success as a Boolean instead of raising errors.
Option Strict Off
Option Explicit On
Module COMJB7_Lib

    '-------------------------------------------
    '      定数の定義
    '-------------------------------------------
    '共通定数
    Public Const MAX_PATH As Short = 260 '戻り値の文字列長
    Public Const CODE_ABORT As Short = -1 '異常終了
    Public Const CODE_SUCCESS As Short = 0 '正常終了
    Public Const CODE_FAILURE As Short = 1 'エラー

    ''' <summary>
    ''' These handles are only compared against w_HKey in the registry helpers; any other handle
    ''' value selects the local-machine hive.
    ''' </summary>
    Public Const HKEY_CURRENT_USER As Integer = (-2147483647)
    Public Const HKEY_LOCAL_MACHINE As Integer = (-2147483646)

    'メッセージ
    Public Const MSG_LICENCEKEYNOSET_A As String = "ライセンスキーが設定されていません。"
    Public Const MSG_LICENCEKEYNOSET_B As String = "ライセンスキー設定後にExcelを再起動してください。"

    Public Const MSG_OB_TITLE As String = "アドイン翻訳"

    '-------------------------------------------
    '      グローバル定数の定義
    '-------------------------------------------
    Private Const REGENTRY_WORD As String = "Software\Quatevel\jBeijing7\Word"
    ''' <summary>
    ''' REGENTRY_WORD, a subkey of this path, holds every value that RegLoad reads and RegSave
    ''' writes, always in the current-user hive.
    ''' </summary>
    Private Const REGENTRY_TITLE As String = "Software\Quatevel\jBeijing7"
    ''' <summary>
    ''' This has the same path as REGENTRY_TITLE; GetTranslateType reads UseLanguage under it from
    ''' the current user, and GetTitle reads TITLE under it from the local machine.
    ''' </summary>
    Friend Const REGENTRY As String = "Software\Quatevel\jBeijing7"

    '-------------------------------------------
    '      構 造 体 定 義
    '-------------------------------------------
    Public Structure RegData
        ''' <summary>
        ''' User preferences stored as strings under REGENTRY_WORD. Booleans are written as "True"
        ''' or "False", and RegLoad treats a value other than exactly "True" as False; an absent
        ''' value keeps the RegInit default.
        ''' </summary>
        Dim bCreateBook As Boolean
        ''' <summary>
        ''' Each Boolean field maps to one registry value name in RegLoad and RegSave, for example
        ''' bCreateSheet to CREATE_NEW_SHEET and bSelToClipboard to SELECTION_TO_CLIPBOARD.
        ''' </summary>
        Dim bCreateSheet As Boolean
        ''' <summary>
        ''' When True, Main translates the whole selection as one block and leaves the result on the
        ''' clipboard; when False, it translates paragraph by paragraph and replaces the text in the
        ''' document.
        ''' </summary>
        Dim bSelToClipboard As Boolean
        ''' <summary>
        ''' Main shows the confirmation dialog only when this is True and bSelToClipboard is False.
        ''' </summary>
        Dim bDisplayAlert As Boolean
        ''' <summary>
        ''' Main shows the completion dialog only in clipboard mode, after at least one successful
        ''' translation.
        ''' </summary>
        Dim bDisplayCompleteMessage As Boolean
        ''' <summary>
        ''' This is the index into L_Select and the related language arrays; it is saved as decimal
        ''' text under CJJC_SELECT and read back with Val, with a default of 1.
        ''' </summary>
        Dim nCJJC_Sel As Integer
        ''' <summary>
        ''' This field and the next four position fields are not read or written by RegInit, RegLoad
        ''' or RegSave.
        ''' </summary>
        Dim nLeftPos As Long
        Dim nTopPos As Long
        Dim nPosition As Integer
        Dim nRowIndex As Integer
        Dim nVisible As Integer
        Dim bScreenCut As Boolean
        Dim bFENotes As Boolean
        Dim bFSReflex As Boolean
        ''' <summary>
        ''' These font names are saved under GBFONT, B5FONT, SJISFONT, ENGLISHFONT and KSFONT;
        ''' RegLoad replaces a default only when the stored name is non-empty.
        ''' </summary>
        Dim szGBFont As String
        Dim szBIG5Font As String
        Dim szSJISFont As String
        Dim szEnglishFont As String
        Dim szKoreanFont As String
    End Structure


    '-------------------------------------------
    '      グ ロ 一 バ ル 変 数 宣 言
    '-------------------------------------------
    Public regDataOld As RegData
    ''' <summary>
    ''' RegInit and RegLoad fill regDataOld, while RegSave writes regDataNew, and Main reads its
    ''' settings from regDataNew.
    ''' </summary>
    Public regDataNew As RegData

    Public UseLanguage As Integer       ' 使用する言語（日中・日英・日韓）
    Public nCJ_JCSel As Integer

    ''' <summary>
    ''' Ansi declares pass each String as a null-terminated byte string in the system code page;
    ''' every engine call in Main passes L_Select(regDataNew.nCJJC_Sel) as the first argument.
    ''' </summary>
    Public Declare Ansi Function JSWordGetImageToClip Lib "JB7Trans" (ByVal pszDir As String, ByVal pszFn As String) As Integer
    Public Declare Ansi Function JSWordClipErase Lib "JB7Trans" () As Integer
    Public Declare Ansi Function JSWordClose Lib "JB7Trans" (ByVal pszFn As String) As Integer
    Public Declare Ansi Function JSWordClipTrans Lib "JB7Trans" (ByVal pszFn As String, ByVal bmRet As Integer, ByVal nComm As Integer) As Integer
    Public Declare Ansi Function JSGetTransResult Lib "JB7Trans" (ByVal bmRet As Integer)
    ''' <summary>
    ''' Main treats a negative return as failure in clipboard mode but requires a positive return in
    ''' place, so a return of zero stops the run only in place.
    ''' </summary>
    Public Declare Ansi Function JSWordClipTransClip Lib "JB7Trans" (ByVal pszFn As String, ByVal bmRet As Integer, ByVal nComm As Integer) As Integer
    Public Declare Ansi Function JSWordStart Lib "JB7Trans" () As Integer
    Public Declare Ansi Function JSWordAppInitial Lib "JB7Trans" (ByVal pszFn As String, ByVal nArg As Integer) As Integer
    Public Declare Ansi Function JSWordTransCfg Lib "JB7Trans" (ByVal pszFn As String, ByVal nArg As Integer) As Integer
    Public Declare Ansi Function JSWordEnd Lib "JB7Trans" () As Integer
    ''' <summary>
    ''' Main calls this with "Set" and "MutexTrans" before starting, with "Set" and
    ''' "ClipTransInvoke" before each segment, and with "Get" and "MutexTrans" on every exit.
    ''' </summary>
    Public Declare Ansi Function JSWordKjdllState Lib "JB7Trans" (ByVal pszFn As String, ByVal pszMode As String, ByVal pszKind As String, ByVal nArg As Integer) As Integer

    ''' <summary>
    ''' Main looks up the engine name, language ID and font for the chosen pair at index
    ''' regDataNew.nCJJC_Sel, using column 1 of the two-dimensional arrays; each first dimension
    ''' runs from 0 to 10.
    ''' </summary>
    Public L_Select(10) As String
    Public L_Select_Str(10) As String
    Public L_Select_Font(10, 2) As String
    Public L_Select_LangID(10, 2) As Long
    Public L_Select_LangExt(10) As String
    Public L_Select_Num As Long
    Public gstrTransMode As String      ' 翻訳モード

    Public OneLineFontSize(100) As Single
    Public OneLineFontChngPoint(100) As Integer
    Public OneLineFontType(100, 10) As Boolean
    'フォント指定しない時
    '   OneLineFontSize()...0
    '   OneLineFontType...0
    'ラテン文字だった時
    '   最左のフォントと同じ = True

    Public gbCanceled As Boolean
    Public bBatch As Boolean
    ''' <summary>
    ''' Main needs at least one open document in this application and works on the selection of its
    ''' active window.
    ''' </summary>
    Public oWord As Microsoft.Office.Interop.Word.Application
    Public WordAppName As String

    '------------------------------------------------------------------------------
    '【機能】
    '       レジストリ書込文字列初期化
    '------------------------------------------------------------------------------
    Sub RegInit()
        On Error Resume Next
        ' Only regDataOld gets defaults here, and only the fields listed; call this before RegLoad
        ' so that settings missing from the registry keep these values.
        regDataOld.bCreateBook = True
        regDataOld.bCreateSheet = True
        regDataOld.bSelToClipboard = True
        regDataOld.bDisplayAlert = True
        regDataOld.bDisplayCompleteMessage = True
        regDataOld.nCJJC_Sel = 1
        regDataOld.bScreenCut = True
        regDataOld.bFENotes = False
        regDataOld.bFSReflex = False
        regDataOld.szSJISFont = "ＭＳ 明朝"
        regDataOld.szGBFont = "SimSun"
        regDataOld.szBIG5Font = "MingLiU"
        regDataOld.szEnglishFont = "Times New Roman"
        regDataOld.szKoreanFont = "Gulim"
    End Sub

    '------------------------------------------------------------------------------
    '【機能】
    '       レジストリから文字列を得る
    '【戻り値】
    '       True,False  処理の成否
    '------------------------------------------------------------------------------
    Function JL4RegReadString(ByVal strKey As String, ByRef strData As String, _
    ByVal w_HKey As Integer, ByVal strRegentry As String) As Boolean

        On Error GoTo SUBERR
        Dim bRet As Boolean
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim Result As String

        ' The function returns True only when the key opens and the value converts to a non-empty
        ' string; a missing value yields "" because CStr of Nothing is empty. Any w_HKey other
        ' than HKEY_CURRENT_USER reads the local-machine hive.
        Result = ""
        If (w_HKey = COMJB7_Lib.HKEY_CURRENT_USER) Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegentry, False)
            If Not (regKey Is Nothing) Then
                ' A numeric registry value comes back as its decimal text, so 2 becomes "2".
                Result = CStr(regKey.GetValue(strKey))
                regKey.Close()
                If (Result <> "") Then
                    bRet = True
                Else
                    bRet = False
                End If
            Else
                bRet = False
            End If
        Else
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegentry, False)
            If Not (regKey Is Nothing) Then
                Result = CStr(regKey.GetValue(strKey))
                regKey.Close()
                If (Result <> "") Then
                    bRet = True
                Else
                    bRet = False
                End If
            Else
                bRet = False
            End If
        End If
        strData = Result
        JL4RegReadString = bRet
        Exit Function

' An exception lands here and returns False, with strData left as the caller passed it.
SUBERR:
        Exit Function

    End Function

    '------------------------------------------------------------------------------
    '【機能】
    '       レジストリへ文字列を保存する
    '【戻り値】
    '       True,False  処理の成否
    '------------------------------------------------------------------------------
    Function JL4RegWriteString(ByVal strKey As String, ByVal strData As String, _
    ByVal w_HKey As Long, ByVal strRegentry As String) As Boolean

        Dim bRet As Boolean
        Dim regKey As Microsoft.Win32.RegistryKey

        On Error GoTo SUBERR
        ' The key is opened writable and created when absent, so the first save creates the whole
        ' path; w_HKey is a Long but compares equal to the Integer constant after widening.
        If (w_HKey = COMJB7_Lib.HKEY_CURRENT_USER) Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegentry, True)
            If (regKey Is Nothing) Then
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strRegentry)
                If (regKey Is Nothing) Then
                    bRet = False
                End If
            End If

            If Not (regKey Is Nothing) Then
                bRet = True
                ' SetValue with a String stores a string value, which is the form that
                ' JL4RegReadString and RegLoad expect.
                regKey.SetValue(strKey, strData)
                regKey.Close()
            End If
        Else
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegentry, True)
            If (regKey Is Nothing) Then
                regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(strRegentry)
                If (regKey Is Nothing) Then
                    bRet = False
                End If
            End If

            If Not (regKey Is Nothing) Then
                bRet = True
                regKey.SetValue(strKey, strData)
                regKey.Close()
            End If
        End If
        JL4RegWriteString = bRet
        Exit Function

' A failure to open, create or write, such as denied access to the local-machine hive, ends here
' and returns False.
SUBERR:
        Exit Function
    End Function

    '------------------------------------------------------------------------------
    '【機能】
    '       レジストリから数値を得る
    '【戻り値】
    '       True,False  処理の成否
    '------------------------------------------------------------------------------
    Function JL4RegReadLong(ByVal strKey As String, ByRef lData As Long, _
    ByVal w_HKey As Long, ByVal strRegentry As String) As Boolean

        Dim bRet As Boolean
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim Result As Long

        On Error GoTo SUBERR
        If (w_HKey = COMJB7_Lib.HKEY_CURRENT_USER) Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegentry, False)
            If Not (regKey Is Nothing) Then
                ' CLng of Nothing is 0, so a missing value still returns True with lData set to 0;
                ' text such as "12" converts to 12, while non-numeric text throws and returns
                ' False with lData unchanged.
                Result = CLng(regKey.GetValue(strKey))
                regKey.Close()
                bRet = True
            Else
                bRet = False
            End If
        Else
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegentry, False)
            If Not (regKey Is Nothing) Then
                Result = CLng(regKey.GetValue(strKey))
                regKey.Close()
                bRet = True
            Else
                bRet = False
            End If
        End If
        lData = Result
        JL4RegReadLong = bRet
        Exit Function

SUBERR:
        Exit Function

    End Function

    '-------------------------------------------------------------
    '           レジストリのロード
    '-------------------------------------------------------------
    Function RegLoad() As Boolean
        On Error Resume Next
        Dim bRet As Boolean
        Dim strData As String

        strData = ""
        ' CREATE_NEW_BOOK acts as a marker: when it is absent or empty, RegLoad returns False
        ' without reading anything else, so every field keeps its RegInit default.
        bRet = JL4RegReadString("CREATE_NEW_BOOK", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (bRet = False) Then
            RegLoad = False
            Exit Function
        End If
        ' StrComp here is case-sensitive, so only "True" gives True; "true" or "False" both give
        ' False.
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bCreateBook = True
        Else
            regDataOld.bCreateBook = False
        End If

        ' A missing value leaves strData as "" and bRet False, so neither branch runs and the
        ' default stays; a present value other than "True" sets False. The same pattern repeats
        ' for each Boolean below.
        bRet = JL4RegReadString("CREATE_NEW_SHEET", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bCreateSheet = True
        ElseIf (bRet = True) Then
            regDataOld.bCreateSheet = False
        End If

        bRet = JL4RegReadString("SELECTION_TO_CLIPBOARD", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bSelToClipboard = True
        ElseIf (bRet = True) Then
            regDataOld.bSelToClipboard = False
        End If

        bRet = JL4RegReadString("DISPLAY_ALERT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bDisplayAlert = True
        ElseIf (bRet = True) Then
            regDataOld.bDisplayAlert = False
        End If

        bRet = JL4RegReadString("DISPLAY_COMPLETE_MESSAGE", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bDisplayCompleteMessage = True
        ElseIf (bRet = True) Then
            regDataOld.bDisplayCompleteMessage = False
        End If

        bRet = JL4RegReadString("CJJC_SELECT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        ' A missing value keeps the default. Val of a non-numeric value gives 0, and "2" gives 2.
        If (bRet = True) Then regDataOld.nCJJC_Sel = Val(strData)

        bRet = JL4RegReadString("SCREEN_CUT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bScreenCut = True
        ElseIf (bRet = True) Then
            regDataOld.bScreenCut = False
        End If

        bRet = JL4RegReadString("FENOTES", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bFENotes = True
        ElseIf (bRet = True) Then
            regDataOld.bFENotes = False
        End If

        bRet = JL4RegReadString("FONTSIZEREFLEX", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (StrComp(strData, "True") = 0) Then
            regDataOld.bFSReflex = True
        ElseIf (bRet = True) Then
            regDataOld.bFSReflex = False
        End If

        ' A font value that is absent keeps the default font.
        bRet = JL4RegReadString("GBFONT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (bRet = True) Then regDataOld.szGBFont = strData
        bRet = JL4RegReadString("B5FONT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (bRet = True) Then regDataOld.szBIG5Font = strData
        bRet = JL4RegReadString("SJISFONT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (bRet = True) Then regDataOld.szSJISFont = strData
        bRet = JL4RegReadString("ENGLISHFONT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (bRet = True) Then regDataOld.szEnglishFont = strData
        bRet = JL4RegReadString("KSFONT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        If (bRet = True) Then regDataOld.szKoreanFont = strData

        ' True means the marker value existed; problems with later values only leave defaults in
        ' place and never change this result.
        RegLoad = True
    End Function

    '-------------------------------------------------------------
    '           レジストリのせーブ
    '-------------------------------------------------------------
    Function RegSave() As Boolean
        On Error GoTo SUBERR
        Dim bRet As Boolean
        Dim strData As String

        ' With Option Strict Off, a Boolean assigned to a String becomes "True" or "False", which
        ' is exactly the text RegLoad compares against; nCJJC_Sel of 2 becomes "2".
        strData = regDataNew.bCreateBook
        bRet = JL4RegWriteString("CREATE_NEW_BOOK", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        ' Only a failure on this first write returns False early; the results of the later writes
        ' are overwritten in bRet and do not affect the return value.
        If (bRet = False) Then
            RegSave = False
            Exit Function
        End If
        strData = regDataNew.bCreateSheet
        bRet = JL4RegWriteString("CREATE_NEW_SHEET", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        strData = regDataNew.bSelToClipboard
        bRet = JL4RegWriteString("SELECTION_TO_CLIPBOARD", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        strData = regDataNew.bDisplayAlert
        bRet = JL4RegWriteString("DISPLAY_ALERT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        strData = regDataNew.bDisplayCompleteMessage
        bRet = JL4RegWriteString("DISPLAY_COMPLETE_MESSAGE", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        strData = regDataNew.nCJJC_Sel
        bRet = JL4RegWriteString("CJJC_SELECT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        strData = regDataNew.bScreenCut
        bRet = JL4RegWriteString("SCREEN_CUT", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        strData = regDataNew.bFENotes
        bRet = JL4RegWriteString("FENOTES", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        strData = regDataNew.bFSReflex
        bRet = JL4RegWriteString("FONTSIZEREFLEX", strData, HKEY_CURRENT_USER, REGENTRY_WORD)
        bRet = JL4RegWriteString("GBFONT", regDataNew.szGBFont, HKEY_CURRENT_USER, REGENTRY_WORD)
        bRet = JL4RegWriteString("B5FONT", regDataNew.szBIG5Font, HKEY_CURRENT_USER, REGENTRY_WORD)
        bRet = JL4RegWriteString("SJISFONT", regDataNew.szSJISFont, HKEY_CURRENT_USER, REGENTRY_WORD)
        bRet = JL4RegWriteString("ENGLISHFONT", regDataNew.szEnglishFont, HKEY_CURRENT_USER, REGENTRY_WORD)
        bRet = JL4RegWriteString("KSFONT", regDataNew.szKoreanFont, HKEY_CURRENT_USER, REGENTRY_WORD)
        Return True

' An exception jumps here and returns the default, False, leaving any values already written in
' place.
SUBERR:
        Exit Function
    End Function

    '-------------------------------------------------------------
    '           レジストリから翻訳タイプを読込む
    '-------------------------------------------------------------
    Function GetTranslateType() As Integer
        On Error Resume Next
        Dim bRet As Boolean
        Dim strData As String
        Dim nData As Integer

        ' A missing key or value gives the default, 1.
        strData = ""
        nData = 1
        bRet = JL4RegReadString("UseLanguage", strData, HKEY_CURRENT_USER, REGENTRY)
        ' Val reads leading digits, so "3" gives 3 and non-numeric text gives 0.
        If (bRet = True) Then nData = Val(strData)
        Return nData
    End Function

    ''' <summary>
    ''' This reads TITLE from the local-machine hive and returns "" when the key or value is missing
    ''' or empty; the success flag is not used.
    ''' </summary>
    Function GetTitle() As String
        On Error Resume Next
        Dim bRet As Boolean
        Dim strData As String

        strData = ""
        bRet = JL4RegReadString("TITLE", strData, HKEY_LOCAL_MACHINE, REGENTRY)
        Return strData
    End Function
End Module
