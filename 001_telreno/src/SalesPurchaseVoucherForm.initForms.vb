' Builds the form's title bar, applies user rights and toolbar states, and sets the form up for
' adding, modifying or viewing a voucher held in m_전표. It also keeps one row of the calling 2100
' screen's voucher list in step with a voucher, and recomputes the line grid's totals, per-row
' profit, three profit figures and the payment fields. initForms is the entry point: it prepares
' dialog items, loads the grid for the chosen work kind, runs calcSpread, then calls
' setToolStatus. calcSpread and calc외상금액 clear m_bDoEvents while they write fields and restore its
' earlier value afterwards.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports 만상.cls전표
Imports 만상.cls매입매출장
Imports DbManager
Imports 만상.cls전표종류
Imports 만상.Common
Imports 만상.cls거래처마스터

Partial Public Class SalesPurchaseVoucherForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The caption is the screen id, "-", the kind name plus "전표", an "(A/S교체용)" tag for the AS교체
	''' sub-kind, then the work kind and the customer part. For example, a name "A", a blank urgent
	''' phone and a phone "123" give " (A, 123)"; if all three are blank, no parentheses are added.
	''' </summary>
	Private Sub set제목()
		Dim str폼캡션 As String

        Dim str거래처 As String = ""
        str거래처 = Trim(m_전표.거래처명)
        If Trim(m_전표.긴급전화) <> "" Then
            ' A separator is added only when something is already collected, so a blank name never
            ' leaves a leading ", ".
            If str거래처 <> "" Then
                str거래처 = str거래처 & ", "
            End If
            str거래처 = str거래처 & m_전표.긴급전화
        End If
        If Trim(m_전표.전화) <> "" Then
            If str거래처 <> "" Then
                str거래처 = str거래처 & ", "
            End If
            str거래처 = str거래처 & m_전표.전화
        End If
        If Trim(str거래처) <> "" Then
            str거래처 = " (" & str거래처 & ")"
        End If

        str폼캡션 = cls공통.getScrId(ScreenId) & "-" & get전표종류명(m_str전표종류) & "전표"
        Select Case m_str전표종류2
            Case cls전표종류.AS교체
                str폼캡션 = str폼캡션 & "(A/S교체용)"
        End Select
        str폼캡션 = str폼캡션 & " " & m_str작업종류
        Me.Text = str폼캡션 & str거래처
    End Sub

	''' <summary>
	''' The two save buttons' current Enabled states are captured first and then both are disabled,
	''' so a right can only restore a button that was already enabled, never turn on one that was
	''' off. If the rights record cannot be read, both stay disabled. A deny right throws, and the
	''' caller must handle the exception.
	''' </summary>
	Private Sub setAuthority()
        Dim b저장후계속Enabled As Boolean = Me.btn저장후계속.Enabled
        Dim b저장후닫기Enabled As Boolean = Me.btn저장후닫기.Enabled
        setToolTips()

		Me.btn저장후계속.Enabled = False
        Me.btn저장후닫기.Enabled = False
		With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
			.사용자아이디 = Common.g_작업환경.작업자아이디
			If .read사용권한레코드 = True Then
				If .have거부권한 = True Then
					Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have추가권한 = True Then
                        Me.btn저장후계속.Enabled = b저장후계속Enabled
                    End If
                    If .have수정권한 = True Then
                        Me.btn저장후닫기.Enabled = b저장후닫기Enabled
                    End If
				End If
				If .have조회권한 = True Then
				End If
                ' 모든권한 restores both buttons whatever the add and modify rights were.
                If .have모든권한 = True Then
                    Me.btn저장후계속.Enabled = b저장후계속Enabled
                    Me.btn저장후닫기.Enabled = b저장후닫기Enabled
                End If
			End If
		End With
	End Sub


    ''' <summary>
    ''' Tool states follow from the work kind and the voucher kind. 수정전전표 is enabled only in modify
    ''' or view mode when a previous voucher number exists. The two print tools are enabled only in
    ''' those modes for 매출 or AS선출고. Save-and-print is enabled for those kinds except in view mode,
    ''' and save-and-close is enabled except in view mode. The tool keys must exist in
    ''' ToolbarsManager.
    ''' </summary>
    Private Sub setToolStatus()
        Dim b명세서출력Enabled As Boolean = False
        Dim b계산서출력Enabled As Boolean = False
        Dim b수정전전표Enabled As Boolean = False
        Dim b저장후닫기Enabled = False
        Dim b저장후명세서출력Enabled = False

        b저장후닫기Enabled = True

        Select Case m_str작업종류
            Case cls작업종류.수정, cls작업종류.조회
                If m_전표.이전전표번호 <> 0 Then
                    b수정전전표Enabled = True
                End If
                Select Case m_전표.전표종류
                    Case cls전표종류.매출, cls전표종류.AS선출고
                        b명세서출력Enabled = True
                        b계산서출력Enabled = True
                End Select
        End Select

        Select Case m_전표.전표종류
            Case cls전표종류.매출, cls전표종류.AS선출고
                b저장후명세서출력Enabled = True
        End Select
        If m_str작업종류 = cls작업종류.조회 Then
            b저장후명세서출력Enabled = False
            b저장후닫기Enabled = False
        End If

        Me.ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = b수정전전표Enabled
        Me.ToolbarsManager.Tools("명세서").SharedProps.Enabled = b명세서출력Enabled
        Me.ToolbarsManager.Tools("계산서").SharedProps.Enabled = b계산서출력Enabled
        Me.ToolbarsManager.Tools("저장후명세서출력").SharedProps.Enabled = b저장후명세서출력Enabled
        Me.ToolbarsManager.Tools("저장후닫기").SharedProps.Enabled = b저장후닫기Enabled
    End Sub

	''' <summary>
	''' An empty code clears both the field and the combo text. For any other code the customer
	''' master is read, and the values are changed only if the read succeeds, so a failed read
	''' leaves the previous contact in place.
	''' </summary>
	Private Sub set고객담당자(ByVal str거래처코드 As String)
		If str거래처코드 = "" Then
			m_str고객담당자 = ""
			Me.cb영업담당자.Text = ""
			Exit Sub
		End If
		Dim cls거래처마스터 As New cls거래처마스터(ScreenId)
        With cls거래처마스터
			.거래처코드 = str거래처코드
			If .read레코드 = True Then
				m_str고객담당자 = .고객담당자
				Me.cb영업담당자.Text = .고객담당자
			End If
		End With
    End Sub

    ''' <summary>
    ''' Returns True only when the flow reaches the end of the Try block. A False from either init
    ''' step, a failed load or copy, or an unknown work kind jumps to proc_exit. An exception is
    ''' reported through disErrMsg and then falls through to proc_exit, which also returns False.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim d총금액AS As Double = 0

        Try

            If initFirst() = False Then GoTo proc_exit
            If initDialogItems() = False Then GoTo proc_exit

            ' Both save buttons start disabled, and each work-kind branch below enables only the
            ' buttons it allows.
            Me.btn저장후계속.Enabled = False
            Me.btn저장후닫기.Enabled = False

            ' The chosen kind is stored in m_전표 here, so later reads such as in setToolStatus and
            ' calcSpread see it.
            m_전표.전표종류 = m_str전표종류
            전표종류별_환경설정(False)


            Select Case m_str작업종류
                Case cls작업종류.추가
                    m_전표.거래일자 = Common.g_작업환경.작업일자
                    assign신규전표번호()
                    Me.btn저장후계속.Enabled = True                     '신규입력인 경우에만 계속입력 활성화 
                    Me.btn저장후닫기.Enabled = True
    	            Me.ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = False
					' A grid that already holds rows on a new entry gets its totals, customer
					' contact and memo built at once, and save-and-continue is turned off again.
					If Me.spread매입매출장.ActiveSheet.RowCount > 0 Then
                        Me.calcSpread()
                        set고객담당자(m_str거래처코드)
                        Me.btn저장후계속.Enabled = False
                        If m_str전표종류2 = cls전표종류.AS교체 Then
                            Me.ed비고.Text = "A/S교체"
                        End If
                        autoMake적요(True)
                    End If

                ' Modify mode loads the stored voucher, keeps a copy of it as m_이전전표, links the
                ' two, and then takes a new voucher number, so the edit is saved under a new
                ' number.
                Case cls작업종류.수정
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호
                    If setDialogItems = False Then GoTo proc_exit

                    '매입매출장 Spread에 Loading한 후, m_이전전표를 확정 및 신규번호받을수 있다.
                    If cls매입매출장.loadSpread매입매출장2120(Me.spread매입매출장, _
                                                              Me.strFieldArray, _
                                                              22, _
                                                              m_전표.거래일자, _
                                                              m_전표.전표번호, _
                                                              m_전표.전표종류, _
                                                              d총금액AS, _
                                                              False) = False Then
                        GoTo proc_exit
                    End If
                    ' The copy is made before assign신규전표번호, so m_이전전표 keeps the original number
                    ' that the bank and card copies below use as their source.
                    m_전표.copyTo(m_이전전표)
                    m_전표.assign이전거래전표(m_이전전표)
                    assign신규전표번호()
                    ' Bank detail rows, and card detail rows below, are copied from the old number
                    ' to the new one under the same date, and only when the single-account or
                    ' single-card option is off.
                    If g_작업환경.b단일계좌사용 = False Then
                        If cls은행계좌내역.copy계좌내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) = False Then GoTo proc_exit
                    End If
                    If g_작업환경.b단일카드사용 = False Then
                        If cls카드내역.copy카드내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) = False Then GoTo proc_exit
                    End If
                    Me.btn저장후닫기.Enabled = True
                    ' Row 0 of the grid is read into the editing fields before item names and
                    ' totals are refreshed.
                    Me.getValueRowSpread매입매출장(0)
                    Me.display품명()
                    Me.calcSpread()

                Case cls작업종류.조회

                    '버그번호 20070289
                    '전표를 조회하는 경우 ... 
                    '전표리스트에 있는 전표를 Loading 한 후에는, m_전표를 기준으로 전표를 Loading 한다.
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호
                    If setDialogItems = False Then GoTo proc_exit
                    ' The two loads differ only in the last argument, which is True when the
                    ' voucher's 폐기여부 is "Y".
                    If m_전표.폐기여부 <> "Y" Then
                        If cls매입매출장.loadSpread매입매출장2120(Me.spread매입매출장, _
                                                                  Me.strFieldArray, _
                                                                  22, _
                                                                  m_전표.거래일자, _
                                                                  m_전표.전표번호, _
                                                                  m_전표.전표종류, _
                                                                  d총금액AS, _
                                                                  False) = False Then GoTo proc_exit
                    Else
                        If cls매입매출장.loadSpread매입매출장2120(Me.spread매입매출장, _
                                                                  Me.strFieldArray, _
                                                                  22, _
                                                                  m_전표.거래일자, _
                                                                  m_전표.전표번호, _
                                                                  m_전표.전표종류, _
                                                                  d총금액AS, _
                                                                  True) = False Then GoTo proc_exit
                    End If
                    ' View mode locks the kind, date, customer and text fields, so the loaded
                    ' voucher cannot be edited from here.
                    Me.ucb전표종류.Enabled = False
                    Me.dt거래일자.Enabled = False
                    Me.cb거래처코드.Enabled = False
                    Me.ed비고.ReadOnly = True
                    Me.ed내부전달사항.ReadOnly = True
                    Me.getValueRowSpread매입매출장(0)
                    Me.display품명()
                    Me.calcSpread()

                Case Else
                    MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.Information)
                    GoTo proc_exit
            End Select
            ' Reached only by the successful branches, so tool states are never set for a failed
            ' load.
            setToolStatus()

            Me.cb거래처코드.Focus()

            initForms = True
            Exit Function

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

proc_exit:
        initForms = False
    End Function

	'2100화면의 전표리스트의 한 행을 갱신
    Private Sub updateRowSpread전표리스트(ByVal row As Integer, ByVal 전표 As cls전표)
        If m_strCallerID <> "2100" Then Exit Sub
        If Dialog.Dialog2100.spread전표리스트.ActiveSheet.RowCount < row + 1 Then
            MsgBox("updateRowSpread전표리스트: 잘못된 행 번호입니다", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim b문자 = True
        Dim i As String = ""
        Dim strAddFlag = ""
        Dim str출력여부 As String = 전표.get출력여부 '계산서출력여부 + 명세서출력여부, 앞글자 versionup 문자

        For 열번호 = 0 To 24
            strAddFlag = "T"
            b문자 = True    'default

            Select Case 열번호
                Case 0
                    strAddFlag = "B"
                    ' Columns 0 and 1 are written through Formula as "True" or "False", and they
                    ' show "True" only when the flag is exactly "Y".
                    i = "False"
                    If 전표.명세서출력여부 = "Y" Then
                        i = "True"
                    End If
                Case 1
                    strAddFlag = "B"
                    i = "False"
                    If 전표.계산서출력여부 = "Y" Then
                        i = "True"
                    End If
                Case 6
                    i = 전표.거래일자.ToShortDateString
                Case 7
                    ' Reference columns hold a "name=code" pair, for example "X=001".
                    i = 전표.거래처명 & "=" & 전표.거래처코드
                Case 8
                    i = 전표.전표번호
                    If 전표.이전전표번호 <> 0 Then
                        Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, 열번호).BackColor = BCOLOR_수정전표
                    End If
                Case 9
                    i = 전표.전표종류명 & "=" & 전표.전표종류
                    ' Voucher kinds are marked in different ways: 입금 and 출금 change the row's text
                    ' color, 재고조정 colors only this cell, and the other listed kinds color the
                    ' whole row's background.
                    Select Case 전표.전표종류
                        Case cls전표종류.입금
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).ForeColor = COLOR_입금전표
                        Case cls전표종류.출금
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).ForeColor = COLOR_출금전표
                        Case cls전표종류.매입
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = BCOLOR_매입전표
                        Case cls전표종류.재고조정
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, 열번호).BackColor = BCOLOR_재고조정
                        Case cls전표종류.매출, cls전표종류.AS선출고
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = BCOLOR_매출전표
                        Case cls전표종류.판매수탁, cls전표종류.데모수탁
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = BCOLOR_수탁
                        Case cls전표종류.판매위탁, cls전표종류.데모위탁
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = BCOLOR_위탁
                    End Select

                Case 10
                    i = 전표.계정명 & "=" & 전표.계정코드
                Case 11
                    i = 전표.적요
                Case 12
                    i = cls작업환경.format_internal(전표.공급가액)
                Case 13
                    i = cls작업환경.format_internal(전표.부가세)
                Case 14
                    i = cls작업환경.format_internal(전표.합계금액)
                Case 15
                    i = cls작업환경.format_internal(전표.운반비)
                Case 16
                    Dim doule_tempo As Double
                    Select Case 전표.전표종류
                        ' Profit is shown only for 매출 and AS선출고, and the cell is left blank for
                        ' every other kind.
                        Case cls전표종류.매출, cls전표종류.AS선출고
                            i = cls작업환경.format_internal(전표.매출이익)
                            doule_tempo = 전표.매출이익
                        Case Else
                            i = ""
                            doule_tempo = 0
                    End Select
                    If doule_tempo > 0 Then
                        Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, 열번호).ForeColor = System.Drawing.Color.Red
                    ElseIf 전표.매출이익 < 0 Then
                        Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, 열번호).ForeColor = System.Drawing.Color.Blue
                    Else
                        Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, 열번호).ForeColor = System.Drawing.Color.Black
                    End If


                Case 17
                    i = cls작업환경.format_internal(전표.외상금액)
                Case 18
                    i = cls작업환경.format_internal(전표.현금금액)
                Case 19
                    i = cls작업환경.format_internal(전표.은행금액)
                Case 20
                    i = cls작업환경.format_internal(전표.카드금액)
                Case 21
                    i = cls작업환경.format_internal(전표.어음금액)
                Case 22
                    i = 전표.비고
                Case 23
                    i = 전표.폐기여부
                Case 24
                    i = 전표.ID
                Case Else
                    b문자 = False
                    i = ""
            End Select

            If b문자 = True Then

                If strAddFlag = "B" Then
                    Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, 열번호).Formula = i
                Else
                    Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, 열번호).Text = i
                End If
            End If
        Next

        ' The row height is reset after all cells are written, so it fits the new contents.
        Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).Height = Dialog.Dialog2100.spread전표리스트.ActiveSheet.GetPreferredRowHeight(row)
    End Sub

	'2100화면의 전표리스트의 활성행을 갱신
    Private Sub updateCurrentRowSpread전표리스트(ByVal 전표 As cls전표)
        ' The active row's cells are rewritten first, so the 2100 screen then re-reads that row
        ' into its own m_전표 and redisplays its fields and product list from the new values.
        If m_strCallerID <> "2100" Then Exit Sub
        Dim i행 = Dialog.Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex
        updateRowSpread전표리스트(i행, 전표)
        With Dialog.Dialog2100
            .getValuespread전표리스트(i행)
            .setValueDialogItems(.m_전표)
            .displaySpread상품리스트()
        End With
    End Sub

	'2100화면의 전표리스트에 한 행을 추가
    Private Sub appendRowSpread전표리스트(ByVal 전표 As cls전표)
        ' The new row goes at index RowCount: a list of 10 rows gets row 10. It is made active
        ' before it is filled, so the refresh below reads that row.
        If m_strCallerID <> "2100" Then Exit Sub
        Dim i행 As Integer = Dialog.Dialog2100.spread전표리스트.ActiveSheet.RowCount
        Dialog.Dialog2100.spread전표리스트.ActiveSheet.AddRows(i행, 1)
        Dialog.Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex = i행
        updateRowSpread전표리스트(i행, 전표)
        With Dialog.Dialog2100
            .getValuespread전표리스트(i행)
            .setValueDialogItems(.m_전표)
            .displaySpread상품리스트()
        End With
    End Sub

	''' <summary>
	''' Does nothing while the credit field is disabled. Credit is the total plus freight minus the
	''' cash, bank, card and note payments: 110,000 + 5,000 − (50,000 + 20,000) = 45,000. A negative
	''' result is written as it is.
	''' </summary>
	Private Sub calc외상금액()
        If Me.ed외상금액.Enabled = False Then Exit Sub

        Dim dbl = CDbl(cls공통.checknull(Trim(Me.ed합계금액.Text), "D"))
        Dim d운반비 = CDbl(cls공통.checknull(Trim(Me.ed운반비.Text), "D"))
        Dim d현금금액 = CDbl(cls공통.checknull(Trim(Me.ed현금금액.Text), "D"))
        Dim d은행금액 = CDbl(cls공통.checknull(Trim(Me.ed은행금액.Text), "D"))
        Dim d카드금액 = CDbl(cls공통.checknull(Trim(Me.ed카드금액.Text), "D"))
        Dim d어음금액 = CDbl(cls공통.checknull(Trim(Me.ed어음금액.Text), "D"))

        Dim d외상금액 = dbl + d운반비 - (d현금금액 + d은행금액 + d카드금액 + d어음금액)

        ' The flag is put back to its earlier value rather than set to True, so a caller such as
        ' calcSpread that has already cleared it keeps it cleared.
        Dim b As Boolean = m_bDoEvents
        m_bDoEvents = False
        Me.ed외상금액.Text = cls작업환경.format_internal(d외상금액)
        m_bDoEvents = b
    End Sub

	''' <summary>
	''' With b포함단가 the amount is treated as tax-inclusive: the supply is the rounded amount divided
	''' by (rate + 100) / 100, and the tax is the remainder, so supply plus tax always equals the
	''' input. At a 10% rate, 11,000 gives 10,000 and 1,000. Without it, the input is the supply and
	''' the tax is the rounded supply × rate / 100. 합계금액 is only read, never changed.
	''' </summary>
	Private Sub calc공급가및부가세(ByRef 합계금액 As Double, ByRef 공급가액 As Double, ByRef 부가세액 As Double, ByVal b포함단가 As Boolean)

		If b포함단가 = True Then

			'매입금액이 부가세포함이면 공급가액과 부가세가 소수 첫째자리에서 반올림됨.
			공급가액 = cls작업환경.round_internal(합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
			부가세액 = 합계금액 - 공급가액
		Else
			공급가액 = 합계금액
			부가세액 = cls작업환경.round_internal(공급가액 * (g_작업환경.d부가세율 / 100))
		End If
	End Sub

    ''' <summary>
    ''' Goes through every grid row, skipping rows with a blank product code in column 4. It reads
    ''' column 9 (purchase unit price), 10 (quantity), 13 (supply), 14 (tax) and 15 (total), and
    ''' writes per-row profit into column 12. It then fills the footer totals and profits and
    ''' adjusts the payment fields. Any exception is caught, m_bDoEvents is restored, and a new
    ''' Exception carrying only the message is thrown.
    ''' </summary>
    Public Sub calcSpread()
        '매출손익 = 공급가액 - 매출원가

        'Spread에서 계산함수에서 자주 쓰이는 변수를 나타냄
        Dim str_error As String
        Dim i행 As Integer
        Dim item As cls상품매입가격 = New cls상품매입가격("")
        Dim str상품코드 As String
        Dim d매입단가예상 As Double
        Dim d매입단가 As Double
        Dim d매입합계금액 As Double
        Dim d매출수량 As Double
        Dim d공급가액 As Double
        Dim d부가세액 As Double
        Dim d합계금액 As Double
        Dim d공급가액합계 As Double
        Dim d부가세액합계 As Double
        Dim d합계금액합계 As Double
        Dim d매출원가 As Double
        Dim d매출이익 As Double
        Dim d매출공급가액 As Double
        Dim d매출부가세액 As Double
        Dim str매출단가포함여부 As String
        Dim b매출단가포함여부 As Boolean
        Dim b성공적종료 As Boolean = False
        Dim i실행수수료 As Double
        Dim i매출손익 As Double
        Dim i매출손익2 As Double
        Dim i매출손익3 As Double
        Dim i카드금액 As Double
        Dim i수수료율 As Double
        Dim b이벤트 As Boolean = m_bDoEvents

        Try
            m_bDoEvents = False
            d공급가액합계 = 0
            d합계금액합계 = 0
            d부가세액합계 = 0
            d매출원가 = 0
            d매입합계금액 = 0

            For i행 = 0 To Me.spread매입매출장.ActiveSheet.Rows.Count - 1
                With Me.spread매입매출장.ActiveSheet
                    str상품코드 = Trim(.Cells(i행, 4).Text)
                    If str상품코드 <> "" Then
                        d매입단가 = CDbl(cls공통.checknull(Trim(.Cells(i행, 9).Text), "D"))
                        d매출수량 = CDbl(cls공통.checknull(Trim(.Cells(i행, 10).Text), "D"))
                        d공급가액 = CDbl(cls공통.checknull(Trim(.Cells(i행, 13).Text), "D"))
                        ' A zero supply amount makes calc금액 recompute the row first, and the tax
                        ' and total read below come after that recompute.
                        If d공급가액 = 0 Then
                            Me.calc금액(i행)
                            d공급가액 = CDbl(cls공통.checknull(Trim(.Cells(i행, 13).Text), "D"))
                        End If
                        d부가세액 = CDbl(cls공통.checknull(Trim(.Cells(i행, 14).Text), "D"))
                        d합계금액 = CDbl(cls공통.checknull(Trim(.Cells(i행, 15).Text), "D"))

                        ' Row profit is computed only if the 매출단가0 option is on or the row total
                        ' is nonzero. The cost is quantity × price when the 매입단가0 option is on or
                        ' the price is nonzero. Otherwise it is total / 매입단가요율 when that ratio is
                        ' nonzero, and otherwise it is zero. Total 11,000, quantity 2 and price
                        ' 4,000 give 3,000; price 0 with a ratio of 2 gives 11,000 − 5,500 =
                        ' 5,500.
                        b매출단가포함여부 = False
                        Select Case m_전표.전표종류
                            Case cls전표종류.매출, cls전표종류.AS선출고
                                d매출이익 = 0
                                b매출단가포함여부 = False
                                If g_작업환경.b매출손익계산여부_매출단가0 = True Then
                                    b매출단가포함여부 = True
                                ElseIf d합계금액 <> 0 Then
                                    b매출단가포함여부 = True
                                End If
                                If b매출단가포함여부 = True Then
                                    If g_작업환경.b매출손익계산여부_매입단가0 = True Then
                                        d매출이익 = d합계금액 - d매출수량 * d매입단가
                                    ElseIf d매입단가 <> 0 Then
                                        d매출이익 = d합계금액 - d매출수량 * d매입단가
                                    ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                        d매출이익 = d합계금액 - (d합계금액 / g_작업환경.d매입단가요율)
                                    Else
                                        d매출이익 = d합계금액 - 0  '완전소모품
                                    End If
                                End If

                                .Cells(i행, 12).Text = cls작업환경.format_internal(d매출이익)
                                If d매출이익 > 0 Then
                                    .Cells(i행, 12).ForeColor = System.Drawing.Color.Red
                                ElseIf d매출이익 < 0 Then
                                    .Cells(i행, 12).ForeColor = System.Drawing.Color.Blue
                                Else
                                    .Cells(i행, 12).ForeColor = System.Drawing.Color.Black
                                End If
                            Case Else
                                .Cells(i행, 12).Text = ""
                        End Select
                        ' Totals add up every row that has a code, whatever the voucher kind.
                        d공급가액합계 = d공급가액합계 + d공급가액
                        d부가세액합계 = d부가세액합계 + d부가세액
                        d합계금액합계 = d합계금액합계 + d합계금액

                        Select Case m_전표.전표종류
                            Case cls전표종류.매출, cls전표종류.AS선출고

                                '버그번호 20070176
                                '매출에서 매입단가 0% 와 출고알바가 있을 경우 매출 매출상품원단가 계산이 잘못 되있음
                                If b매출단가포함여부 = True Then
                                    str매출단가포함여부 = ""
                                    str매출단가포함여부 = cls공통.checknull(.Cells(i행, 17).Text, "S")

                                    item.상품코드 = str상품코드
                                    item.get매입가격세액포함(d매입단가예상, str매출단가포함여부)
                                    '매입금액이 있는 경우 매입금액 사용 (역마진)
                                    If d매입단가 = 0 Then d매입단가 = d매입단가예상
                                    '    매입금액, 매입단가, 매입부가세액을 계산함
                                    d매출공급가액 = 0   '매출공급가액
                                    d매출부가세액 = 0   'd매출부가세액 = 매입부가세액(매입전표의 입력폼에서는 매입단가에 부가세가 포함 안됨/검색창은 부가세 포함)
                                    If g_작업환경.b매출손익계산여부_매입단가0 = True Then
                                        d매입합계금액 = d매입합계금액 + d매출수량 * d매입단가
                                    Else
                                        If d매입단가 <> 0 Then
                                            d매입합계금액 = d매입합계금액 + d매출수량 * d매입단가
                                        ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                            d매입합계금액 = d매입합계금액 + cls작업환경.round_internal(d합계금액 / g_작업환경.d매입단가요율)  '완전소모품
                                        End If
                                    End If

                                    ' Column 17 decides whether the purchase price includes tax:
                                    ' "Y" or "N" in any case, and any other value uses the global
                                    ' default. Only the supply part counts toward 매출원가. At a 10%
                                    ' rate, a tax-inclusive price of 11,000 with quantity 2 adds
                                    ' 20,000 to cost but 22,000 to 매입합계금액.
                                    Select Case str매출단가포함여부.ToUpper()
                                        Case "Y"
                                            b매출단가포함여부 = True
                                        Case "N"
                                            b매출단가포함여부 = False
                                        Case Else
                                            b매출단가포함여부 = g_작업환경.b부가세포함매입단가
                                    End Select
                                    calc공급가및부가세(d매입단가, d매출공급가액, d매출부가세액, b매출단가포함여부)

                                    If g_작업환경.b매출손익계산여부_매입단가0 = True Then
                                        d매출원가 = d매출원가 + d매출수량 * d매출공급가액
                                    ElseIf d매출공급가액 <> 0 Then
                                        d매출원가 = d매출원가 + d매출수량 * d매출공급가액
                                    ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                        ' When no price is available, the ratio fallback divides
                                        ' the row's supply amount, not its total, because this
                                        ' cost is on a tax-excluded basis.
                                        d매출원가 = d매출원가 + cls작업환경.round_internal(d공급가액 / g_작업환경.d매입단가요율)
                                    End If
                                End If
                        End Select
                    End If
                End With
            Next

            m_전표.매출원가 = d매출원가
            Me.ed공급가액.Text = cls작업환경.format_internal(d공급가액합계)
            Me.ed부가세.Text = cls작업환경.format_internal(d부가세액합계)
            Me.ed합계금액.Text = cls작업환경.format_internal(d합계금액합계)

            Me.ed매출손익.ForeColor = System.Drawing.Color.Black
            Me.ed매출손익2.ForeColor = System.Drawing.Color.Black
            Me.ed매출손익3.ForeColor = System.Drawing.Color.Black
            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고
                    ' Profit 1 is supply minus the tax-excluded cost, and profit 2 is the total
                    ' minus the tax-as-entered purchase sum. Profit 3 is profit 2 minus the card
                    ' fee, which is the card amount × 카드수수료율 / 100; a card amount of 100,000 at
                    ' 2.5 costs 2,500.
                    i매출손익 = d공급가액합계 - d매출원가
                    i매출손익2 = d합계금액합계 - d매입합계금액
                    i매출손익3 = i매출손익2
                    ' The card field is read before the payment fields are adjusted below, so the
                    ' fee uses the amount as it stood on entry.
                    i카드금액 = CDbl(cls공통.checknull(Me.ed카드금액.Text, "D"))
                    If i카드금액 <> 0 Then
                        i수수료율 = m_신용카드.카드수수료율

                        i실행수수료 = i카드금액 * i수수료율 / 100
                        i매출손익3 = i매출손익3 - i실행수수료
                    End If
                    m_전표.매출이익 = i매출손익
                    m_전표.매출이익2 = i매출손익2
                    m_전표.매출이익3 = i매출손익3
                    Me.ed매출손익.Text = cls작업환경.format_internal(i매출손익)
                    Me.ed매출손익2.Text = cls작업환경.format_internal(i매출손익2)
                    Me.ed매출손익3.Text = cls작업환경.format_internal(i매출손익3)

                    If i매출손익 < 0 Then
                        Me.ed매출손익.ForeColor = System.Drawing.Color.Blue
                    End If
                    If i매출손익2 < 0 Then
                        Me.ed매출손익2.ForeColor = System.Drawing.Color.Blue
                    End If
                    If i매출손익3 < 0 Then
                        Me.ed매출손익3.ForeColor = System.Drawing.Color.Blue
                    End If
                Case Else
                    m_전표.매출이익 = 0
                    m_전표.매출이익2 = 0
                    m_전표.매출이익3 = 0
                    Me.ed매출손익.Text = ""
                    Me.ed매출손익2.Text = ""
                    Me.ed매출손익3.Text = ""
            End Select

            ' For any customer other than the general one, credit is recomputed when it is zero or
            ' when cash, bank and card are all zero.
            If m_전표.거래처코드 <> cls작업환경.일반거래처코드 Then
                If CDbl(cls공통.checknull(Me.ed외상금액.Text, "D")) = 0.0# _
                Or (CDbl(cls공통.checknull(Me.ed현금금액.Text, "D")) = 0.0# _
                And CDbl(cls공통.checknull(Me.ed은행금액.Text, "D")) = 0.0# _
                And CDbl(cls공통.checknull(Me.ed카드금액.Text, "D")) = 0.0#) Then
                    '2009.05.15. 외상금액은 calc외상금액을 통해서 계산한다.
                    calc외상금액()
                End If
            End If

            If m_전표.거래처코드 = cls작업환경.일반거래처코드 Then
                현금계산및대입(True)
            End If

            ' At most one follow-up runs, picked by the first nonzero field in the order cash,
            ' credit, bank, card. For example, zero cash with 5,000 credit runs only calc외상금액.
            If CDbl(cls공통.checknull(Me.ed현금금액.Text, "D")) <> 0.0 Then
                Call 현금계산및대입(False)
            ElseIf CDbl(cls공통.checknull(Me.ed외상금액.Text, "D")) <> 0.0 Then
                calc외상금액()
            ElseIf CDbl(cls공통.checknull(Me.ed은행금액.Text, "D")) <> 0.0 Then
                Call 은행금액대입(True, True)
            ElseIf CDbl(cls공통.checknull(Me.ed카드금액.Text, "D")) <> 0.0 Then
                Call 카드금액대입(True, True)
            End If
            b성공적종료 = True
        Catch ex As Exception
            str_error = ex.Message
        End Try

        ' The flag is restored before any rethrow, so a failure does not leave events suppressed.
        m_bDoEvents = b이벤트
        If b성공적종료 = False Then
            Throw New Exception(str_error)
        End If

    End Sub


End Class
