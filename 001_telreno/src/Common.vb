' Holds the program's shared state: login and mail setting fields left unassigned here, Windows
' key codes, grid row height, display colors, placeholder partner codes and database-kind names.
' The disErrMsg overloads form the common error path. Each builds the frm0099 dialog, shows it
' modally, then logs the message through cls작업이벤트.write레코드 using the worker id in g_작업환경, which is
' created when the module initializes. Some stored settings are exposed only through functions
' that pass a constant string through cls공통 decoding helpers.
Imports FarPoint.Win.Spread
Imports System.Data
Imports System.Data.Odbc
Imports Excel = Microsoft.Office.Interop.Excel

Module Common

#Region "[ 환경변수 ]"
    ''' <summary>
    ''' Evaluated once, when the module's fields are initialized, so it holds the folder of the
    ''' running executable rather than the current directory.
    ''' </summary>
    Public g_strAppPath As String = Application.StartupPath
    Public g_str직원번호 As String
    Public g_str직원아이디 As String
    Public g_str직원암호 As String
    Public g_nSecurityLevel As Integer
    Public g_str직원이름 As String
    Public g_strSMTPServer As String
    Public g_strSMTPLicense As String
    Public g_strSMTPID As String
    Public g_strSMTPPWD As String
#End Region

#Region "[ Const No Definition ]"
    ''' <summary>
    ''' 윈도우 키 상수
    ''' </summary>
    ''' <remarks></remarks>
    Public Const WM_KEYFIRST = &H100
    ''' <summary>
    ''' WM_KEYFIRST and WM_KEYDOWN share &amp;H100 because the Windows key-message range begins with
    ''' the key-down message; WM_KEYUP follows at &amp;H101.
    ''' </summary>
    Public Const WM_KEYDOWN = &H100
    Public Const WM_KEYUP = &H101

    '숫자 키
    Public Const KEY_1 = 49
    ''' <summary>
    ''' The digit constants are the character codes of '1' to '9' (49 to 57) and '0' (48), which are
    ''' also the Windows virtual-key codes for the top-row digit keys.
    ''' </summary>
    Public Const KEY_2 = 50
    Public Const KEY_3 = 51
    Public Const KEY_4 = 52
    Public Const KEY_5 = 53
    Public Const KEY_6 = 54
    Public Const KEY_7 = 55
    Public Const KEY_8 = 56
    Public Const KEY_9 = 57
    Public Const KEY_0 = 48
    ''' <summary>
    ''' These letter codes equal the uppercase character codes, which Windows also uses as the
    ''' virtual-key codes for letter keys, e.g. 'M' = 77.
    ''' </summary>
    Public Const KEY_M = 77
    Public Const KEY_N = 78
    Public Const KEY_F = 70

    '알파벳 키
    '-V- 편하게 마음대로 추가하세요

    '특수 키
    Public Const KEY_BS = 8
    Public Const KEY_TAB = 9
    Public Const KEY_ENTER = 13
    Public Const KEY_ESC = 27
    Public Const KEY_SPACE = 32
    '방향키
    Public Const KEY_LEFT = 37
    Public Const KEY_UP = 38
    Public Const KEY_RIGHT = 39
    Public Const KEY_DOWN = 40
    '편집 키
    Public Const KEY_INSERT = 45
    Public Const KEY_DELETE = 46
    Public Const KEY_HOME = 36
    Public Const KEY_END = 35
    Public Const KEY_PGUP = 33
    Public Const KEY_PGDN = 34
    '-S- 2010년06월24일(목) 06:48:26 -> 요거도 추가좀..
    Public Const KEY_SCROLLLOCK = 145
    Public Const KEY_BREAK = 19
    '-E- 2010년06월24일(목) 06:48:26 -> 요거도 추가좀..
    '-S- 2010년06월25일(금) 20:16:35 -> 함수키좀-
    Public Const KEY_NUMLOCK = 144
    Public Const KEY_WINDOW = 92
    Public Const KEY_PROPERTY = 93
    Public Const KEY_SHIFT = 16
    Public Const KEY_CTRL = 17
    Public Const KEY_ALT = 18
    '-E- 2010년06월25일(금) 20:16:35 -> 함수키좀-
    '-S- 2010년06월26일(토) 09:27:16 -> 요것도좀-
    Public Const KEY_F1 = 112
    Public Const KEY_F2 = 113
    Public Const KEY_F3 = 114
    Public Const KEY_F4 = 115
    Public Const KEY_F5 = 116
    Public Const KEY_F6 = 117
    Public Const KEY_F7 = 118
    Public Const KEY_F8 = 119
    Public Const KEY_F9 = 120
    Public Const KEY_F10 = 121
    Public Const KEY_F11 = 122
    Public Const KEY_F12 = 123
    '-E- 2010년06월26일(토) 09:27:16 -> 요것도좀-

    '-S- 2011년02월04일(금) 08:54:21 -> Spread Row Default Height
    Public Const SPREAD_기본행_높이 As Integer = 20
    ''' <summary>
    ''' Same value as SPREAD_기본행_높이; both spellings exist, so changing the default row height means
    ''' changing both.
    ''' </summary>
    Public Const SPREAD_기본_행높이 As Integer = 20
    '-E- 2011년02월04일(금) 08:54:21 -> Spread Row Default Height

