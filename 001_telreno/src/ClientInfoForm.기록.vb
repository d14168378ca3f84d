' Switches ClientInfoForm between add, edit and view modes, validates the dialog fields, and
' writes a 거래처마스터 record with its 기초잔액 and 여신한도 rows inside one DbManager transaction, then
' mirrors the result into the spread거래처마스터 grid. Discard/restore and permanent delete start from
' the grid's active row and reload the record by the code held in column 1. They check the
' outstanding balance, then update or delete the record in a transaction before removing the grid
' row. The mode handlers decide which of btnAppend or btnWrite is enabled, and process기록
' dispatches a save on that. Search, Excel export and import, and print-job setup round out the
' class part.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class ClientInfoForm
    Inherits System.Windows.Forms.Form


#Region " 폼보기 "
    ''' <summary>
    ''' Pixel offset for the status dialog shown after a successful edit: it is placed 50 to the
    ''' right of the form's left edge and 50 above the form's bottom edge.
    ''' </summary>
    Private Const FSIZE_DEMO As Integer = 50    '폼보기 Demo Size

#End Region

    ''' <summary>
    ''' Inserts an empty row at the active row index, so the new client appears above the currently
    ''' selected one, or as row 0 on an empty sheet. It makes that row active and lets
    ''' updateRowSpread거래처마스터 fill it. In do추가 it runs only after the add transaction commits.
    ''' </summary>
    Private Sub appendRowSpread거래처마스터(ByVal 거래처마스터 As cls거래처마스터)
        Dim ROW As Integer

        If spread거래처마스터.ActiveSheet.RowCount <= 0 Then
            ROW = 0
        Else
            ROW = spread거래처마스터.ActiveSheet.ActiveRowIndex
        End If
        spread거래처마스터.ActiveSheet.Rows.Add(ROW, 1)
        spread거래처마스터.ActiveSheet.ActiveRowIndex = ROW

        updateRowSpread거래처마스터(거래처마스터)
    End Sub

    ''' <summary>
    ''' Writes the client's fields into the active row, columns 0 through 19. Column 1 holds 거래처코드,
    ''' which process폐기 and process영구삭제 read back to find the record, and column 19 holds the
    ''' numeric ID converted to text.
    ''' </summary>
    Private Sub updateRowSpread거래처마스터(ByVal 거래처마스터 As cls거래처마스터)
        Dim ROW As Integer
        Dim col As Integer
        Dim s As String

        ' Guards the empty-sheet case so there is always a row 0 to write into; otherwise the
        ' active row is overwritten in place, which is how do기록 refreshes the edited client.
        If spread거래처마스터.ActiveSheet.RowCount <= 0 Then
            ROW = 0
            spread거래처마스터.ActiveSheet.Rows.Add(ROW, 1)
        Else
            ROW = spread거래처마스터.ActiveSheet.ActiveRowIndex
        End If

        For col = 0 To 19
            Select Case col
                Case 0
                    s = 거래처마스터.사용자아이디
                Case 1
                    s = 거래처마스터.거래처코드
                Case 2
                    s = 거래처마스터.거래처명
                Case 3
                    s = 거래처마스터.사업자번호
                Case 4
                    s = 거래처마스터.상호
                Case 5
                    s = 거래처마스터.대표자명
                Case 6
                    s = 거래처마스터.대표자긴급전화
                Case 7
                    s = 거래처마스터.담당자명
                Case 8
                    s = 거래처마스터.담당자긴급전화
                Case 9
                    s = 거래처마스터.전화
                Case 10
                    s = 거래처마스터.긴급전화
                Case 11
                    s = 거래처마스터.팩스
                Case 12
                    s = 거래처마스터.상가명_동
                Case 14
                    s = 거래처마스터.주소
                Case 15
                    s = 거래처마스터.사업장우편번호
                Case 16
                    s = 거래처마스터.사업장주소
                Case 17
                    s = 거래처마스터.업태
                Case 18
                    s = 거래처마스터.업종
                Case 19
                    s = CStr(거래처마스터.ID)
                ' Column 13 has no Case, so it is skipped and its cell text stays unchanged; every
                ' other column assigns s before the write below, so no value carries over from the
                ' previous column.
                Case Else
                    Continue For
            End Select
            spread거래처마스터.ActiveSheet.Cells(ROW, col).Text = s
        Next
    End Sub

    ''' <summary>
    ''' Removes the active row; on an empty sheet it returns with no effect. process폐기 calls it
    ''' after a discard or restore commits.
    ''' </summary>
    Private Sub deleteRowSpread거래처마스터()
        Dim ROW As Integer

        If spread거래처마스터.ActiveSheet.RowCount <= 0 Then Return

        ROW = spread거래처마스터.ActiveSheet.ActiveRowIndex
        spread거래처마스터.ActiveSheet.Rows.Remove(ROW, 1)
    End Sub

    ''' <summary>
    ''' Saves edits to an existing client. The dialog is read into m_거래처마스터 and m_거래처여신한도, and the
    ''' code and name must be non-empty. The master record (갱신 mode), its 기초잔액 and the 여신한도 row are
    ''' then written in that order within one transaction. Any write returning False jumps to
    ''' sub_exit, which rolls back, hides the status dialog and sets m_bDoEvents back to True; the
    ''' grid row is refreshed only after commit.
    ''' </summary>
    Private Sub do기록()
        Dim bTransaction As Boolean = False
        Dim dlg As ProgressDialog

        Try
            ' UT Tool
            If Not ToolbarsManager.Tools("수정").SharedProps.Enabled Then Exit Sub

            ' 거래처
            Call getValueDialogItems(m_거래처마스터, m_거래처여신한도)

            ' 거래처코드
            If m_거래처마스터.거래처코드 = "" Then
                ' Validation exits happen before m_bDoEvents is cleared and before the transaction
                ' starts, so nothing needs undoing; focus moves to the empty field.
                MsgBox("거래처코드가 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed거래처코드.Focus()
                Exit Sub
            End If

            ' 거래처명
            If m_거래처마스터.거래처명 = "" Then
                MsgBox("거래처명이 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed거래처명.Focus()
                Exit Sub
            End If

            ' Held False from here until the writes finish; both the success path and sub_exit set
            ' it back to True.
            m_bDoEvents = False

            ' bTransaction is set right after beginTrans so every later exit path knows a rollback
            ' is owed; it is cleared only after commit or rollback.
            Call DbManager.beginTrans()
            bTransaction = True

            ' 거래처정보관리 레코드 기록:갱신
            If m_거래처마스터.write거래처마스터레코드(m_거래처마스터, DbManager.cls기록종류.갱신, True) Then
                ' 기초잔액
                If Not m_거래처마스터.기초잔액.write기초잔액() Then
                    GoTo sub_exit
                End If

                ' 거래처여신한도
                If Not m_거래처여신한도.write레코드() Then
                    GoTo sub_exit
                End If
            Else
                ' Reached when the master write itself fails, which skips the 기초잔액 and 여신한도
                ' writes; all three kinds of failure end at the rollback in sub_exit.
                GoTo sub_exit
            End If

            If bTransaction Then
                Call DbManager.commitTrans()
            End If
            ' Cleared after commit so an exception in the grid or dialog code below reaches the
            ' Catch without rolling back work already committed.
            bTransaction = False

            Call updateRowSpread거래처마스터(m_거래처마스터)

            m_bDoEvents = True

            ' 정상적으로 기록되었습니다. 표시
            dlg = m_dlgStatus
            ' Places the confirmation FSIZE_DEMO in from the form's left edge and FSIZE_DEMO up
            ' from its bottom edge.
            dlg.Left = Me.Left + FSIZE_DEMO
            dlg.Top = Me.Bottom - FSIZE_DEMO
            dlg.setMsg("정상적으로 기록되었습니다.", True, False)
            dlg.setTime(0.8)
            dlg.Show()
        Catch ex As Exception
            ' Rolls back only if the transaction is still open; bTransaction is then cleared so
            ' the jump to sub_exit does not roll back a second time.
            If bTransaction Then
                Call DbManager.rollbackTrans()
            End If
            bTransaction = False

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            GoTo sub_exit
        End Try

        ' The success path leaves here; sub_exit is reached only through the GoTo jumps.
        Exit Sub

sub_exit:
        If bTransaction Then
            Call DbManager.rollbackTrans()
        End If

        ' Hides m_dlgStatus on every failure path.
        m_dlgStatus.Visible = False

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Adds a new client. It follows the same validate-then-transaction pattern as do기록, but writes
    ''' the master record in 추가 mode, and the three writes are separate sequential checks rather
    ''' than nested. After commit the client is inserted as a new grid row, and the fields are
    ''' optionally reset. The next new code is then fetched, and the form closes when m_str작업종류 is
    ''' 추가.
    ''' </summary>
    Private Sub do추가()
        Dim bTransaction As Boolean = False

        Try
            ' UT Tool
            If Not ToolbarsManager.Tools("추가").SharedProps.Enabled Then Exit Sub

            ' The modifier and modified-time boxes are cleared first and stay cleared even if a
            ' validation check below exits.
            ed수정자.Text = ""
            ed수정일시.Text = ""

            ' 거래처
            Call getValueDialogItems(m_거래처마스터, m_거래처여신한도)

            ' 거래처코드
            If m_거래처마스터.거래처코드 = "" Then
                MsgBox("거래처코드가 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed거래처코드.Focus()
                Exit Sub
            End If

            ' 거래처명
            If m_거래처마스터.거래처명 = "" Then
                MsgBox("거래처명이 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed거래처명.Focus()
                Exit Sub
            End If

            m_bDoEvents = False

            Call DbManager.beginTrans()
            bTransaction = True

            ' 거래처정보관리 레코드 기록:추가
            If Not m_거래처마스터.write거래처마스터레코드(m_거래처마스터, DbManager.cls기록종류.추가, True) Then
                GoTo sub_exit
            End If

            '기초잔액
            If Not m_거래처마스터.기초잔액.write기초잔액() Then
                GoTo sub_exit
            End If

            ' 거래처여신한도
            If Not m_거래처여신한도.write레코드() Then
                GoTo sub_exit
            End If

            If bTransaction Then
                Call DbManager.commitTrans()
            End If
            bTransaction = False

            ' Runs only after commit, so the grid never gains a row for an insert that was rolled
            ' back.
            Call appendRowSpread거래처마스터(m_거래처마스터)

            If chk항목초기화.Checked Then
                initDialogItems()
            End If

            ' Called after the optional reset, the same order process추가 uses when entering add
            ' mode.
            Call get다음신규거래처코드()

            ' When the form's 작업종류 is 추가 it closes after one successful add; otherwise it stays
            ' open for further entries.
            If m_str작업종류 = DbManager.cls작업종류.추가 Then
                Me.Close()
            Else
                m_bDoEvents = True
            End If

        Catch ex As Exception
            If bTransaction Then
                Call DbManager.rollbackTrans()
            End If
            bTransaction = False

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

            GoTo sub_exit
        End Try

        Exit Sub

' Unlike do기록, this sub_exit leaves m_dlgStatus as it is.
sub_exit:
        If bTransaction Then
            Call DbManager.rollbackTrans()
        End If
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Dispatches a save by whichever button the current mode enabled. process추가 enables only
    ''' btnAppend, process수정 only btnWrite, and process조회 neither, so in view mode this does
    ''' nothing. btnAppend is tested first.
    ''' </summary>
    Private Sub process기록()
        Try
            If btnAppend.Enabled Then
                Call do추가()
                Exit Sub
            End If

            If btnWrite.Enabled Then
                Call do기록()
                Exit Sub
            End If
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Enters or leaves add mode from the state of the toolbar button sbt. Its Checked value shows
    ''' or hides MainTabControl and sets the matching menu item. When turned on, the edit and view
    ''' tools and menu items are unchecked so only one mode shows as active. The code and name boxes
    ''' become editable, and the new-code button is enabled.
    ''' </summary>
    Private Sub process추가(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        Dim setting As Boolean

        Try
            ' UT Tool
            If Not ToolbarsManager.Tools("추가").SharedProps.Enabled Then Exit Sub

            setting = sbt.Checked

            m_bDoEvents = False

            MainTabControl.Visible = setting

            pm추가.Checked = setting

            ' Set whether the tool was checked or unchecked, so after any click on this tool
            ' process기록 routes to do추가.
            btnAppend.Enabled = True
            btnWrite.Enabled = False

            If setting Then
                pm수정.Checked = False
                pm조회.Checked = False
                sbt = ToolbarsManager.Tools("수정")
                sbt.Checked = False
                sbt = ToolbarsManager.Tools("조회")
                sbt.Checked = False

                ed거래처코드.ReadOnly = False
                ed거래처명.ReadOnly = False
                btn신규거래처코드.Enabled = True
            End If

            ' [항목초기화] Check
            If chk항목초기화.Checked Then
                ' The optional reset and the next-code lookup below also run when the tool is
                ' being unchecked.
                Call initDialogItems()
            End If

            Call get다음신규거래처코드()
            ed거래처명.Focus()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

        ' Reached only when no exception occurred; the Catch exits before it.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Enters or leaves edit mode. When turned on, it loads the grid's active row into m_거래처마스터
    ''' with getValueSpread거래처마스터 and pushes it into the dialog with setValueDialogItems. It then
    ''' unchecks the add and view tools and locks the code box while the name stays editable.
    ''' </summary>
    Private Sub process수정(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        Dim setting As Boolean
        Dim ss As SheetView

        Try
            If Not ToolbarsManager.Tools("수정").SharedProps.Enabled Then Exit Sub

            setting = sbt.Checked

            m_bDoEvents = False

            MainTabControl.Visible = setting

            pm수정.Checked = setting

            btnAppend.Enabled = False
            btnWrite.Enabled = True

            If setting Then
                ' Sheet View
                ss = spread거래처마스터.ActiveSheet
                ' With an empty grid there is nothing to load, and the dialog keeps its current
                ' values.
                If ss.RowCount > 0 Then
                    Call getValueSpread거래처마스터(ss.ActiveRowIndex)
                    Call setValueDialogItems(m_거래처마스터, m_거래처여신한도)
                End If

                pm추가.Checked = False
                pm조회.Checked = False
                sbt = ToolbarsManager.Tools("추가")
                sbt.Checked = False
                sbt = ToolbarsManager.Tools("조회")
                sbt.Checked = False

                ed거래처코드.ReadOnly = True
                ed거래처명.ReadOnly = False
                btn신규거래처코드.Enabled = False
            End If

            ed거래처명.Focus()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Enters or leaves view mode. Both save buttons are disabled, so process기록 ignores saves. When
    ''' turned on, the add and edit tools are unchecked and both the code and name boxes become
    ''' read-only.
    ''' </summary>
    Private Sub process조회(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        Dim setting As Boolean

        Try
            If Not ToolbarsManager.Tools("조회").SharedProps.Enabled Then Exit Sub

            setting = sbt.Checked

            m_bDoEvents = False

            MainTabControl.Visible = setting

            pm조회.Checked = setting

            btnAppend.Enabled = False
            btnWrite.Enabled = False

            If setting Then
                pm추가.Checked = False
                pm수정.Checked = False
                sbt = ToolbarsManager.Tools("추가")
                sbt.Checked = False
                sbt = ToolbarsManager.Tools("수정")
                sbt.Checked = False

                ed거래처코드.ReadOnly = True
                ed거래처명.ReadOnly = True
                btn신규거래처코드.Enabled = False
            End If

            ed거래처명.Focus()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Discards the active client, or restores it when schk폐기여부 is checked; process검색 relabels the
    ''' same tool to match. The record is reloaded by the code in column 1, and update거래처마스터폐기
    ''' receives Not schk폐기여부.Checked, so True discards and False restores. Only discards get the
    ''' linked-table check, the zero-balance check and the confirmation; restores go straight to the
    ''' transaction. In both cases the grid row is removed after commit.
    ''' </summary>
    Private Sub process폐기()
        Dim bTransaction As Boolean = False

        Dim ss As SheetView
        Dim ROW As Integer

        Dim s_거래처코드 As String
        Dim s거래처정보 As String
        Dim s질문 As String

        Dim 총금액 As Double

        Try

            ' UT Tool
            If Not ToolbarsManager.Tools("폐기").SharedProps.Enabled Then Exit Sub

            ' Sheet View
            ss = spread거래처마스터.ActiveSheet

            ' 거래처
            If ss.RowCount <= 0 Then
                MsgBox("거래처를 선택하지 않았습니다.", MsgBoxStyle.Information)
                GoTo sub_exit
            End If

            ' ROW
            ROW = ss.ActiveRowIndex

            ' 거래처코드
            s_거래처코드 = Trim(ss.Cells(ROW, 1).Text)
            If s_거래처코드 = "" Then
                MsgBox("잘못된 거래처정보 입니다.[거래처코드]", MsgBoxStyle.Information)
                GoTo sub_exit
            End If

            ' 거래처마스터
            If Not m_거래처마스터.get레코드(s_거래처코드) Then
                GoTo sub_exit
            End If

            ' 거래처정보
            s거래처정보 = ""
            ' Builds the bracketed summary for the prompt: a blank code, business number or 상호 is
            ' left out, but the name is always included. For example, code "A01", name "B", no
            ' business number and 상호 "C" gives "[A01][B][C]".
            If m_거래처마스터.거래처코드 <> "" Then
                s거래처정보 = s거래처정보 & "[" & m_거래처마스터.거래처코드 & "]"
            End If
            s거래처정보 = s거래처정보 & "[" & m_거래처마스터.거래처명 & "]"
            If m_거래처마스터.사업자번호 <> "" Then
                s거래처정보 = s거래처정보 & "[" & m_거래처마스터.사업자번호 & "]"
            End If
            If m_거래처마스터.상호 <> "" Then
                s거래처정보 = s거래처정보 & "[" & m_거래처마스터.상호 & "]"
            End If

            ' 테이블 및 DB 체크
            If Not schk폐기여부.Checked Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    ' And binds tighter than Or, so this blocks when the DB names differ (compared
                    ' lowercased), or when the table name matches neither TBLNAME_거래처마스터_기본
                    ' exactly nor TBLNAME_거래처마스터_기본_ENG case-insensitively.
                    If cls공통.checknull(.DB명, "S").ToLower() <> cls공통.checknull(g_작업환경.DB명, "S").ToLower() Or .테이블명 <> cls거래처마스터.TBLNAME_거래처마스터_기본 And cls공통.checknull(.테이블명, "S").ToLower() <> cls공통.checknull(cls거래처마스터.TBLNAME_거래처마스터_기본_ENG, "S").ToLower() Then
                        MsgBox("거래처정보를 다른DB의 거래처정보와 연결하여 사용할 경우에는 폐기 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                        GoTo sub_exit
                    End If
                End With
            End If

            If Not schk폐기여부.Checked Then
                ' 거래처 외상잔액 체크
                총금액 = 0
                cls거래처원장.get거래처외상잔액(m_거래처마스터.거래처코드, 총금액)
                ' Any nonzero balance, positive or negative, blocks the discard.
                If 총금액 <> 0 Then
                    MsgBox("폐기할 거래처의 외상잔액[" & cls작업환경.format_internal(총금액) & "원]이 남아 있습니다." & vbCrLf & vbCrLf & "그러므로 거래처를 폐기할 수 없습니다.", MsgBoxStyle.Exclamation)
                    GoTo sub_exit
                End If

                ' 질문
                s질문 = ""
                s질문 = s질문 & "폐기할 거래처는 " & s거래처정보 & "입니다." & vbCrLf
                s질문 = s질문 & vbCrLf
                s질문 = s질문 & "거래처를 폐기하면 거래처정보관리 또는 거래처선택 화면에 표시되지 않습니다." & vbCrLf
                s질문 = s질문 & "(단, 거래처정보 관리에서 폐기된 거래처를 조회할 수 있습니다.)" & vbCrLf
                s질문 = s질문 & vbCrLf
                s질문 = s질문 & "선택한 거래처를 폐기하시겠습니까?"
                ' A No answer exits before any transaction is opened.
                If MsgBox(s질문, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then GoTo sub_exit
            End If

            Call DbManager.beginTrans()
            bTransaction = True

            ' [거래처마스터] update
            If Not m_거래처마스터.update거래처마스터폐기(s_거래처코드, Not schk폐기여부.Checked) Then
                GoTo sub_exit
            End If

            If bTransaction Then
                Call DbManager.commitTrans()
            End If
            bTransaction = False

            Call deleteRowSpread거래처마스터()

        Catch ex As Exception
            If bTransaction Then
                Call DbManager.rollbackTrans()
            End If
            bTransaction = False

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

            GoTo sub_exit
        End Try

        Exit Sub

' This method never touches m_bDoEvents, so sub_exit only has a rollback to do.
sub_exit:
        If bTransaction Then
            Call DbManager.rollbackTrans()
        End If
    End Sub

    ''' <summary>
    ''' Permanently deletes the active client. It is gated by the same 폐기 tool as process폐기. It also
    ''' requires the logged-in ID to equal 관리자ID(), a zero balance, and two Yes answers before
    ''' delete레코드 runs in a transaction. The grid row is removed only after commit.
    ''' </summary>
    Private Sub process영구삭제()
        Dim bTransaction As Boolean
        Dim bResult As Boolean

        Dim ss As SheetView
        Dim ROW As String

        Dim 총금액 As Double

        Dim s거래처정보 As String
        Dim s제목 As String

        ' UT Tool
        If Not ToolbarsManager.Tools("폐기").SharedProps.Enabled Then Exit Sub

        ' 테이블 및 DB 체크
        With g_작업환경.m_cls거래처마스터_필드정보
            ' Same DB and table test as process폐기, but applied outside the Try and regardless of
            ' schk폐기여부, so any permanent delete needs the default table in the current database.
            If cls공통.checknull(.DB명, "S").ToLower() <> cls공통.checknull(g_작업환경.DB명, "S").ToLower() Or .테이블명 <> cls거래처마스터.TBLNAME_거래처마스터_기본 And cls공통.checknull(.테이블명, "S").ToLower() <> cls공통.checknull(cls거래처마스터.TBLNAME_거래처마스터_기본_ENG, "S").ToLower() Then
                MsgBox("거래처정보를 다른 시스템과 연동하여 사용할 경우에는 폐기 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End With

        ' 관리자ID
        If g_작업환경.작업자아이디 <> 관리자ID() Then
            MsgBox("거래처정보를 삭제하려면 관리자 ID로 로그인하여 주십시오.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        bResult = False

        bTransaction = False
        bResult = False

        ' s제목 first holds the word used in the empty-selection message; it is later reused as the
        ' text of both confirmation prompts.
        s제목 = "삭제"
        Try
            ' Sheet View
            ss = spread거래처마스터.ActiveSheet

            ' 거래처
            If ss.RowCount <= 0 Then
                MsgBox(s제목 & "할 거래처를 선택하지 않았습니다.", MsgBoxStyle.Information)
                GoTo sub_exit
            End If

            ' ROW
            ROW = CStr(ss.ActiveRowIndex)

            ' 거래처코드
            m_거래처마스터.거래처코드 = cls공통.checknull(ss.Cells(CInt(ROW), 1).Text, "S")

            ' 거래처마스터
            If Not m_거래처마스터.get레코드() Then
                ' Reached when get레코드, called with no argument after the column-1 code was set on
                ' m_거래처마스터, returns False.
                GoTo sub_exit
            End If

            ' 거래처 외상잔액 체크
            총금액 = 0
            cls거래처원장.get거래처외상잔액(m_거래처마스터.거래처코드, 총금액)
            If 총금액 <> 0 Then
                MsgBox("삭제할 거래처의 외상잔액[" & cls작업환경.format_internal(총금액) & "원]이 남아 있습니다." & vbCrLf & vbCrLf & "그러므로 거래처를 삭제할 수 없습니다.", MsgBoxStyle.Exclamation)
                GoTo sub_exit
            End If

            ' 거래처정보
            s거래처정보 = ""
            If m_거래처마스터.거래처코드 <> "" Then
                s거래처정보 = s거래처정보 & "[" & m_거래처마스터.거래처코드 & "]"
            End If
            s거래처정보 = s거래처정보 & "[" & m_거래처마스터.거래처명 & "]"
            If m_거래처마스터.사업자번호 <> "" Then
                s거래처정보 = s거래처정보 & "[" & m_거래처마스터.사업자번호 & "]"
            End If
            If m_거래처마스터.상호 <> "" Then
                s거래처정보 = s거래처정보 & "[" & m_거래처마스터.상호 & "]"
            End If

            ' 질문
            s제목 = "삭제할 거래처는 " & s거래처정보 & "입니다." & vbCrLf
            s제목 = s제목 & "거래처를 삭제하면 복원할 수 없습니다." & vbCrLf
            s제목 = s제목 & vbCrLf
            s제목 = s제목 & "선택한 거래처를 삭제하시겠습니까?"
            If MsgBox(s제목, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then GoTo sub_exit

            ' 질문
            s제목 = "최종 확인!" & vbCrLf
            s제목 = s제목 & "거래처 " & s거래처정보 & "을(를) 삭제합니다." & vbCrLf
            s제목 = s제목 & "삭제된 거래처는 복원할 수 없습니다." & vbCrLf
            s제목 = s제목 & vbCrLf
            s제목 = s제목 & "정말로 삭제하시겠습니까?"
            ' Second confirmation; only two consecutive Yes answers reach the transaction.
            If MsgBox(s제목, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then GoTo sub_exit

            ' Transaction
            Call DbManager.beginTrans()
            bTransaction = True

            ' 거래처마스터 삭제
            bResult = m_거래처마스터.delete레코드(ScreenId, "")
            If Not bResult Then
                GoTo sub_exit
            End If

            Call DbManager.commitTrans()
            bTransaction = False

            ' The sheet row is removed only after commit, so a failed delete leaves it in place.
            ss.RemoveRows(CInt(ROW), 1)

            bResult = True

        Catch ex As Exception
            bResult = False
            If bTransaction Then
                Call DbManager.rollbackTrans()
            End If
            bTransaction = False

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

            GoTo sub_exit
        End Try

        Exit Sub

sub_exit:
        If bTransaction = True Then
            Call DbManager.rollbackTrans()
        End If
    End Sub

    Private Sub process찾기()

    End Sub

    ''' <summary>
    ''' Restarts 화면보호기_시작시간 at the current time and sets the 폐기 tool's caption and tooltip to
    ''' restore or discard to match schk폐기여부. It then reloads the grid through displaySpread거래처마스터.
    ''' The cursor is reset after the Try, so it is restored even when the reload throws.
    ''' </summary>
    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = CDate(System.DateTime.Now)

            Me.Cursor = Cursors.WaitCursor

            If schk폐기여부.Checked Then
                ToolbarsManager.Tools("폐기").SharedProps.Caption = "복원(F4)"
                ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "폐기된 거래처를 복원합니다."
            Else
                ToolbarsManager.Tools("폐기").SharedProps.Caption = "폐기(F4)"
                ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 거래처를 폐기합니다. 폐기된 거래처는 복원이 가능합니다." & vbCrLf & "단, 만상의 기본 거래처정보 테이블을 사용하는 경우에만 가능합니다."
            End If

            Call displaySpread거래처마스터()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Exports the grid to an .xls file only when the stored 인증키 validates. Otherwise a message is
    ''' chosen by whether the key is empty and thrown, so the Catch reports it through disErrMsg
    ''' like any other error.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Dim s_엑셀파일 As String
        Dim s_error_msg As String

        Try
            If Not ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled Then Exit Sub

            ' 사용자 인증
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                If g_작업환경.인증키 = "" Then
                    s_error_msg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    s_error_msg = "잘못된 인증키입니다." & vbCrLf & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(s_error_msg)
            End If

            ' The file goes to 출력문서폴더, named from the screen ID plus today's date, e.g.
            ' "5100-거래처정보 관리_" followed by the date as yyyy-MM-dd and ".xls".
            s_엑셀파일 = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & Date.Now.ToString("yyyy-MM-dd") & ".xls"
            ' Only custom column headers are written; the file name carries the date but no time,
            ' so repeated saves on one day use the same path.
            spread거래처마스터.SaveExcel(s_엑셀파일, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frm8081 modally, passing cls공통.getScrId(ScreenId) as its m_strCallerID; the grid is
    ''' not reloaded here after the dialog closes.
    ''' </summary>
    Public Sub process엑셀가져오기()
        Try
            Dim frm거래처정보관리_일괄등록 As New frm8081

            frm거래처정보관리_일괄등록.m_strCallerID = cls공통.getScrId(ScreenId)
            frm거래처정보관리_일괄등록.ShowDialog()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
    End Sub

#Region " Print "

    ''' <summary>
    ''' Converts millimetres to print units through cls작업환경.mm2punit. The result is rounded by CInt
    ''' to the nearest integer with halves to even, so 2.5 gives 2 and 3.5 gives 4.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function

    ''' <summary>
    ''' Inverse of mm2unit through punit2mm, with the same CInt rounding to whole millimetres.
    ''' </summary>
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CInt(cls작업환경.punit2mm(CSng(unit)))
    End Function

    ''' <summary>
    ''' Resets per-job print state: the origin comes from the report's left and top margins, with
    ''' page 1 and row 0. The data font is rebuilt in millimetres at FSIZE_자료 after the previous one
    ''' is disposed, and entries 0 to 9 of str행자료 and b행자료존재 are cleared.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim i As Integer

        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        page_no = 1
        current_row = 0

        If font자료 IsNot Nothing Then font자료.Dispose()
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

        i = 0
        ' Do...Loop Until i > 9 runs for i = 0 through 9, ten passes, so both arrays need at least
        ' ten elements.
        Do
            str행자료(i) = ""
            b행자료존재(i) = False
            i = i + 1
        Loop Until (i > 9)
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub

#End Region

End Class
