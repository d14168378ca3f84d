' Loads the global work environment g_작업환경 into this settings dialog and copies dialog values back
' into it. initForms drives the screen: it sets button states, formats the six grids with
' initSpread, then runs setDialogItems, which calls one loader per area in a fixed order and stops
' at the first False. The grids must be formatted before setDialogItems, because set개인회사환경 loads
' rows into them and writes the DB서버 and DB포트 rows. When m_bAutoCreateDBTable is set, initForms
' reads the values back with get설정값, tests the connection, then connects an existing database or
' creates tables before saving and closing. The m_b flags and g_작업환경 are the state the methods
' share.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinEditors

Partial Public Class DatabaseSettingsForm
    Inherits System.Windows.Forms.Form

#Region "FarPoint Spread Reset"

    ''' <summary>
    ''' Styles six grids alike: the header, row-header and corner colour come from the environment,
    ''' the gray area is white, and the first columns become sortable, vertically centred text cells
    ''' without word wrap. Each grid then locks one column and is passed to cls공통.spread키재정의 with
    ''' True. The local and common grids lock column 0 and hide columns 2 and 3. The four master
    ''' grids lock column 1 instead.
    ''' </summary>
    Private Sub initSpread()
        '-----------------------------------------------------------
        Dim sheet As SheetView

        Dim i As Integer

        ' A single TextCellType instance is assigned to every formatted column in all six sheets,
        ' so changing its properties affects all of them at once.
        Dim celltype_txt As New TextCellType
        With celltype_txt
            .WordWrap = False
        End With

        '================================================================
        sheet = spread지역환경.ActiveSheet
        With sheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = System.Drawing.Color.White
            ' The local grid formats four columns, 0 to 3, even though columns 2 and 3 are hidden
            ' just below.
            For i = 0 To 3
                .Columns(i).CellType = celltype_txt
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            ' Column 0 holds the setting key that get설정값 matches, such as "DB서버". Locking it keeps
            ' those keys as they were loaded.
            .Columns(0).Locked = True

            .Columns(2).Visible = False
            .Columns(3).Visible = False
        End With
        cls공통.spread키재정의(spread지역환경, True)
        '================================================================

        '================================================================
        sheet = spread공용환경.ActiveSheet
        With sheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = System.Drawing.Color.White
            For i = 0 To 1
                .Columns(i).CellType = celltype_txt
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(0).Locked = True

            .Columns(2).Visible = False
            .Columns(3).Visible = False
        End With
        cls공통.spread키재정의(spread공용환경, True)
        '================================================================

        '================================================================
        sheet = spread상품마스터.ActiveSheet
        With sheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = System.Drawing.Color.White
            For i = 0 To 1
                .Columns(i).CellType = celltype_txt
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            ' In the master grids column 1 is locked rather than column 0, so the first column
            ' stays editable.
            .Columns(1).Locked = True

        End With
        cls공통.spread키재정의(spread상품마스터, True)
        '================================================================

        '================================================================
        sheet = spread상품마스터_가져오기.ActiveSheet
        With sheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = System.Drawing.Color.White
            For i = 0 To 1
                .Columns(i).CellType = celltype_txt
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(1).Locked = True

        End With
        cls공통.spread키재정의(spread상품마스터_가져오기, True)
        '================================================================

        '================================================================
        sheet = spread거래처마스터.ActiveSheet
        With sheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = System.Drawing.Color.White
            For i = 0 To 1
                .Columns(i).CellType = celltype_txt
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(1).Locked = True

        End With
        cls공통.spread키재정의(spread거래처마스터, True)
        '================================================================

        '================================================================
        '================================================================
        sheet = spread상품분류_가져오기.ActiveSheet
        With sheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = System.Drawing.Color.White
            For i = 0 To 1
                .Columns(i).CellType = celltype_txt
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(1).Locked = True

        End With
        cls공통.spread키재정의(spread상품분류_가져오기, True)
        '================================================================


    End Sub

#End Region

#Region "Set Config Values Methods"

    ''' <summary>
    ''' Copies each company field from g_작업환경.회사정보 into its text box. It returns False only when an
    ''' exception occurs, and that False makes setDialogItems stop loading the remaining areas.
    ''' </summary>
    Private Function set회사정보() As Boolean
        '------------------------------------------------------------------
        Dim flag_return As Boolean = True

        Try
            Dim 회사 As cls회사정보 = g_작업환경.회사정보

            ed사업자번호.Text = 회사.사업자번호
            ed상호.Text = 회사.상호
            ed대표자.Text = 회사.대표자
            ed우편번호.Text = 회사.우편번호
            ed주소.Text = 회사.주소
            ed전화.Text = 회사.전화
            ed긴급전화.Text = 회사.긴급전화
            ed팩스.Text = 회사.팩스
            ed업태.Text = 회사.업태
            ed업종.Text = 회사.업종
            ed주요품목.Text = 회사.주요품목
            ed홈페이지.Text = 회사.홈페이지
            ed전자우편.Text = 회사.전자우편
            ed비고.Text = 회사.비고


        Catch ex As Exception
            flag_return = False
            ' ex.ToString includes the exception type and stack trace, so the user sees the full
            ' error text.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        Return flag_return

    End Function

    ''' <summary>
    ''' Fills in default connection data for the first run after installation. An empty DB kind
    ''' becomes "MSSQL" and the user ID is set to "sa". The password comes from the decoded DB_PWD2
    ''' entry, or from MSDE기본PWD() when that entry is blank. The port is the local MSDE port, or the
    ''' stored DB포트 entry when there is none. The server address is then chosen by DB kind.
    ''' </summary>
    Private Sub set기본id()

        ' Defaulting an empty kind to MSSQL sends the Select below to the named-instance branch.
        If g_작업환경.DB종류 = "" Then g_작업환경.DB종류 = "MSSQL"


        '------------------------------------------------------------------
        g_작업환경.DB_UID = "sa"
        ' Here the user ID is fixed rather than read from configuration, and the text box mirrors
        ' it.
        edDB_UID.Text = g_작업환경.DB_UID

        Dim temp As String
        temp = Trim(cls환경설정.getConfigString만상폴더WithDecode("DB_PWD2"))
        ' The value is trimmed first, so an entry that holds only spaces also falls back to
        ' MSDE기본PWD().
        If temp = "" Then temp = MSDE기본PWD()
        g_작업환경.DB_PWD = temp
        edDB_PWD.Text = g_작업환경.DB_PWD

        temp = Trim(cls시스템환경.getMSDEPort())
        ' Without a local MSDE the stored port stays (3306 for MariaDB), so the save finds one.
        If temp = "" Then temp = Trim(cls환경설정.getConfigString만상폴더("DB포트", ""))
        ' If both port sources are blank, the port and its text box end up empty.
        g_작업환경.DB포트 = temp
        edDB_포트.Text = g_작업환경.DB포트

        Select Case g_작업환경.DB종류
            Case "MSSQL"
                g_작업환경.DB서버 = "127.0.0.1\ManSang"
                updateSpreadValue(spread지역환경, "DB서버", g_작업환경.DB서버)
            Case Else
                g_작업환경.DB서버 = "127.0.0.1"
                updateSpreadValue(spread지역환경, "DB서버", g_작업환경.DB서버)

        End Select
        '------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Loads the isitlocal='True' rows from the local store into the local grid. On a first run the
    ''' remaining rows also come from the local store; otherwise they come from the server. Both
    ''' grids are then sorted by column 0, ascending. The UID, password and port boxes are filled
    ''' afterwards. Any load failure jumps to exit_routine, which restores the cursor and returns
    ''' False.
    ''' </summary>
    Private Function set개인회사환경() As Boolean
        ':환경설정 화면의 Dialog 상에서 해당회사의 환경정보를 화면에 반영        
        ':지역설정과 공용설정이 모두 Loading되도록 처리함..
        '====================================================================================
        Dim flag_return As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor

            '========================================================================================
            flag_return = g_작업환경.환경설정.loadSpread환경변수FromLocal(ScreenId, spread지역환경, " WHERE isitlocal='True'")
            ' GoTo skips the remaining steps but still reaches exit_routine, so the wait cursor is
            ' reset. The Catch path falls through to the same label.
            If Not flag_return Then GoTo exit_routine
            spread지역환경.ActiveSheet.SortRows(0, True, True)

            If m_bFirstRun Then
                '## 최초실행인 경우에는 Local DB에 저장 된 값을 Load
                flag_return = g_작업환경.환경설정.loadSpread환경변수FromLocal(ScreenId, spread공용환경, " WHERE isitlocal <> 'True'")
                If Not flag_return Then GoTo exit_routine
            Else
                '## 최초실행이 아닌 경우에는 설정된 DB서버가 있으면 거기에서 값을 Loading
                If m_bCanLoadConfig Then
                    flag_return = g_작업환경.환경설정.loadSpread환경변수FromServer(ScreenId, spread공용환경, False)
                    ' A failed server load clears m_bCanLoadConfig, so later calls skip the server
                    ' until something sets the flag again.
                    If Not flag_return Then m_bCanLoadConfig = False : GoTo exit_routine
                End If
            End If
            spread공용환경.ActiveSheet.SortRows(0, True, True)
            '========================================================================================

            edDB_UID.Text = "" : edDB_PWD.Text = "" : edDB_포트.Text = ""

            ' Both flags must be set. A first run without local initialisation takes the Else
            ' branch and shows the stored connection values.
            If m_bFirstRun And m_bInitLocalConfig Then
                '#설치직후 최초로 환경설정 화면이 실행된 경우
                '  - DB서버에 연결, DB생성 및 Table 생성으로 이어지는 작업을 자동으로 수행하기위해 기본적인 정보를 설정한다.
                set기본id()

            Else
                '#설치직후 최초로 환경설정 화면이 실행된 것이 아님. 이전에 설정한 Local의 환경설정값 또는 Server의 환경설정값에서 DB접속정보를 Loading
                edDB_UID.Text = g_작업환경.DB_UID
                edDB_PWD.Text = g_작업환경.DB_PWD
                edDB_포트.Text = g_작업환경.DB포트

                '## DB서버가 Localhost인 경우에는 MSDE사용 혹은 MYSQL사용 에 따라 DB포트에 표시된 Port를 조정함..
                If g_작업환경.DB종류 = "MSSQL" And Not cls공통.getsplitvalue(g_작업환경.DB서버, "\", 1) = "" Then
                    If cls환경설정.IsLocalIP(g_작업환경.DB서버) Then
                        ' For a local address the stored port is replaced by the port the local
                        ' MSDE reports. It is shown in the box and in the local grid's DB포트 row,
                        ' so get설정값 and the save path see the same value.
                        g_작업환경.DB포트 = Trim(cls시스템환경.getMSDEPort()) : edDB_포트.Text = g_작업환경.DB포트
                        updateSpreadValue(spread지역환경, "DB포트", g_작업환경.DB포트)      'Local환경에 MSDE사용포트를 표시
                    End If
                End If

            End If


        Catch ex As Exception
            flag_return = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        '========================================================================================
exit_routine:
        Me.Cursor = Cursors.Default
        '========================================================================================

        Return flag_return


    End Function


    ''' <summary>
    ''' Loads only the common grid, from the server, passing True to the loader. The local grid and
    ''' the connection boxes are left as they are. On an exception it returns False without a
    ''' message. The cursor reset sits after the Try block, so it runs on both paths.
    ''' </summary>
    Private Function set회사환경() As Boolean
        ':환경설정 화면의 Dialog 상에서 해당회사의 환경정보를 화면에 반영        
        ':지역설정과 공용설정이 모두 Loading되도록 처리함..
        '====================================================================================
        Dim flag_return As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor

            '========================================================================================
            flag_return = g_작업환경.환경설정.loadSpread환경변수FromServer(ScreenId, spread공용환경, True)
            '========================================================================================

        Catch ex As Exception
            flag_return = False

        End Try

        '========================================================================================
        Me.Cursor = Cursors.Default
        '========================================================================================

        Return flag_return


    End Function

    ''' <summary>
    ''' Copies the product-master separation flag and its DB name, owner and table name into the
    ''' controls. It returns False only on an exception.
    ''' </summary>
    Private Function set상품마스터() As Boolean

        Dim flag_return As Boolean = True

        Try
            With g_작업환경

                Dim flag_temp As Boolean = False
                ' flag_temp turns DB분리여부_상품마스터 into a plain Boolean for the checkbox. Any value
                ' the If treats as true checks the box.
                If .DB분리여부_상품마스터 Then flag_temp = True

                chkDB분리_상품마스터.Checked = flag_temp
                edDB명_상품마스터.Text = .DB명_상품마스터
                edDB소유자_상품마스터.Text = .DB소유자_상품마스터
                ed테이블명_상품마스터.Text = .테이블명_상품마스터

            End With

        Catch ex As Exception
            flag_return = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        Return flag_return

    End Function

    ''' <summary>
    ''' Fills the DB name, owner and table name for the product-master import. This area has no
    ''' separation checkbox.
    ''' </summary>
    Private Function set상품마스터_가져오기() As Boolean

        Dim flag_return As Boolean = True

        Try
            With g_작업환경

                edDB명_상품마스터_가져오기.Text = .DB명_상품마스터_가져오기
                edDB소유자_상품마스터_가져오기.Text = .DB소유자_상품마스터_가져오기
                ed테이블명_상품마스터_가져오기.Text = .테이블명_상품마스터_가져오기

            End With

        Catch ex As Exception
            flag_return = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        Return flag_return

    End Function
    ''' <summary>
    ''' Mirrors set상품마스터 for the customer master, including the separation checkbox.
    ''' </summary>
    Private Function set거래처마스터() As Boolean

        Dim flag_return As Boolean = True

        Try
            With g_작업환경

                Dim flag_temp As Boolean = False
                If .DB분리여부_거래처마스터 Then flag_temp = True

                chkDB분리_거래처마스터.Checked = flag_temp
                edDB명_거래처마스터.Text = .DB명_거래처마스터
                edDB소유자_거래처마스터.Text = .DB소유자_거래처마스터
                ed테이블명_거래처마스터.Text = .테이블명_거래처마스터

            End With

        Catch ex As Exception
            flag_return = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        Return flag_return

    End Function
    ''' <summary>
    ''' Fills the DB name, owner and table name for the product-category import. It returns False
    ''' only on an exception.
    ''' </summary>
    Private Function set상품분류_가져오기() As Boolean

        Dim flag_return As Boolean = True

        Try
            With g_작업환경

                edDB명_상품분류_가져오기.Text = .DB명_상품분류_가져오기
                edDB소유자_상품분류_가져오기.Text = .DB소유자_상품분류_가져오기
                ed테이블명_상품분류_가져오기.Text = .테이블명_상품분류_가져오기

            End With

        Catch ex As Exception
            flag_return = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

        End Try

        Return flag_return

    End Function

    ''' <summary>
    ''' Hides the key-request link and the confirm button first. It shows the stored key only if
    ''' valid인증키 accepts the whole environment; otherwise it clears the box and shows both controls.
    ''' It returns True on every path, so it never stops setDialogItems. It has no Try, so an
    ''' exception here propagates through setDialogItems and initForms.
    ''' </summary>
    Private Function set사용자인증() As Boolean


        With g_작업환경

            '## 인증키 요청 Link와 인증확인 버튼을 disable
            llb인증키요청.Visible = False
            btn인증키확인.Visible = False

            '==============================================================================
            If .환경설정.valid인증키(g_작업환경) Then
                ed인증키.Text = .인증키
            Else
                ed인증키.Text = ""
                llb인증키요청.Visible = True
                btn인증키확인.Visible = True

            End If
            '==============================================================================

        End With

        Return True


    End Function

    ''' <summary>
    ''' Validates the stored plugin key against the business number and company name held in
    ''' g_작업환경.회사정보, not against the text boxes. Company edits only affect this check after get회사정보
    ''' copies them back. The confirm button appears only when validation fails.
    ''' </summary>
    Private Function setG마켓인증() As Boolean

        With g_작업환경

            '## 인증확인 버튼을 disable
            btnG마켓인증키확인.Visible = False

            '==============================================================================
            If .환경설정.valid인증키1(.회사정보.사업자번호, .회사정보.상호, .플러그인_G마켓인증키) Then
                edG마켓인증키.Text = .플러그인_G마켓인증키
            Else
                edG마켓인증키.Text = ""
                btnG마켓인증키확인.Visible = True

            End If
            '==============================================================================

        End With

        Return True


    End Function
    ''' <summary>
    ''' Same pattern as setG마켓인증, using valid인증키2 and the matching stored key, box and button. It
    ''' returns True on every path.
    ''' </summary>
    Private Function set다나와인증() As Boolean

        With g_작업환경

            '## 인증확인 버튼을 disable
            btn다나와인증키확인.Visible = False

            '==============================================================================
            If .환경설정.valid인증키2(.회사정보.사업자번호, .회사정보.상호, .플러그인_다나와인증키) Then
                ed다나와인증키.Text = .플러그인_다나와인증키
            Else
                ed다나와인증키.Text = ""
                btn다나와인증키확인.Visible = True

            End If
            '==============================================================================

        End With

        Return True


    End Function

    ''' <summary>
    ''' Same pattern again, using valid인증키3 for this plugin's key, box and confirm button.
    ''' </summary>
    Private Function set에누리인증() As Boolean

        With g_작업환경

            '## 인증확인 버튼을 disable
            btn에누리인증키확인.Visible = False

            '==============================================================================
            If .환경설정.valid인증키3(.회사정보.사업자번호, .회사정보.상호, .플러그인_에누리인증키) Then
                ed에누리인증키.Text = .플러그인_에누리인증키
            Else
                ed에누리인증키.Text = ""
                btn에누리인증키확인.Visible = True

            End If
            '==============================================================================

        End With

        Return True


    End Function

    ''' <summary>
    ''' Same pattern, using valid인증키4. The confirm button toggled here is btn독립몰인증키확인.
    ''' </summary>
    Private Function set자체몰연동인증() As Boolean

        With g_작업환경

            '## 인증확인 버튼을 disable
            btn독립몰인증키확인.Visible = False

            '==============================================================================
            If .환경설정.valid인증키4(.회사정보.사업자번호, .회사정보.상호, .플러그인_독립몰인증키) Then
                ed독립몰인증키.Text = .플러그인_독립몰인증키
            Else
                ed독립몰인증키.Text = ""
                btn독립몰인증키확인.Visible = True

            End If
            '==============================================================================

        End With

        Return True


    End Function
    ''' <summary>
    ''' Same pattern, using valid인증키5 and its own box and confirm button. It returns True on every
    ''' path.
    ''' </summary>
    Private Function set디어몰인증() As Boolean

        With g_작업환경

            '## 인증확인 버튼을 disable
            btn디어몰인증키확인.Visible = False

            '==============================================================================
            If .환경설정.valid인증키5(.회사정보.사업자번호, .회사정보.상호, .플러그인_디어몰인증키) Then
                ed디어몰인증키.Text = .플러그인_디어몰인증키
            Else
                ed디어몰인증키.Text = ""
                btn디어몰인증키확인.Visible = True

            End If
            '==============================================================================

        End With

        Return True


    End Function

    ''' <summary>
    ''' Uses valid인증키7 and only fills or clears the key box. No confirm button is shown or hidden
    ''' for this key.
    ''' </summary>
    Private Function setAS관리인증() As Boolean

        With g_작업환경

            '==============================================================================
            If .환경설정.valid인증키7(.회사정보.사업자번호, .회사정보.상호, .플러그인_AS관리인증키) Then
                edAS관리인증키.Text = .플러그인_AS관리인증키
            Else
                edAS관리인증키.Text = ""
            End If
            '==============================================================================

        End With

        Return True

    End Function

    ''' <summary>
    ''' Runs every loader in a fixed order and returns False at the first failure. Only the loaders
    ''' with a Try block can return False; the key loaders return True on every path. Because
    ''' set개인회사환경 writes into the grids, initForms must run initSpread before this.
    ''' </summary>
    Private Function setDialogItems() As Boolean

        Dim flag_return As Boolean = True

        flag_return = set회사정보()
        If flag_return = False Then Return False

        flag_return = set개인회사환경()
        If flag_return = False Then Return False

        flag_return = set상품마스터()
        If flag_return = False Then Return False

        flag_return = set상품마스터_가져오기()
        If flag_return = False Then Return False

        flag_return = set거래처마스터()
        If flag_return = False Then Return False

        flag_return = set상품분류_가져오기()
        If flag_return = False Then Return False

        flag_return = set사용자인증()
        If flag_return = False Then Return False

        flag_return = setG마켓인증()
        If flag_return = False Then Return False

        flag_return = set다나와인증()
        If flag_return = False Then Return False

        flag_return = set에누리인증()
        If flag_return = False Then Return False

        flag_return = set자체몰연동인증()
        If flag_return = False Then Return False

        flag_return = set디어몰인증()
        If flag_return = False Then Return False

        flag_return = setAS관리인증()
        If flag_return = False Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Variant that uses set회사환경 instead of set개인회사환경. It therefore reloads only the common grid
    ''' from the server and leaves the local grid and the UID, password and port boxes unchanged. It
    ''' also omits set디어몰인증 and setAS관리인증, so those boxes keep their current contents.
    ''' </summary>
    Private Function setDialogItems_공용환경() As Boolean

        Dim flag_return As Boolean = True

        flag_return = set회사정보()
        If flag_return = False Then Return False

        flag_return = set회사환경()
        If flag_return = False Then Return False

        flag_return = set상품마스터()
        If flag_return = False Then Return False

        flag_return = set상품마스터_가져오기()
        If flag_return = False Then Return False

        flag_return = set거래처마스터()
        If flag_return = False Then Return False

        flag_return = set상품분류_가져오기()
        If flag_return = False Then Return False

        flag_return = set사용자인증()
        If flag_return = False Then Return False

        flag_return = setG마켓인증()
        If flag_return = False Then Return False

        flag_return = set다나와인증()
        If flag_return = False Then Return False

        flag_return = set에누리인증()
        If flag_return = False Then Return False

        flag_return = set자체몰연동인증()
        If flag_return = False Then Return False

        Return True

    End Function


#End Region


#Region "Init Forms"

    ''' <summary>
    ''' Prepares the settings screen: tooltips and button states, grid formatting, and loading every
    ''' area. When m_bAutoCreateDBTable is set, it also carries out the connect-or-create sequence
    ''' and closes the dialog on success. It returns False when loading fails or table creation
    ''' fails.
    ''' </summary>
    Private Function initForms() As Boolean
        ':환경설정 화면 초기화 메소드
        '-----------------------------------------------------------------------------
        Dim flag_return As Boolean = True

        '## ToolTip설정..
        setToolTip()

        ' The apply button starts disabled.
        btn적용.Enabled = False
        '-----------------------------------------------------------------------------
        If m_bFirstRun Then SettingsTabControl.SelectedTab = utp지역환경.Tab

        '## DB환경을 적용하기전에는 지역환경설정 Tab화면의 아래 4가지 항목은 입력하지 못하게 한다.
        disableMSDE관련버튼()

        '## DB 서버가 Localhost인 경우에는 MSDE에 연결되어있지않으면 암호변경, 포트변경, 자료복원버튼을 사용하지못함..
        If Trim(cls공통.getsplitvalue(g_작업환경.DB서버, "\", 1)) <> "" Then
            ' These three controls are enabled only when the DB server has an instance part. The
            ' restore link additionally needs an open ODBC connection and the administrator ID.
            pmDB서버암호변경.Enabled = True
            pmDB서버포트변경.Enabled = True
            llbDB서버암호보기.Enabled = True
            '## MSDE 연결 정상이면 자료복원버튼 Enable
            If Not DbManager.g_odbcConnection Is Nothing Then
                If DbManager.g_odbcConnection.State = ConnectionState.Open Then
                    ' The link is enabled here and then disabled again for any non-administrator,
                    ' so only 관리자ID() ends up with it enabled.
                    llb자료복원.Enabled = True
                    If g_작업환경.작업자아이디 <> 관리자ID() Then
                        llb자료복원.Enabled = False

                    End If
                End If
            End If
        End If

        '-----------------------------------------------------------------------------
        initSpread()

        btn테이블생성.Enabled = False : btn테이블생성.Visible = False
        ' The table-creation button stays hidden and disabled unless the worker ID equals 관리자ID()
        ' or is empty.
        Select Case g_작업환경.작업자아이디
            Case 관리자ID(), ""
                '## 사용자ID가 없거나 관리자ID인 경우 테이블생성 버튼을 Enable 및 Visible 처리한다.
                btn테이블생성.Enabled = True : btn테이블생성.Visible = True
        End Select
        '-----------------------------------------------------------------------------
        flag_return = setDialogItems()
        ' A load failure returns here, before the auto-create branch, so nothing is connected or
        ' created.
        If flag_return = False Then Return False

        '-----------------------------------------------------------------------------
        If m_bAutoCreateDBTable Then

            ' Copies the boxes and the local grid back into g_작업환경, so the connection test below
            ' uses the defaults just set by set기본id.
            get설정값()

            ' Becomes False once an existing database has been connected, which stops the table
            ' creation below.
            Dim flag_process As Boolean = True

            chkDB생성포함.Checked = True
            ' The branch below depends on the Enabled state of llb기존만상DB연결하기 after check기존만상DB has
            ' run.
            check기존만상DB()
            '-----------------------------------------------------------------------------
            '  - Default로 지정되어있는 DB서버 및 DB Port또는 동일Host의 MSSQL서버에 Default명칭의 DB가 이미 존재하는지  check
            '  - 존재하지않으면 DB분리를 수행하고, 존재하면 loading 및 연결을 수행한다.
            '-----------------------------------------------------------------------------
            If llb기존만상DB연결하기.Enabled Then
                ' process연결시험 can run twice in this method: here and again in the next If. When
                ' DB명 does not exist on the tested server, the found database is connected instead
                ' and table creation is skipped.
                If process연결시험() Then
                    '-------------------------------------------------------------------------
                    If Not cls데이터테이블.existDatabase(ScreenId, g_작업환경.DB명) Then
                        MsgBox("이 컴퓨터에서 기존에 사용하던 분리된 만상DB(MSDE사용)를 찾았습니다." & vbCrLf & _
                                        "찾은 만상DB는 자동으로 연결됩니다.", MsgBoxStyle.Information)
                        process만상DB연결()
                        '# 기존만상 DB에 연결했으므로 테이블 생성을 수행하지않음..
                        flag_process = False
                    End If
                    '-------------------------------------------------------------------------
                End If
            End If
            '-----------------------------------------------------------------------------
            If process연결시험() = True Then
                '-----------------------------------------------------------------------------
                If flag_process = True Then
                    If Not cls데이터테이블.existDatabase(ScreenId, g_작업환경.DB명) Then
                        ' Tables are created only when the connection test passes, no existing
                        ' database was connected, and DB명 does not exist yet. The result goes into
                        ' flag_return, so a failure skips the completion message and the save.
                        flag_return = process테이블생성()

                    End If
                End If
                '-----------------------------------------------------------------------------
                If flag_return Then
                    '## 완료메세지 출력
                    MsgBox("만상의 초기설정작업이 모두 완료되었습니다." & vbCrLf & vbCrLf & _
                            "다른 컴퓨터에 설치된 [MSDE(Microsoft SQL Server Desktop Engine)]" & vbCrLf & _
                            ", [Microsoft SQL Server] 또는 [MySQL Server]에 연결하여 만상을 " & vbCrLf & _
                            "사용하려면 [환경설정]에서 연결에 필요한 정보를 입력하여 해당 서버" & vbCrLf & _
                            "에 접속하십시오. 귀하가 DB서버 관리자가 아니면 귀사의 DB서버 관리" & vbCrLf & _
                            "자와 상의 하십시오." & vbCrLf & vbCrLf & _
                            "로그인 화면이 표시되면 이전화면에서 입력한 암호를 사용하여 로그인" & vbCrLf & _
                            "하십시오." & vbCrLf _
                        , MsgBoxStyle.Information)

                    ' Saving and closing happens only after the completion message.
                    process저장후종료()

                End If

            End If

        End If

        ' A failed connection test leaves flag_return True, so only a load failure or a
        ' table-creation failure makes this return False.
        Return flag_return

    End Function

#End Region

#Region "Get Config Values Methods"

    ''' <summary>
    ''' Inverse of set회사정보: each box is trimmed and stored in g_작업환경.회사정보 without validation, so an
    ''' empty box stores an empty string.
    ''' </summary>
    Private Sub get회사정보()
        With g_작업환경.회사정보
            .사업자번호 = Trim(ed사업자번호.Text)
            .상호 = Trim(ed상호.Text)
            .대표자 = Trim(ed대표자.Text)
            .우편번호 = Trim(ed우편번호.Text)
            .주소 = Trim(ed주소.Text)
            .전화 = Trim(ed전화.Text)
            .긴급전화 = Trim(ed긴급전화.Text)
            .팩스 = Trim(ed팩스.Text)
            .업태 = Trim(ed업태.Text)
            .업종 = Trim(ed업종.Text)
            .주요품목 = Trim(ed주요품목.Text)
            .홈페이지 = Trim(ed홈페이지.Text)
            .전자우편 = Trim(ed전자우편.Text)
            .비고 = Trim(ed비고.Text)

        End With

    End Sub

    ''' <summary>
    ''' Copies the connection boxes into g_작업환경. It then scans the local grid, with the key in
    ''' column 0 and the value in column 1, for DB종류, DB서버 and DB명. Rows with an empty value are
    ''' skipped, so the global keeps its earlier value. The scan stops once all three are found.
    ''' Finally it sets m_bUseMSDE from the server's instance part.
    ''' </summary>
    Private Sub get설정값()

        Dim flag_dbkind As Boolean
        Dim flag_dbserver As Boolean
        Dim flag_dbuid As Boolean
        Dim flag_dbname As Boolean

        Dim key As String
        Dim value As String

        With g_작업환경
            ' The user ID and password are stored untrimmed; only the port is trimmed.
            .DB_UID = edDB_UID.Text
            .DB_PWD = edDB_PWD.Text
            .DB포트 = Trim(edDB_포트.Text)

        End With

        '=========================================================================================================
        flag_dbkind = False
        flag_dbserver = False
        ' flag_dbuid starts True because the user ID comes from the box, not the grid, so it never
        ' holds back the early exit.
        flag_dbuid = True
        flag_dbname = False

        For y As Integer = 0 To spread지역환경.ActiveSheet.RowCount - 1
            key = Trim(spread지역환경.ActiveSheet.Cells(y, 0).Text)
            value = Trim(spread지역환경.ActiveSheet.Cells(y, 1).Text)
            If key = "DB종류" And Not value = "" Then
                flag_dbkind = True
                g_작업환경.DB종류 = value
            End If
            If key = "DB서버" And Not value = "" Then
                flag_dbserver = True
                g_작업환경.DB서버 = value
            End If
            If key = "DB명" And Not value = "" Then
                flag_dbname = True
                g_작업환경.DB명 = value
            End If

            ' If a key appears in more than one row before all three are found, the later
            ' non-empty row overwrites the earlier one.
            If flag_dbkind And _
                flag_dbserver And _
                flag_dbuid And _
                 flag_dbname Then Exit For
        Next
        '=========================================================================================================
        m_bUseMSDE = False
        If Trim(cls공통.getsplitvalue(g_작업환경.DB서버, "\", 1)) <> "" Then m_bUseMSDE = True

    End Sub

#End Region


End Class
