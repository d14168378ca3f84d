' Handles the product master screen's record operations: loading one product into the detail
' fields, running the product search on a background thread, opening the edit dialog in add, edit
' or view mode, toggling the discarded flag, marking a product discontinued, deleting it
' permanently, and opening the Excel import dialog. The grid spread상품마스터 is the common source of
' the selection: its active row supplies the product code (column 1), category name (column 0) and
' category code (column 19). A finished search loads the first row through setDialogItems. m_cls상품
' is shared state: setDialogItems and the search fill it, and the discard path reads stock, unit
' and name from whatever record it currently holds. Database changes run inside DbManager
' transactions that are rolled back when the update step returns False or throws.
Imports System.Threading

Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the product with the given code through get레코드 and copies it into the detail controls,
    ''' the discard/restore caption and the sales price grid; if the read returns False, every
    ''' control keeps its previous content.
    ''' </summary>
    Public Sub setDialogItems(ByVal str상품코드 As String)
        Dim str상품분류 As String
        Dim dbl매입가격 As Double
        Dim dbl부가세율 As Double
        Dim s As FarPoint.Win.Spread.FpSpread

        With Me.m_cls상품
            .상품코드 = str상품코드

            If Not .get레코드(False) Then
                Exit Sub
            End If

            ' Turns the percentage into a multiplier, e.g. d부가세율 10 gives (10 + 100) / 100 = 1.1.
            dbl부가세율 = Common.g_작업환경.d부가세율 + 100
            dbl부가세율 = dbl부가세율 / 100

            ' Builds the "category name=category code" text, the same shape the search combo is
            ' split into with getsplitvalue index 0 (name) and 1 (code).
            str상품분류 = .상품분류명 & "=" & .상품분류코드
            Me.cb상품분류.Text = str상품분류
            Me.ed상품코드.Text = .상품코드
            Me.ed상품제조사.Text = .상품제조사
            Me.ed상품모델명.Text = .상품모델명
            Me.ed상품명.Text = .상품명
            Me.ed상품규격.Text = .상품규격
            Me.ed상품단위.Text = .상품단위
            Me.ed상품설명.Text = .상품설명
            Me.ed상품검색키워드.Text = .상품검색키워드
            Me.ed상품참고링크.Text = .상품참고링크
            Me.ed상품제조사상품링크.Text = .상품제조사상품링크
            Me.ed상품제조사링크.Text = .상품제조사링크
            Me.ed상품매출계정코드.Text = .상품매출계정코드
            Me.ed상품카드부가율.Text = cls작업환경.format_internal(.상품카드부가율, 1)
            Me.ed상품등록자.Text = .상품등록자
            ' A registration date is shown only when a registrant is recorded; format "u" yields
            ' "yyyy-MM-dd HH:mm:ssZ" and the trailing Z is removed.
            If Not (.상품등록자 = "") Then
                Me.ed상품등록일자.Text = .상품등록일자.ToString("u").Replace("Z", "")
            Else
                Me.ed상품등록일자.Text = ""
            End If
            Me.ed상품최종수정자.Text = .상품최종수정자
            If Not (.상품최종수정자 = "") Then
                Me.ed상품최종수정일자.Text = .상품최종수정일자.ToString("u").Replace("Z", "")
            Else
                Me.ed상품최종수정일자.Text = ""
            End If
            ' The discontinued date is shown only when the flag is "Y"; otherwise the box is
            ' cleared so a date from the previously shown product cannot remain.
            If (.상품단종여부 = "Y") Then
                Me.chk상품단종여부.Checked = True
                Me.ed상품단종일자.Text = .상품단종일자.ToShortDateString
            Else
                Me.chk상품단종여부.Checked = False
                Me.ed상품단종일자.Text = ""
            End If
            Me.ed상품최대주문허용수량.Text = cls작업환경.format_internal_qty(.상품최대주문허용수량)
            ' When the price is stored without tax but flagged as tax-inclusive for display, it is
            ' multiplied by the rate, e.g. 10000 × 1.1 = 11000 before round_internal.
            dbl매입가격 = .기초매입가격
            If (.매입가격세액포함여부 = "Y") And (dbl부가세율 <> 0) Then
                dbl매입가격 = cls작업환경.round_internal(dbl매입가격 * dbl부가세율)
            End If
            Me.ed기초매입가격.Text = cls작업환경.format_internal_price(dbl매입가격)
            Me.ed상품기초재고.Text = cls작업환경.format_internal_qty(.상품기초재고)
            Me.edAS기초재고.Text = cls작업환경.format_internal_qty(.AS상품기초재고)
            Me.ed데모입고기초재고.Text = cls작업환경.format_internal_qty(.데모상품기초재고)
            Me.ed수탁입고기초재고.Text = cls작업환경.format_internal_qty(.수탁상품기초재고)
            Me.ed데모출고기초수량.Text = cls작업환경.format_internal_qty(.데모상품출고기초수량)
            Me.ed위탁출고기초수량.Text = cls작업환경.format_internal_qty(.위탁상품출고기초수량)
            ' Current stock is taken from the shared cls상품마스터.상품현재고 rather than from m_cls상품;
            ' process폐기 and process영구삭제 check the same value.
            Me.ed상품현재고.Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
            Me.ed상품매입가격.Text = cls작업환경.format_internal_price(.매입가격)
            Me.ed상품도매출가격.Text = cls작업환경.format_internal_price(.상품도매출가격)
            Me.ed상품소매출가격.Text = cls작업환경.format_internal_price(.상품소매출가격)
            ' The caption set here is the mode switch for process폐기, which compares the exact text
            ' "폐기(F4)"; a discarded record shows "복원(F4)". str상품분류 is reused only to carry the
            ' caption.
            If (.상품폐기여부.ToUpper = "Y") Then
                Me.chk상품폐기여부.Checked = True
                str상품분류 = "복원(F4)"
            Else
                Me.chk상품폐기여부.Checked = False
                str상품분류 = "폐기(F4)"
            End If
            Me.ToolbarsManager.Tools("폐기").SharedProps.Caption = str상품분류
            Me.pm폐기.Text = str상품분류

            ' Loads the sales price grid for the current workplace and this product code; the
            ' spread goes through a local variable and is assigned back after loadSpread2.
            With Me.m_cls상품.매출단가
                .조건_사업장코드 = Common.g_작업환경.사업장코드
                .조건_품번 = Me.m_cls상품.상품코드
                s = Me.spread매출단가
                .loadSpread2(s)
                Me.spread매출단가 = s
            End With
        End With

    End Sub

    ''' <summary>
    ''' Runs on the background thread started by process검색 and reaches the form only through the
    ''' shared Instance, which must be set before the thread starts. 검색_thread_bRun keeps a second
    ''' run of the body from proceeding while one is active.
    ''' </summary>
    Private Shared Sub 검색_thread_method()
        Dim s As FarPoint.Win.Spread.FpSpread
        Dim frm As ProductMasterForm

        Try
            frm = Instance
            If (검색_thread_bRun = True) Then
                Exit Try
            Else
                검색_thread_bRun = True
            End If
            frm.Cursor = System.Windows.Forms.Cursors.WaitCursor
            With (frm.m_cls상품)

                ' Copies the search conditions from the controls into m_cls상품 before loading; the
                ' category combo is split into its name and code parts.
                .조건_검색항목 = Instance.scb검색항목.Text
                .조건_검색어 = Trim(Instance.ed검색어.Text)
                .조건_분류코드 = cls공통.getsplitvalue(Instance.scb상품분류.Text, 1)
                .조건_분류명 = cls공통.getsplitvalue(Instance.scb상품분류.Text, 0)
                .조건_단종여부 = Instance.schk상품단종여부.Checked
                .조건_폐기여부 = Instance.schk상품폐기여부.Checked
                .조건_정렬1 = Instance.cb분류정렬.Text
                .조건_정렬2 = Instance.cb제조사정렬.Text
                .조건_정렬3 = Instance.cb상품정렬.Text
                ' checknull with "N" is applied before CInt converts the maximum row count.
                .조건_n최대개수 = CInt(cls공통.checknull(Instance.ed최대개수.Text, "N"))
            End With
            frm.m_str검색어 = Trim(frm.ed검색어.Text)
            ' The grid is disabled and hidden while loadSpread상품마스터 refills it with the columns
            ' named in strFieldsList and strColumnList, then shown again.
            frm.spread상품마스터.Enabled = False
            frm.spread상품마스터.Visible = False
            With frm.m_cls상품
                s = frm.spread상품마스터
                .loadSpread상품마스터(s, frm.strFieldsList, frm.strColumnList)
                frm.spread상품마스터 = s
            End With
            frm.spread상품마스터.Enabled = True
            frm.spread상품마스터.Visible = True
            frm.m_n자료개수 = frm.m_cls상품.결과_n자료개수
            frm.ed자료개수.Text = Format(frm.m_n자료개수, "#,##0")
            ' When rows were found, the first row's product code (column 1) is loaded into the
            ' detail panel.
            If (frm.m_n자료개수 > 0) Then
                frm.setDialogItems((Trim(frm.spread상품마스터.ActiveSheet.Cells(0, 1).Text)))
            End If
            frm = Nothing
        Catch ex As System.Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs after both success and a caught error: restores the cursor, the button caption and
        ' focus, then clears both flags so the next button click starts a new search instead of
        ' cancelling.
        With (Instance)
            .Cursor = System.Windows.Forms.Cursors.Default
            .btn검색.Text = "검색"
            .btn검색.Refresh()
            If (.spread상품마스터.ActiveSheet.RowCount > 0) Then
                .spread상품마스터.Focus()
            End If
        End With
        검색_thread_bRun = False
        검색_bRun = False
    End Sub

    ''' <summary>
    ''' One button both starts and cancels: while 검색_bRun is set, a click cancels the running ODBC
    ''' command; otherwise it starts the search thread and relabels the button "취소". The current
    ''' time is also stored in 화면보호기_시작시간.
    ''' </summary>
    Private Sub process검색()
        Try
            Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now

            ' The toolbar caption follows the discarded filter, so when discarded products are
            ' listed the action becomes restore.
            If (Me.schk상품폐기여부.Checked = True) Then
                Me.ToolbarsManager.Tools("폐기").SharedProps.Caption = "복원(F4)"
                Me.ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "폐기된 상품을 복원합니다."
            Else
                Me.ToolbarsManager.Tools("폐기").SharedProps.Caption = "폐기(F4)"
                Me.ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 상품을 폐기합니다. 폐기된 상품은 복원이 가능합니다." & vbNewLine & _
                                                               "단, 만상의 상품구성을 사용한 경우에만 복원이 가능합니다."
            End If

            ' 검색_bRun is cleared only by the search thread when it finishes.
            If 검색_bRun Then
                If (Not (Me.m_cls상품.odbcCmd Is Nothing)) Then
                    Me.m_cls상품.odbcCmd.Cancel()
                End If
                Me.btn검색.Text = "검색"
                Me.btn검색.Refresh()
            Else
                검색_thread = New System.Threading.Thread(AddressOf ProductMasterForm.검색_thread_method)

                If Not (검색_thread Is Nothing) Then
                    ' Instance is assigned before Start because the shared thread method reads the
                    ' form only through it.
                    Instance = Me
                    With (검색_thread)
                        .IsBackground = True
                        .Start()
                    End With
                    검색_bRun = True
                    Me.btn검색.Text = "취소"
                    Me.btn검색.Refresh()
                End If
            End If
        Catch ex As System.Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens ProductEditForm in 추가 mode, preselecting the category and product code from the active
    ''' row; with an empty grid it falls back to the search combo's category and an empty product
    ''' code.
    ''' </summary>
    Private Sub process추가()
        Dim frm상품 As ProductEditForm
        Dim str상품코드 As String
        Dim str상품분류코드 As String
        Dim str상품분류명 As String

        Try
            If (Me.ToolbarsManager.Tools("추가").SharedProps.Enabled = False) Then Exit Sub

            ' Adding is refused while the category combo has no items.
            If (Me.cb상품분류.Items.Count <= 0) Then
                MsgBox("등록된 상품분류가 없으면 신규 상품를 추가할 수 없습니다." & vbNewLine & "먼저 상품분류를 추가한 후 작업을 진행하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If


            frm상품 = New ProductEditForm

            If (Me.spread상품마스터.ActiveSheet.RowCount > 0) Then
                With Me.spread상품마스터.ActiveSheet
                    str상품분류명 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 0).Text
                    str상품분류코드 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 19).Text
                    str상품코드 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 1).Text
                End With
            Else
                str상품분류코드 = cls공통.getsplitvalue(Me.scb상품분류.Text, 1)
                str상품분류명 = cls공통.getsplitvalue(Me.scb상품분류.Text, 0)
                ' An empty category code also clears the name, so the dialog never receives a name
                ' without its code.
                If (str상품분류코드 = "") Then
                    str상품분류명 = ""
                End If
                str상품코드 = ""
            End If
            frm상품.m_frm6100 = Me
            frm상품.m_str작업종류 = DbManager.cls작업종류.추가
            frm상품.m_str상품분류코드 = str상품분류코드
            frm상품.m_str상품분류명 = str상품분류명
            frm상품.m_str상품코드 = str상품코드
            frm상품.m_strCallerID = cls공통.getScrId(SCR_ID)
            ' ShowDialog blocks until the dialog closes; the form is created for each call and
            ' disposed right after.
            frm상품.ShowDialog()
            frm상품.Dispose()
        Catch ex As System.Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as process추가 in 수정 mode, but it needs an active row with a nonblank product code;
    ''' an empty grid returns without a message.
    ''' </summary>
    Private Sub process수정()
        Dim frm상품 As ProductEditForm
        Dim str상품코드 As String
        Dim str상품분류코드 As String
        Dim str상품분류명 As String

        Try
            If (Me.ToolbarsManager.Tools("수정").SharedProps.Enabled = False) Then Exit Sub

            frm상품 = New ProductEditForm
            If (Me.spread상품마스터.ActiveSheet.RowCount > 0) Then
                With Me.spread상품마스터.ActiveSheet
                    str상품분류명 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 0).Text
                    str상품분류코드 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 19).Text
                    str상품코드 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 1).Text
                    If (Trim(str상품코드) = "") Then
                        Call MsgBox("수정할 상품이 선택되지 않았습니다.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                End With
            Else
                Exit Sub
            End If
            frm상품.m_frm6100 = Me
            frm상품.m_str작업종류 = DbManager.cls작업종류.수정
            frm상품.m_str상품분류코드 = str상품분류코드
            frm상품.m_str상품분류명 = str상품분류명
            frm상품.m_str상품코드 = str상품코드
            frm상품.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm상품.ShowDialog()
            frm상품.Dispose()
        Catch ex As System.Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog in read-only 조회 mode; unlike the other handlers, its catch shows the full
    ''' exception text in a message box instead of calling disErrMsg.
    ''' </summary>
    Private Sub process조회()
        Dim frm상품 As ProductEditForm
        Dim str상품코드 As String
        Dim str상품분류코드 As String
        Dim str상품분류명 As String

        Try
            If (Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = False) Then Exit Sub

            frm상품 = New ProductEditForm
            If (Me.spread상품마스터.ActiveSheet.RowCount > 0) Then
                With Me.spread상품마스터.ActiveSheet
                    str상품분류명 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 0).Text
                    str상품분류코드 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 19).Text
                    str상품코드 = .Cells(Me.spread상품마스터.ActiveSheet.ActiveRowIndex, 1).Text
                    If (Trim(str상품코드) = "") Then
                        Call MsgBox("조회할 상품이 선택되지 않았습니다.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                End With
            Else
                Exit Sub
            End If

            frm상품.m_frm6100 = Me
            frm상품.m_str작업종류 = DbManager.cls작업종류.조회
            frm상품.m_str상품분류코드 = str상품분류코드
            frm상품.m_str상품분류명 = str상품분류명
            frm상품.m_str상품코드 = str상품코드
            frm상품.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm상품.ShowDialog()
            frm상품.Dispose()
        Catch ex As System.Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the discarded flag to "Y" or back to "N" for the product held in m_cls상품, then removes
    ''' the active row from the grid.
    ''' </summary>
    Private Sub process폐기()
        Dim str행번호 As String
        Dim str문자열() As String
        Dim s As FarPoint.Win.Spread.SheetView
        Dim b작업완료 As Boolean = False
        Dim b미처리 As Boolean = False
        Dim b폐기 As Boolean = False

        '// 메뉴사용권한 체크:
        If (Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = False) Then Exit Sub

        ' And binds tighter than Or, so this reads A Or (B And C): it refuses when the configured
        ' DB name differs from the working DB (case-insensitive), or when the table name matches
        ' neither the base name (exact compare) nor the English base name (case-insensitive).
        With Common.g_작업환경.m_cls상품마스터_필드정보
            If (cls공통.checknull(.DB명, "S").ToLower <> cls공통.checknull(Common.g_작업환경.DB명, "S").ToLower) Or _
               (.테이블명 <> cls상품마스터.TBLNAME_상품마스터_기본) And _
               (cls공통.checknull(.테이블명, "S").ToLower <> cls공통.checknull(cls상품마스터.TBLNAME_상품마스터_기본_ENG, "S").ToLower) Then
                MsgBox("상품정보를 다른 시스템과 연동하여 사용할 경우에는 폐기 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End With

        ' The mode comes from the caption text set by setDialogItems or process검색; any other
        ' caption text means restore.
        If (Me.ToolbarsManager.Tools("폐기").SharedProps.Caption = "폐기(F4)") Then
            b폐기 = True
        End If

        Dim action As String
        If (b폐기) Then
            action = "폐기"
        Else
            action = "복원"
        End If

        Try
            s = Me.spread상품마스터.ActiveSheet
            If (s.RowCount <= 0) Then
                MsgBox(action & "할 상품을 선택하지 않았습니다.", MsgBoxStyle.Information)
                Exit Try
            End If

            ' The row index is captured before the confirmation dialogs and used later by
            ' RemoveRows.
            str행번호 = CStr(s.ActiveRowIndex)

            If (b폐기) Then
                ' Discarding is blocked while current or opening stock is nonzero; e.g. a current
                ' stock of 3 shows a message with 3 and the unit and stops before any database
                ' work.
                If (cls상품마스터.상품현재고.상품현재고 <> 0) Then
                    str문자열 = New String(6) {"폐기할 품목의 현재고[", cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고), m_cls상품.상품단위, "]가 남아 있습니다.", vbNewLine, vbNewLine, _
                            "그러므로 이 품목은 폐기할 수 없습니다."}
                    MsgBox(String.Concat(str문자열), MsgBoxStyle.Exclamation)
                    Exit Try
                End If

                If (m_cls상품.상품기초재고 <> 0) Then
                    str문자열 = New String(6) {"폐기할 품목의 기초재고[", cls작업환경.format_internal_qty(m_cls상품.상품기초재고), m_cls상품.상품단위, "]가 남아 있습니다.", vbNewLine, vbNewLine, _
                            "그러므로 이 품목은 폐기할 수 없습니다."}
                    MsgBox(String.Concat(str문자열), MsgBoxStyle.Exclamation)
                    Exit Try
                End If

                str문자열 = New String(5) {"폐기작업은 사용하지 않는 상품을 폐기하여 상품목록에 표시되지 않도록" & vbNewLine & _
                                          "하는 작업이며, 폐기된 상품은 언제든지 복원할 수 있습니다." & vbNewLine & _
                                          "거래내역이 포함된 상품을 폐기해도 거래내역은 조회가 가능합니다." & vbNewLine & vbNewLine & _
                                          "폐기할 상품명은 [", m_cls상품.상품명, "] 입니다.", vbNewLine, vbNewLine, _
                                          "정말로 폐기하시겠습니까?"}
                If (MsgBox(String.Concat(str문자열), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes) Then
                    Exit Try
                End If

                ' b미처리 marks an open transaction: if the update returns False, Exit Try leaves it
                ' True and the check after End Try rolls back; after a successful commit it is
                ' cleared.
                DbManager.beginTrans()
                b미처리 = True
                b작업완료 = m_cls상품.update폐기여부(SCR_ID, "Y")
                If (Not b작업완료) Then
                    Exit Try
                End If

                If (b미처리) Then
                    DbManager.commitTrans()
                    b미처리 = False
                End If

                ' The grid row is removed only after the commit succeeds.
                s.RemoveRows(CInt(str행번호), 1)
            Else
                ' Restoring skips the stock checks and asks for a single confirmation.
                str문자열 = New String(5) {"복원할 상품은 [", m_cls상품.상품명, "] 입니다.", vbNewLine, vbNewLine, _
                                                "이 상품을 복원하시겠습니까?"}
                If (MsgBox(String.Concat(str문자열), MsgBoxStyle.Information + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes) Then
                    Exit Try
                End If

                DbManager.beginTrans()
                b미처리 = True
                '// 상품마스터의 폐기여부를 'N'으로 UPDATE한다.
                b작업완료 = m_cls상품.update폐기여부(SCR_ID, "N")
                If (Not b작업완료) Then
                    Exit Try
                End If

                If (b미처리) Then
                    DbManager.commitTrans()
                    b미처리 = False
                End If

                s.RemoveRows(CInt(str행번호), 1)
            End If
            s = Nothing
            b작업완료 = True
        Catch ex As System.Exception
            ' Rolls back only when a transaction was opened and not yet committed.
            b작업완료 = False
            If (b미처리) Then
                Call DbManager.rollbackTrans()
            End If
            b미처리 = False
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Covers the Exit Try paths taken after beginTrans when the update returned False.
        If (b미처리) Then
            Call DbManager.rollbackTrans()
        End If
    End Sub

    ''' <summary>
    ''' Marks the product in m_cls상품 discontinued ("Y") inside a transaction, gated by the 폐기
    ''' toolbar permission, with no confirmation and no grid update.
    ''' </summary>
    Private Sub process단종()
        Dim b작업완료 As Boolean = False

        '// 메뉴사용권한 체크:
        If (Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = False) Then Exit Sub

        Try
            DbManager.beginTrans()
            ' Here b작업완료 acts as the open-transaction flag: a False update leaves it True so the
            ' check after End Try rolls back, and a commit clears it.
            b작업완료 = True

            If Not (m_cls상품.update단종여부(SCR_ID, "Y")) Then
                Exit Try
            End If
            If (b작업완료) Then
                DbManager.commitTrans()
            End If
            b작업완료 = False
        Catch ex As Exception
            If (b작업완료) Then
                DbManager.rollbackTrans()
            End If
            b작업완료 = False
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
        If (b작업완료) Then
            DbManager.rollbackTrans()
        End If
        b작업완료 = False
    End Sub

    ''' <summary>
    ''' Permanently deletes the active row's product after an administrator check, a fresh read,
    ''' stock checks and up to three confirmations.
    ''' </summary>
    Private Sub process영구삭제()
        Dim str행번호 As String
        Dim str문자열() As String
        Dim s As FarPoint.Win.Spread.SheetView
        Dim b작업완료 As Boolean
        Dim b거래내역존재 As Boolean
        Dim b미처리 As Boolean
        Dim str상품명 As String

        '// 메뉴사용권한 체크:
        If (Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = False) Then Exit Sub

        With Common.g_작업환경.m_cls상품마스터_필드정보
            If (cls공통.checknull(.DB명, "S").ToLower <> cls공통.checknull(Common.g_작업환경.DB명, "S").ToLower) Or _
               (.테이블명 <> cls상품마스터.TBLNAME_상품마스터_기본) And _
               (cls공통.checknull(.테이블명, "S").ToLower <> cls공통.checknull(cls상품마스터.TBLNAME_상품마스터_기본_ENG, "S").ToLower) Then
                MsgBox("상품정보를 다른 시스템과 연동하여 사용할 경우에는 삭제 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End With

        ' Only the administrator ID may delete products.
        If (Common.g_작업환경.작업자아이디 <> Common.관리자ID()) Then
            MsgBox("상품을 삭제하려면 관리자 ID로 로그인하여 주십시오.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        b작업완료 = False
        b거래내역존재 = False
        b미처리 = False

        '// 전문(全文):
        str상품명 = "삭제"

        Try
            s = Me.spread상품마스터.ActiveSheet
            If (s.RowCount <= 0) Then
                MsgBox(str상품명 & "할 상품을 선택하지 않았습니다.", MsgBoxStyle.Information)
                Exit Try
            End If

            str행번호 = CStr(s.ActiveRowIndex)

            '// 데이타베이스에서 삭제할 상품을 읽는다:
            m_cls상품.상품코드 = cls공통.checknull(s.Cells(CInt(str행번호), 1).Text, "S")
            ' The record is re-read from the database by the active row's code, so the checks and
            ' messages use current data instead of what setDialogItems loaded; a False result
            ' stops without a message.
            If Not (m_cls상품.read레코드(False)) Then
                Exit Try
            End If
            If (cls상품마스터.상품현재고.상품현재고 <> 0) Then
                str문자열 = New String(6) {"삭제할 품목의 현재고[", cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고), m_cls상품.상품단위, "]가 남아 있습니다.", vbNewLine, vbNewLine, _
                        "그러므로 이 품목은 삭제할 수 없습니다."}
                MsgBox(String.Concat(str문자열), MsgBoxStyle.Exclamation)
                Exit Try
            End If

            If (m_cls상품.상품기초재고 <> 0) Then
                str문자열 = New String(6) {"삭제할 품목의 기초재고[", cls작업환경.format_internal_qty(m_cls상품.상품기초재고), m_cls상품.상품단위, "]가 남아 있습니다.", vbNewLine, vbNewLine, _
                        "그러므로 이 품목은 삭제할 수 없습니다."}
                MsgBox(String.Concat(str문자열), MsgBoxStyle.Exclamation)
                Exit Try
            End If

            '// 전문(全文) 재정의:
            str상품명 = ""
            ' Builds a bracketed label that skips empty parts, except the name, which is always
            ' included; e.g. category A, no maker, model M, name N, no spec gives "[A][M][N]".
            If (m_cls상품.상품분류명 <> "") Then
                str상품명 = str상품명 & "[" & m_cls상품.상품분류명 & "]"
            End If
            If (m_cls상품.상품제조사 <> "") Then
                str상품명 = str상품명 & "[" & m_cls상품.상품제조사 & "]"
            End If
            If (m_cls상품.상품모델명 <> "") Then
                str상품명 = str상품명 & "[" & m_cls상품.상품모델명 & "]"
            End If
            str상품명 = str상품명 & "[" & m_cls상품.상품명 & "]"
            If (m_cls상품.상품규격 <> "") Then
                str상품명 = str상품명 & "[" & m_cls상품.상품규격 & "]"
            End If

            str문자열 = New String(7) {"삭제할 상품은 ", str상품명, "입니다.", vbNewLine, _
                                      "상품을 삭제하면 복원할 수 없습니다.", vbNewLine, vbNewLine, _
                                      "선택한 상품을 삭제하시겠습니까?"}
            If (MsgBox(String.Concat(str문자열), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes) Then
                Exit Try
            End If

            '// 삭제할 상품의 거래내역이 있는지 체크한다:
            b작업완료 = m_cls상품.exist상품거래내역(SCR_ID, m_cls상품.상품코드, b거래내역존재)
            ' A failed history check stops the deletion; the history flag is read only after it
            ' succeeds. Existing history adds a confirmation warning that past transactions will
            ' then show no product information.
            If Not (b작업완료) Then
                Exit Try
            End If
            If (b거래내역존재) Then
                If (MsgBox("삭제할 상품의 거래내역이 존재합니다." & vbNewLine & _
                            "이 상품을 삭제하면 거래내역을 조회 및 출력할 경우 상품정보가 표시되지 않습니다." & vbNewLine & vbNewLine & _
                            "정말로 삭제하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes) Then
                    Exit Try
                End If
            End If

            '// 최종 확인:
            str문자열 = New String(7) {"최종 확인!" & vbNewLine & "상품 ", str상품명, "을(를) 삭제합니다.", vbNewLine, _
                                      "삭제된 상품은 복원할 수 없습니다.", vbNewLine, vbNewLine, _
                                      "정말로 삭제하시겠습니까?"}
            If (MsgBox(String.Concat(str문자열), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes) Then
                Exit Try
            End If

            '// 상품정보를 삭제한다:
            DbManager.beginTrans()
            ' Set right after beginTrans so a False from delete레코드 leaves it set and the check
            ' after End Try rolls back.
            b미처리 = True
            b작업완료 = m_cls상품.delete레코드(SCR_ID)
            If Not (b작업완료) Then
                Exit Try
            End If
            DbManager.commitTrans()
            b미처리 = False
            ' The row is removed only after the commit, using the index captured before the
            ' dialogs.
            s.RemoveRows(CInt(str행번호), 1)
            s = Nothing
            b작업완료 = True
        Catch ex As System.Exception
            b작업완료 = False
            If (b미처리) Then
                Call DbManager.rollbackTrans()
            End If
            b미처리 = False
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If (b미처리) Then
            Call DbManager.rollbackTrans()
        End If
    End Sub

    Private Sub process찾기()

    End Sub

    ''' <summary>
    ''' Opens ExcelImportForm modally with this screen's caller ID and disposes it afterwards; the
    ''' grid is not reloaded here.
    ''' </summary>
    Private Sub process엑셀가져오기()
        Dim frm As ExcelImportForm

        Try
            frm = New ExcelImportForm
            With (frm)
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As System.Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
    End Sub
End Class