#End Region

#Region "[ 환경변수 Object ]"

    ''' <summary>
    ''' Created at module initialization, so every disErrMsg overload can read 작업자아이디 from it
    ''' without a null check.
    ''' </summary>
    Public g_작업환경 As cls작업환경 = New cls작업환경
    ''' <summary>
    ''' Constructed with three empty strings; any real values must be assigned to it after startup.
    ''' </summary>
    Public g_장돌환경 As cls장돌환경 = New cls장돌환경("", "", "")

#End Region

#Region "[ 변수 ]"

    ''' <summary>
    ''' DB 초기화 여부
    ''' </summary>
    ''' <remarks></remarks>
    Public g_bResetDB As Boolean = False

    Public g_bCancelDB As Boolean = False

    Public g_bCancelRunProcess As Boolean = False

    Public g_bCancelRunThread As Boolean = False

#End Region

#Region "[ 미사용 ]"

    Public dlgMain As frmMain

#End Region

#Region "[ 컬러설정 ]"

    Public BCOLOR_수정전표 As Color = Color.LightPink

    Public COLOR_입금전표 As Color = Color.Red
    Public COLOR_출금전표 As Color = Color.Blue

    Public BCOLOR_매입전표 As Color = Color.Azure
    Public BCOLOR_매출전표 As Color = Color.Linen
    Public BCOLOR_재고조정 As Color = Color.Orange
    ''' <summary>
    ''' The three-argument FromArgb gives an opaque colour with red 255, green 255 and blue 192, a
    ''' pale yellow.
    ''' </summary>
    Public BCOLOR_AS선출고 As Color = Color.FromArgb(&HFF, &HFF, &HC0)
    Public BCOLOR_수탁 As Color = Color.MediumAquamarine
    Public BCOLOR_위탁 As Color = Color.Plum
    Public FCOLOR_이월 As Color = Color.Green

    Public COLOR_일계 As Color = Color.Linen
    Public COLOR_월계 As Color = Color.LightGray
    Public COLOR_누계 As Color = Color.LightYellow
    Public FCOLOR_누계 As Color = Color.Black

    Public COLOR_개별 As Color = Color.LightYellow

    Public COLOR_OFFLINE As Color = Color.LightCyan
    Public COLOR_ONLINE As Color = Color.Linen

    Public COLOR_집계 As Color = Color.White

    Public COLOR_수정수량 As Color = Color.LightSalmon
    Public COLOR_주문확인 As Color = Color.MistyRose
    Public COLOR_주문처리 As Color = Color.LightSalmon
    Public COLOR_취소 As Color = Color.LightGray

    Public COLOR_검사행 As Color = Color.LightSeaGreen
    Public COLOR_상품현재고 As Color = Color.Beige

    Public COLOR_APPROVE As Color = Color.Green
    Public COLOR_CANCEL As Color = Color.DarkCyan


    Public COLOR_MINUS_재고수량 As Color = Color.Blue
    Public COLOR_재고조정수량 As Color = Color.Linen
    Public COLOR_실사재고수량 As Color = Color.LightYellow

    Public COLOR_단종상품 As Color = Color.LightPink

#End Region

#Region "[ 집계 계산용 ]"

    '집계
    Public MIN_NUMBER As Double = -10000000000000.0
    ''' <summary>
    ''' These are Public Double fields, not constants, so any code can reassign them; ±10^13 is
    ''' below 2^53 and is held exactly as a Double.
    ''' </summary>
    Public MAX_NUMBER As Double = 10000000000000.0

#End Region

#Region "[ 거래처 관련 ]"

    '재고조정
    Public 거래처코드_재고조정 As String = "$$재고조정$$"
    ''' <summary>
    ''' The code and the name share the same $$-wrapped text, so a lookup by either field yields the
    ''' same value.
    ''' </summary>
    Public 거래처명_재고조정 As String = "$$재고조정$$"

    '일반
    Public 거래처코드_일반 As String = "$$일반$$"
    Public 거래처명_일반 As String = "$$일반$$"

#End Region

#Region "[ 에러메시지 ]"

    ''' <summary>
    ''' Reports a text-only error; the dialog receives no exception object.
    ''' </summary>
    Public Sub disErrMsg(ByVal scrid As String, ByVal strMsg As String, ByVal strErrMsg As String, Optional ByVal nMsgKind As Integer = 0)
        Try
            Dim dlg As frm0099 = New frm0099

            dlg.m_SCR_ID = scrid

            dlg.m_strMsg = strMsg
            ' A non-empty strErrMsg replaces strMsg as the dialog text. For example, strMsg "A"
            ' with strErrMsg "B" shows "B", while the log still records "A" as its second text.
            If cls공통.checknull(strErrMsg, "S") <> "" Then
                dlg.m_strMsg = strErrMsg
            End If


            ' Each overload fills at most one of m_ex, m_ex1 and m_ex2 and clears the others, so
            ' the dialog sees only the exception type that the chosen overload accepts.
            dlg.m_ex = Nothing
            dlg.m_ex1 = Nothing
            dlg.m_ex2 = Nothing

            dlg.m_nMsgKind = nMsgKind

            dlg.ShowDialog()

            ' Logging happens only after the modal dialog closes, with kind "4". An empty
            ' strErrMsg falls back to strMsg so that the first logged text carries the message.
            If cls공통.checknull(strErrMsg, "S") = "" Then strErrMsg = strMsg
            ''로그기록
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strErrMsg, strMsg, "4", 0)
        Catch ex As Exception
            ' Any failure while building, showing or logging is shown in a plain message box
            ' instead of being rethrown to the caller.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Shows ex0.Message when an exception is given, otherwise strMsg; the exception goes to m_ex.
    ''' </summary>
    Public Sub disErrMsg(ByVal scrid As String, ByVal strMsg As String, ByVal ex0 As Exception, Optional ByVal nMsgKind As Integer = 0)
        Try
            Dim dlg As frm0099 = New frm0099
            dlg.m_SCR_ID = scrid
            dlg.m_strMsg = strMsg
            If Not ex0 Is Nothing Then
                dlg.m_strMsg = ex0.Message
            End If

            dlg.m_ex = ex0
            dlg.m_ex1 = Nothing
            dlg.m_ex2 = Nothing

            dlg.m_nMsgKind = nMsgKind

            dlg.ShowDialog()

            If Not ex0 Is Nothing Then
                ' ToString adds the exception type and stack trace, so the log is more detailed
                ' than the dialog text. Exit Sub prevents the plain-message log below from adding
                ' a second record.
                cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, ex0.ToString, strMsg, "4", 0)
                Exit Sub
            End If

            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strMsg, strMsg, "4", 0)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ODBC variant: the exception goes to m_ex1, and the dialog text is prefixed with the first
    ''' error's SQLState.
    ''' </summary>
    Public Sub disErrMsg(ByVal scrid As String, ByVal strMsg As String, ByVal ex0 As OdbcException, Optional ByVal nMsgKind As Integer = 0)
        Try
            Dim dlg As frm0099 = New frm0099
            dlg.m_SCR_ID = scrid
            dlg.m_strMsg = strMsg
            If Not ex0 Is Nothing Then
                ' Indexing Errors(0) on an empty collection throws. That lands in the Catch below,
                ' so neither the dialog nor the log record is produced.
                dlg.m_strMsg = ex0.Errors(0).SQLState & ": " & ex0.Message
            End If

            dlg.m_ex = Nothing
            dlg.m_ex1 = ex0
            dlg.m_ex2 = Nothing

            dlg.m_nMsgKind = nMsgKind

            dlg.ShowDialog()

            If Not ex0 Is Nothing Then
                cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, ex0.ToString, strMsg, "4", 0)
                Exit Sub
            End If

            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strMsg, strMsg, "4", 0)

        Catch ex As DataException
            ' Both Catch branches act alike. DataException is listed first because it derives from
            ' Exception and would otherwise never be reached.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' DataException variant: the exception goes to m_ex2, and otherwise the flow matches the
    ''' general Exception overload.
    ''' </summary>
    Public Sub disErrMsg(ByVal scrid As String, ByVal strMsg As String, ByVal ex0 As DataException, Optional ByVal nMsgKind As Integer = 0)
        Try
            Dim dlg As frm0099 = New frm0099
            dlg.m_SCR_ID = scrid
            dlg.m_strMsg = strMsg
            If Not ex0 Is Nothing Then
                dlg.m_strMsg = ex0.Message
            End If

            dlg.m_ex = Nothing
            dlg.m_ex1 = Nothing
            dlg.m_ex2 = ex0

            dlg.m_nMsgKind = nMsgKind

            dlg.ShowDialog()

            If Not ex0 Is Nothing Then
                cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, ex0.ToString, strMsg, "4", 0)
                Exit Sub
            End If

            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strMsg, strMsg, "4", 0)

        Catch ex As DataException
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

#Region "[ MSDE 설치 환경 ]"

    '관리자ID
    Private Const __관리자ID As String = "SP[QT" & ChrW(&H1C) & "Z%$#.! '""="
    Public Function 관리자ID() As String
        ' Decodes the stored constant with decodeString, splits the result on a space and returns
        ' the first piece, so any text after the first space is dropped.
        Return cls공통.getsplitvalue(cls공통.decodeString(__관리자ID), " ", 0)
    End Function

    '----------------------------------------------------------구분선
    'MSDE 설치관련 원본(암호화)
    Private Const __MSDE기본인스턴스 As String = ChrW(127) & "uxk{ry`##.! '""="
    ''' <summary>
    ''' Uses the same decode, split and first-piece pattern as 관리자ID; the two functions below follow
    ''' it as well.
    ''' </summary>
    Public Function MSDE기본인스턴스() As String
        Return cls공통.getsplitvalue(cls공통.decodeString(__MSDE기본인스턴스), " ", 0)
    End Function

    Private Const __MSDE기본ID As String = "AU" & ChrW(&H16) & "YX_Z%$#.! '""="
    Public Function MSDE기본ID() As String
        Return cls공통.getsplitvalue(cls공통.decodeString(__MSDE기본ID), " ", 0)
    End Function


    Private Const __MSDE기본PWD As String = ChrW(&H16) & "U]KNWZnb#.! '""="
    Public Function MSDE기본PWD() As String
        Return cls공통.getsplitvalue(cls공통.decodeString(__MSDE기본PWD), " ", 0)
    End Function

#End Region

#Region "[ FTP ]"

    Private Const __디어몰_매출자료URL As String = "ZG@E" & ChrW(12) & ChrW(24) & ChrW(23) & "T[UO\PXn%'""6('+$g(""6b!=44 " & ChrW(12) & "8<%#v1.60"
    Public Function 디어몰_매출자료URL() As String
        ' Uses decodeString2 and returns the whole decoded text without splitting, unlike the
        ' functions in the region above.
        Return cls공통.decodeString2(__디어몰_매출자료URL)
    End Function

    Private Const __디어몰_상품정보URL As String = "ZG@E" & ChrW(12) & ChrW(24) & ChrW(23) & "T[UO\PXn%'""6('+$g(""6b) ?5!" & ChrW(12) & "8<%#v1.60"
    Public Function 디어몰_상품정보URL() As String
        Return cls공통.decodeString2(__디어몰_상품정보URL)
    End Function

#End Region

#Region "[ 표준지정코드 - 기간계, 일계, 월계, 누계 => 지정지변수 ]"

    ''' <summary>
    ''' Shared, non-constant colours, so a change made through one screen is seen by every other
    ''' reader in the process.
    ''' </summary>
    Public Class clsCOLOR
        Public Shared 이월 As Color = Color.LightGreen
        Public Shared 일계 As Color = Color.LightGray
        Public Shared 월계 As Color = Color.LightCyan
        Public Shared 기간계 As Color = Color.LightCoral
        Public Shared 누계 As Color = Color.Linen
    End Class

    ''' <summary>
    ''' Three sets of names (DBKIND_, DB종류_ and unprefixed) hold identical strings, so a comparison
    ''' matches whichever spelling the caller used; changing one value means changing all three
    ''' spellings.
    ''' </summary>
    Public Class clsDB종류

        Public Const DBKIND_MDB As String = "MDB"
        Public Const DBKIND_DBF As String = "DBF"
        Public Const DBKIND_VFP As String = "VFP"
        Public Const DBKIND_EXCEL As String = "XLS"

        Public Const DBKIND_MYSQL As String = "MYSQL"
        Public Const DBKIND_MSSQL As String = "MSSQL"
        Public Const DBKIND_ORACLE As String = "ORACLE"


        Public Const DB종류_MDB As String = "MDB"
        Public Const DB종류_DBF As String = "DBF"
        Public Const DB종류_VFP As String = "VFP"
        Public Const DB종류_EXCEL As String = "XLS"

        Public Const DB종류_MYSQL As String = "MYSQL"
        Public Const DB종류_MSSQL As String = "MSSQL"
        Public Const DB종류_ORACLE As String = "ORACLE"

        Public Const MDB = clsDB종류.DBKIND_MDB
        Public Const DBF = DBKIND_DBF
        Public Const VFP = DBKIND_VFP
        Public Const EXCEL = DBKIND_EXCEL

        Public Const MYSQL = clsDB종류.DBKIND_MYSQL
        Public Const MSSQL = clsDB종류.DBKIND_MSSQL
        Public Const ORACLE = clsDB종류.DBKIND_ORACLE
    End Class

    Public Class clsCharSet
        ''' <summary>
        ''' "euckr" is the MySQL character-set name, and clsCollate holds the matching Korean
        ''' case-insensitive collation name; both are Shared fields and can be reassigned.
        ''' </summary>
        Public Shared euckr As String = "euckr"
    End Class

    Public Class clsCollate
        Public Shared euckr As String = "euckr_korean_ci"
    End Class


#End Region


End Module
