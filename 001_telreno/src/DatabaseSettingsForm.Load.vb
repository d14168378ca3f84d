' Handles the events of a database settings form: loading it, testing the connection, creating
' tables, the OK, Apply and Cancel buttons, and edits in several FarPoint spread grids that hold
' name/value settings. Every handler first checks the form flag m_bDoEvents, so changes the code
' itself makes while loading or while switching DB type do not run this logic again. Text box and
' grid edits copy their values into spread공용환경 rows through updateSpreadValue. They mark each row
' by writing "True" in column 3 and enable btn적용, and Apply or OK then run the save routines. The
' state of DbManager.g_odbcConnection decides whether the "환경설정여부" entry is blanked before saving,
' and whether the server-related buttons can be enabled.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread

Partial Public Class DatabaseSettingsForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The Closing handler has an empty body and leaves the cancel argument alone, so nothing here
	''' stops the form from closing.
	''' </summary>
	Private Sub frm7010_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        
    End Sub

	
	''' <summary>
	''' m_bDoEvents stays False while initForms fills the controls, so the change events fired by
	''' that filling are ignored. If initForms fails, m_b오류발생 is set and the form closes before
	''' handlers are ever enabled.
	''' </summary>
	Private Sub frm7010_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        If initForms <> True Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub
	
    Private Sub btn테이블생성_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn테이블생성.Click
        If (m_bDoEvents = False) Then Exit Sub
        ' Tables are created only after process연결시험 reports a working connection; on failure the
        ' click does nothing further.
        If process연결시험() = False Then Exit Sub
        process테이블생성()
    End Sub

    ''' <summary>
    ''' Enables the link for connecting an existing DB only for MSSQL, only when piece 1 of DB서버
    ''' split on a backslash is non-empty, and only when a DB file named g_작업환경.DB명 exists locally.
    ''' The link is disabled again if a live connection is found and existDatabase reports that name
    ''' is already on the server.
    ''' </summary>
    Private Sub check기존만상DB()
        Dim strPath As String = Trim(cls공통.getsplitvalue(g_작업환경.DB서버, "\", 1))

        If g_작업환경.DB종류 = "MSSQL" And strPath <> "" Then
            ' 기존에 있던 telreno DB가 있는지 체크
            If cls자료관리.exist만상DB파일(g_작업환경.DB명) = True Then
                llb기존만상DB연결하기.Enabled = True

                ' DB서버연결 후 확인
                If checkDB서버연결() = True Then
                    If cls데이터테이블.existDatabase(ScreenId, g_작업환경.DB명) = True Then llb기존만상DB연결하기.Enabled = False
                End If

                ' The notice is shown only while the link is still enabled and automatic DB/table
                ' creation is off, so automatic runs stay silent.
                If llb기존만상DB연결하기.Enabled = True And m_bAutoCreateDBTable = False Then
                    MsgBox("이 컴퓨터에 기존에 사용하던 telreno DB명 [" & g_작업환경.DB명 & "]이 이미 존재합니다." & VB.vbCrLf & VB.vbCrLf & "이 컴퓨터에 있는 만상DB를 연결하려면 <기존 만상DB 연결하기>을 클릭하십시오.")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters here. disableMSDE관련버튼 first resets all server buttons, and then
    ''' only the m_bUseMSDE path turns some back on. check기존만상DB must run before the two Enabled
    ''' checks below, because they read the link state it has just set.
    ''' </summary>
    Private Sub btn연결테스트_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn연결테스트.Click
        If (m_bDoEvents = False) Then Exit Sub
        Try
            If process연결시험() Then
                ' The shared settings are reloaded into the dialog only when DB creation is not
                ' included and get공용환경값_오류무시 returns True.
                If (Not Me.chkDB생성포함.Checked) AndAlso (g_작업환경.환경설정.get공용환경값_오류무시(g_작업환경) = True) Then

                    Call setDialogItems_공용환경()
                End If

                Call disableMSDE관련버튼()

                If m_bUseMSDE Then
                    pmDB서버암호변경.Enabled = True
                    pmDB서버포트변경.Enabled = True
                    llbDB서버암호보기.Enabled = True

                    llb자료복원.Enabled = True

                    If g_작업환경.DB종류 = "MSSQL" And Me.chkDB생성포함.Checked = True Then
                        check기존만상DB()
                        If llb기존만상DB연결하기.Enabled = True Then
                            llb분리DB파일명변경.Enabled = True
                        End If
                    End If

                    ' The detach link is offered only when DB creation is included and the link
                    ' for connecting an existing DB ended up disabled, so at most one of the two
                    ' paths is open after this block.
                    If Me.chkDB생성포함.Checked And llb기존만상DB연결하기.Enabled = False Then
                        llb만상DB분리하기.Enabled = True
                    End If

                    llb자료복원.Enabled = True
                End If

                MsgBox("연결 성공!" & VB.vbCrLf & VB.vbCrLf & "DB서버에 정상적으로 연결되었습니다.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Any failure during the test is shown as the full exception text rather than the
            ' success message.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when there is no connection object, or when its state is Closed or Broken; in
    ''' the second case it also tells the user the test was not run. Any other state, such as Open,
    ''' returns True. An exception while reading the state is shown and returns False.
    ''' </summary>
    Private Function checkDB서버연결() As Boolean
        Try
            If DbManager.g_odbcConnection Is Nothing Then
                Return False
            Else
                If Not DbManager.g_odbcConnection Is Nothing Then
                    If DbManager.g_odbcConnection.State = ConnectionState.Closed Or DbManager.g_odbcConnection.State = ConnectionState.Broken Then
                        MsgBox("연결테스트를 실행하지 않았습니다.", MsgBoxStyle.Information)
                        Return False
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True

    End Function

    Private Sub btn확인_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn확인.Click
        If (m_bDoEvents = False) Then Exit Sub
        ' Without a live connection, the 환경설정여부 entry is written as empty before process저장후종료
        ' saves and closes.
        If checkDB서버연결() = False Then
            Call cls환경설정.setConfigString만상폴더("환경설정여부", "", "")
        End If

        Call process저장후종료()
    End Sub

    Private Sub btn취소_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn취소.Click
        If (m_bDoEvents = False) Then Exit Sub
        Call process취소()
    End Sub

    Private Sub btn적용_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn적용.Click
        If (m_bDoEvents = False) Then Exit Sub
        ' This repeats the OK button's connection check, but it saves without closing the form.
        If checkDB서버연결() = False Then
            Call cls환경설정.setConfigString만상폴더("환경설정여부", "", "")
        End If

        Call process저장하기()

        ' Apply stays disabled after saving until the next edit handler enables it again.
        btn적용.Enabled = False
    End Sub

    ''' <summary>
    ''' TextChanged handlers only enable Apply; the matching Leave handlers also copy the trimmed
    ''' text into the spread공용환경 row with the same name. ed우편번호, ed주소, ed전화, ed팩스, ed업종 and ed주요품목
    ''' have only TextChanged handlers here, so these handlers never copy their text into the grid.
    ''' </summary>
    Private Sub ed사업자번호_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed사업자번호.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed사업자번호_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed사업자번호.Leave
        If (m_bDoEvents = False) Then Exit Sub
        Call updateSpreadValue(spread공용환경, "사업자번호", VB.Trim(ed사업자번호.Text))
        btn적용.Enabled = True
    End Sub

    Private Sub ed상호_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed상호.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub


    Private Sub ed상호_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed상호.Leave
        If (m_bDoEvents = False) Then Exit Sub
        Call updateSpreadValue(spread공용환경, "상호", VB.Trim(ed상호.Text))
        btn적용.Enabled = True
    End Sub

    Private Sub ed대표자_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed대표자.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub


    Private Sub ed대표자_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed대표자.Leave
        If (m_bDoEvents = False) Then Exit Sub
        Call updateSpreadValue(spread공용환경, "대표자", VB.Trim(ed대표자.Text))
        btn적용.Enabled = True
    End Sub

    Private Sub ed우편번호_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed우편번호.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed주소_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed주소.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed전화_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed전화.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed긴급전화_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed긴급전화.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed긴급전화_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed긴급전화.Leave
        If (m_bDoEvents = False) Then Exit Sub
        Call updateSpreadValue(spread공용환경, "긴급전화", VB.Trim(ed긴급전화.Text))
        btn적용.Enabled = True
    End Sub

    Private Sub ed팩스_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed팩스.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed업종_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed업종.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed주요품목_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed주요품목.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed홈페이지_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed홈페이지.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed홈페이지_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed홈페이지.Leave
        If (m_bDoEvents = False) Then Exit Sub
        Call updateSpreadValue(spread공용환경, "홈페이지", VB.Trim(ed홈페이지.Text))
        btn적용.Enabled = True
    End Sub

    Private Sub ed전자우편_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed전자우편.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed전자우편_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed전자우편.Leave
        If (m_bDoEvents = False) Then Exit Sub
        Call updateSpreadValue(spread공용환경, "전자우편", VB.Trim(ed전자우편.Text))
        btn적용.Enabled = True
    End Sub

    Private Sub ed비고_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed비고.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub ed비고_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ed비고.Leave
        If (m_bDoEvents = False) Then Exit Sub
        Call updateSpreadValue(spread공용환경, "비고", VB.Trim(ed비고.Text))
        btn적용.Enabled = True
    End Sub

    Private Sub edDB_UID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles edDB_UID.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub edDB_PWD_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles edDB_PWD.TextChanged
        If (m_bDoEvents = False) Then Exit Sub
        btn적용.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads the active row of spread지역환경, with the setting name in column 0 and its value in
    ''' column 1, and reacts to a few names before flagging the row and enabling Apply.
    ''' </summary>
    Private Sub spread지역환경_EditModeOff(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles spread지역환경.EditModeOff
        If (m_bDoEvents = False) Then Exit Sub
        Dim index_row As Integer
        Dim s_항목, s_값 As String

        With spread지역환경.ActiveSheet
            index_row = .ActiveRowIndex
            s_항목 = VB.Trim(CStr(.Cells(index_row, 0).Text))
            s_값 = VB.Trim(CStr(.Cells(index_row, 1).Text))

            ' The name is upper-cased before matching, so Latin letters match in any case; Korean
            ' characters are left as they are.
            Select Case s_항목.ToUpper
                Case "DB명"
                    ' On a first run with local settings initialized, one DB name is copied to all
                    ' five per-area DB name entries. For example, entering "shop" sets DB명_BUY,
                    ' DB명_SALE, DB명_상품마스터, DB명_거래처마스터 and DB명_상품분류 to "shop".
                    If (m_bFirstRun = True) And (m_bInitLocalConfig = True) Then
                        With spread공용환경
                            Call updateSpreadValue(spread공용환경, "DB명_BUY", s_값)
                            Call updateSpreadValue(spread공용환경, "DB명_SALE", s_값)
                            Call updateSpreadValue(spread공용환경, "DB명_상품마스터", s_값)
                            Call updateSpreadValue(spread공용환경, "DB명_거래처마스터", s_값)
                            Call updateSpreadValue(spread공용환경, "DB명_상품분류", s_값)

                        End With
                    End If
                Case "DB서버"
                    ' The server buttons follow the server text: an empty piece 1 after the
                    ' backslash disables them all, and a non-empty one enables the password, port
                    ' and show-password items.
                    If VB.Trim(cls공통.getsplitvalue(s_값, "\", 1)) = "" Then
                        Call disableMSDE관련버튼()
                    Else
                        pmDB서버암호변경.Enabled = True
                        pmDB서버포트변경.Enabled = True
                        llbDB서버암호보기.Enabled = True

                    End If
                Case "DB소유자_상품마스터", "DB소유자_상품분류", "DB소유자_거래처마스터", "DB소유자_BUY", "DB소유자_SALE"
                    ' With MySQL, any non-empty owner value is blanked both in the local variable
                    ' and in the cell itself.
                    If g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(s_값, "S") <> "" Then
                        Call MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", MsgBoxStyle.Information)
                        s_값 = ""
                        .SetValue(index_row, 1, s_값)
                    End If
            End Select

            ' Column 3 is the row's changed flag; updateSpreadValue writes the same marker.
            .Cells(index_row, 3).Text = "True"

        End With

        btn적용.Enabled = True
    End Sub

    ''' <summary>
    ''' Scans rows from the top and stops at the first row whose name cell is blank or equals
    ''' strName after trimming (an exact, case-sensitive match). A blank row met first is reused
    ''' even if strName appears further down. If no row matches, the loop ends with index_row equal
    ''' to RowCount and one row is appended there. For example, with rows A, B and C and strName
    ''' "D", index_row ends at 3, a fourth row is added, and "D" is written into it.
    ''' </summary>
    Private Sub updateSpreadValue(ByRef spread As FpSpread, ByVal strName As String, ByVal strVal As String)
        Dim index_row As Integer

        With spread.ActiveSheet
            For index_row = 0 To .RowCount - 1
                If Trim(.Cells(index_row, 0).Text) = "" Or Trim(.Cells(index_row, 0).Text) = strName Then Exit For
            Next

            If index_row >= .RowCount Then
                .AddRows(index_row, 1)
            End If

            .Cells(index_row, 0).Text = strName
            .Cells(index_row, 1).Text = strVal
            .Cells(index_row, 3).Text = "True"

        End With
    End Sub


    ''' <summary>
    ''' Turns off all seven server-related menu items and links; callers then re-enable the ones
    ''' that fit the current state.
    ''' </summary>
    Private Sub disableMSDE관련버튼()
        pmDB서버암호변경.Enabled = False
        pmDB서버포트변경.Enabled = False
        llbDB서버암호보기.Enabled = False
        llb기존만상DB연결하기.Enabled = False
        llb자료복원.Enabled = False
        llb만상DB분리하기.Enabled = False
        llb분리DB파일명변경.Enabled = False

    End Sub

    ''' <summary>
    ''' Runs when a combo in column 1 closes. Only the DB종류 row acts on it, resetting connections,
    ''' ports and loaded settings for the newly chosen DB type.
    ''' </summary>
    Private Sub spread지역환경_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread지역환경.ComboCloseUp
        If (m_bDoEvents = False) Then Exit Sub
        Dim s_항목, s_값으전, s_값으후, s_포트 As String

        With spread지역환경.ActiveSheet
            If eventArgs.Column <> 1 Then Exit Sub
            s_항목 = VB.Trim(CStr(.Cells(eventArgs.Row, 0).Text))
            s_값으후 = VB.Trim(CStr(.Cells(eventArgs.Row, 1).Text))

            Select Case s_항목.ToUpper
                Case "DB종류"
                    lbStatus.Text = ""

                    Select Case s_값으후
                        Case "MYSQL"
                            lbStatus.Text = "MySQL 서버에 연결하여 사용하려면 MyODBC가 설치되어야 합니다."
                        Case "ORACLE"
                            ' Choosing ORACLE shows a notice and leaves before any connection,
                            ' flag or setting is changed.
                            Call MsgBox("ORACLE 서버와의 연결은 별도로 문의하여 주십시오.", MsgBoxStyle.Information)
                            Exit Sub
                    End Select

                    Call disableMSDE관련버튼()

                    ' Both open DB connections are closed before table names and settings are
                    ' switched to the new type.
                    Call DbManager.closeDB작업상태()

                    Call DbManager.closeDB도소매관리()

                    Call g_작업환경.테이블명변경()

                    m_bFirstRun = True
                    m_bCanLoadConfig = False
                    m_bInitLocalConfig = False
                    s_값으전 = eventArgs.EditingControl.Text
                    ' Events are suppressed while the grids are rewritten below, so the
                    ' EditModeOff and Leave handlers do not react to these changes; they are
                    ' re-enabled at the end of this branch.
                    m_bDoEvents = False

                    Call g_작업환경.환경설정.변수값복사(s_값으후)
                    s_포트 = ""
                    ' The default port depends on the type. MSSQL uses 1433, but with a
                    ' non-empty backslash piece 1 in the server name it uses the stored DB포트,
                    ' then the local MSDE port, then 1435. MySQL uses 3306.
                    Select Case s_값으후
                        Case "MSSQL"
                            s_포트 = "1433"
                            ' This reads DB서버 from g_작업환경 while DB종류 there still holds the
                            ' previous type, because the new type is only stored after the port is
                            ' chosen.
                            If cls공통.getsplitvalue(Common.g_작업환경.DB서버, "\", 1) <> "" Then
                                s_포트 = VB.Trim(cls환경설정.getConfigString만상폴더("DB포트", ""))
                                If s_포트 = "" Then s_포트 = VB.Trim(cls시스템환경.getMSDEPort)
                                If s_포트 = "" Then s_포트 = "1435"
                            End If
                        Case "MYSQL"
                            s_포트 = "3306"
                        Case "ORACLE"
                            s_포트 = "1234"
                    End Select
                    Call updateSpreadValue(spread지역환경, "DB포트", s_포트)
                    edDB_포트.Text = s_포트

                    ' MSSQL keeps the full server text. Every other type replaces DB서버 with piece
                    ' 0 of the backslash split, dropping anything after the backslash.
                    Select Case s_값으후
                        Case "MSSQL"
                        Case Else
                            Call updateSpreadValue(spread지역환경, "DB서버", cls공통.getsplitvalue(Common.g_작업환경.DB서버, "\", 0))
                    End Select

                    Common.g_작업환경.DB종류 = s_값으후
                    Common.g_작업환경.DB포트 = s_포트
                    ' Shared settings, those whose isitlocal is 'False', are reloaded into
                    ' spread공용환경 for the new type, and the local values are refreshed in g_작업환경.
                    g_작업환경.환경설정.loadSpread환경변수FromLocal(ScreenId, spread공용환경, "where isitlocal = 'False'")

                    Common.g_작업환경.환경설정.get지역환경값(g_작업환경, " where isitlocal='False'")
                    ' Default ids are applied only when both flags are True at this point;
                    ' m_bInitLocalConfig was set False at the start of this branch.
                    If (m_bFirstRun = True) And (m_bInitLocalConfig = True) Then
                        Call set기본id()
                    End If
                    m_bDoEvents = True
            End Select

        End With

        btn적용.Enabled = True
    End Sub


    ''' <summary>
    ''' Copies an edited spread공용환경 row into its matching check box or text box, and for the product
    ''' and customer master entries also into their field-info grid.
    ''' </summary>
    Private Sub spread공용환경_EditModeOff(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles spread공용환경.EditModeOff
        If (m_bDoEvents = False) Then Exit Sub
        Dim index_row As Integer
        Dim s_항목, s_값 As String

        With spread공용환경.ActiveSheet
            index_row = .ActiveRowIndex
            s_항목 = VB.Trim(CStr(.Cells(index_row, 0).Text))
            s_값 = VB.Trim(CStr(.Cells(index_row, 1).Text))

            Select Case s_항목.ToUpper
                ' The check box is cleared first and checked only when the value is "TRUE" in any
                ' letter case, so a blank or any other value leaves it unchecked.
                Case "DB분리_상품마스터"
                    Me.chkDB분리_상품마스터.Checked = False
                    Select Case s_값.ToUpper
                        Case "TRUE"
                            Me.chkDB분리_상품마스터.Checked = True
                    End Select
                Case "DB명_상품마스터"
                    Me.edDB명_상품마스터.Text = s_값
                    Call updateSpreadValue필드정보(spread상품마스터, "DB명", s_값)
                Case "DB소유자_상품마스터"
                    Me.edDB소유자_상품마스터.Text = s_값
                    Call updateSpreadValue필드정보(spread상품마스터, "DB소유자", s_값)
                Case "테이블명_상품마스터"
                    Me.ed테이블명_상품마스터.Text = s_값
                    Call updateSpreadValue필드정보(spread상품마스터, "테이블명", s_값)

                Case "DB분리_거래처마스터"
                    Me.chkDB분리_거래처마스터.Checked = False
                    Select Case s_값.ToUpper
                        Case "TRUE"
                            Me.chkDB분리_거래처마스터.Checked = True
                    End Select
                Case "DB명_거래처마스터"
                    Me.edDB명_거래처마스터.Text = s_값
                    Call updateSpreadValue필드정보(spread거래처마스터, "DB명", s_값)
                Case "DB소유자_거래처마스터"
                    Me.edDB소유자_거래처마스터.Text = s_값
                    Call updateSpreadValue필드정보(spread거래처마스터, "DB소유자", s_값)
                Case "테이블명_거래처마스터"
                    Me.ed테이블명_거래처마스터.Text = s_값
                    Call updateSpreadValue필드정보(spread거래처마스터, "테이블명", s_값)

                ' The 상품분류 entries are matched but do nothing, so those rows only get the changed
                ' flag and enable Apply.
                Case "DB분리_상품분류"
                Case "DB명_상품분류"
                Case "DB소유자_상품분류"
                Case "테이블명_상품분류"

            End Select

            .Cells(index_row, 3).Text = "True"

        End With

        btn적용.Enabled = True
    End Sub

    ''' <summary>
    ''' In this grid the columns are reversed: column 1 holds the name and column 0 the value, and
    ''' only edits in column 0 are handled. Each handled name updates the text box, the spread공용환경
    ''' entry and the g_작업환경 field, then passes the change to m_상품필드.update필드값.
    ''' </summary>
    Private Sub spread상품마스터_EditModeOff(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles spread상품마스터.EditModeOff
        If (m_bDoEvents = False) Then Exit Sub
        Dim index_row, index_col As Integer
        Dim s_항목, s_값 As String

        With spread상품마스터.ActiveSheet
            index_row = .ActiveRowIndex
            index_col = .ActiveColumnIndex

            If index_col <> 0 Then Exit Sub

            s_항목 = VB.Trim(CStr(.Cells(index_row, 1).Text))
            s_값 = VB.Trim(CStr(.Cells(index_row, 0).Text))

            ' Rows without a name are ignored, so editing a blank row neither updates anything nor
            ' enables Apply.
            If s_항목 = "" Then Exit Sub
            Select Case s_항목.ToUpper
                Case "DB명"
                    Me.edDB명_상품마스터.Text = cls공통.checknull(s_값, "S")
                    Call updateSpreadValue(spread공용환경, "DB명_상품마스터", s_값)
                    Common.g_작업환경.DB명_상품마스터 = s_값

                Case "DB소유자"
                    If g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(s_값, "S") <> "" Then
                        Call MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", MsgBoxStyle.Information)
                        s_값 = ""
                        .SetValue(index_row, 0, s_값)
                    End If
                    Me.edDB소유자_상품마스터.Text = cls공통.checknull(s_값, "S")
                    Call updateSpreadValue(spread공용환경, "DB소유자_상품마스터", s_값)
                    Common.g_작업환경.DB소유자_상품마스터 = s_값

                Case "테이블명"
                    Me.ed테이블명_상품마스터.Text = cls공통.checknull(s_값, "S")
                    Call updateSpreadValue(spread공용환경, "테이블명_상품마스터", s_값)
                    Common.g_작업환경.테이블명_상품마스터 = s_값

                Case "사용여부"
                    ' Edits to 사용여부 leave before update필드값 and before Apply is enabled.
                    Exit Sub
            End Select

            ' Names not listed above also reach update필드값 unchanged; only 사용여부 skips it.
            Call m_상품필드.update필드값(ScreenId, s_항목, s_값)

            btn적용.Enabled = True
        End With

    End Sub

    ''' <summary>
    ''' Works like the product master grid handler, with name in column 1 and value in column 0, but
    ''' for the import settings. These values go only to the _가져오기 text boxes and g_작업환경 fields,
    ''' never into spread공용환경, and no name skips update필드값.
    ''' </summary>
    Private Sub spread상품마스터_가져오기_EditModeOff(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles spread상품마스터_가져오기.EditModeOff
        If (m_bDoEvents = False) Then Exit Sub
        Dim index_row, index_col As Integer
        Dim s_항목, s_값 As String

        With spread상품마스터_가져오기.ActiveSheet
            index_row = .ActiveRowIndex
            index_col = .ActiveColumnIndex

            If index_col <> 0 Then Exit Sub

            s_항목 = VB.Trim(CStr(.Cells(index_row, 1).Text))
            s_값 = VB.Trim(CStr(.Cells(index_row, 0).Text))

            If s_항목 = "" Then Exit Sub
            Select Case s_항목.ToUpper
                Case "DB명"
                    Me.edDB명_상품마스터_가져오기.Text = cls공통.checknull(s_값, "S")
                    Common.g_작업환경.DB명_상품마스터_가져오기 = s_값

                Case "DB소유자"
                    If g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(s_값, "S") <> "" Then
                        Call MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", MsgBoxStyle.Information)
                        s_값 = ""
                        .SetValue(index_row, 0, s_값)
                    End If
                    Me.edDB소유자_상품마스터_가져오기.Text = cls공통.checknull(s_값, "S")
                    Common.g_작업환경.DB소유자_상품마스터_가져오기 = s_값

                Case "테이블명"
                    Me.ed테이블명_상품마스터_가져오기.Text = cls공통.checknull(s_값, "S")
                    Common.g_작업환경.테이블명_상품마스터_가져오기 = s_값

            End Select

            Call m_상품필드_가져오기.update필드값(ScreenId, s_항목, s_값)

            btn적용.Enabled = True
        End With

    End Sub
End Class
