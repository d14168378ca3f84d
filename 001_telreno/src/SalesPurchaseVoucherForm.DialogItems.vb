' Moves a sales or purchase voucher between this form's controls and the shared m_전표 object.
' 전표종류별_환경설정 enables fields and loads the card list by voucher type, getDialogItems copies the
' controls into m_전표, and setDialogItems loads a stored voucher by number and fills the controls
' back. do금액검사 checks the amounts that getDialogItems stored, so it only means something after
' that call. m_str전표종류 is copied from m_전표 in both directions, and setDialog외상잔액 reads it to
' choose which balance to show. assign신규전표번호 picks a voucher number and shows it in ed전표번호.
Imports DbManager
Imports cls공통

Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    ''' <summary>
    ''' Card combo items are reloaded only when b카드목록가져오기 is True, but types outside the Select
    ''' below always have their card list cleared. Payment fields are enabled first and then
    ''' disabled for 재고조정 and the consignment types, so switching back to 매입 or 매출 turns them on
    ''' again.
    ''' </summary>
    Private Sub 전표종류별_환경설정(Optional ByVal b카드목록가져오기 As Boolean = False)
        set제목()
        enableDialogItems2(True)
        If m_전표.전표종류 = cls전표종류.재고조정 OrElse m_전표.전표종류 = cls전표종류.데모수탁 _
        OrElse m_전표.전표종류 = cls전표종류.데모위탁 OrElse m_전표.전표종류 = cls전표종류.판매수탁 _
        OrElse m_전표.전표종류 = cls전표종류.판매위탁 Then
            '이들 전표는 외상/현금/은행계좌/신용카드/어음에 대한 처리를 하지 않는다.
            enableDialogItems2(False)
        End If

        If m_전표.전표종류 = cls전표종류.재고조정 Then
            ' A fixed placeholder goes into the locked customer combo for 재고조정; the Else branch
            ' clears that exact text so it is not kept as a real customer after the type changes.
            cb거래처코드.Text = "$$재고조정$$=$$재고조정$$"  '임시삽입
            cb거래처코드.Enabled = False
            ' An empty sheet gets one row, with the cursor put on column 5 so product entry can
            ' start at once.
            If spread매입매출장.ActiveSheet.RowCount <= 0 Then
                spread매입매출장.ActiveSheet.AddRows(0, 1)
                spread매입매출장.ActiveSheet.ActiveRowIndex = 0
                spread매입매출장.ActiveSheet.ActiveColumnIndex = 5  'name 상품명
            End If
            spread매입매출장.Focus()
        Else
            cb거래처코드.Enabled = True
            If cb거래처코드.Text = "$$재고조정$$=$$재고조정$$" Then
                cb거래처코드.Text = ""
            End If
        End If

        ' The profit checkbox is usable only for 매출 and AS선출고.
        If m_전표.전표종류 = cls전표종류.매출 OrElse m_전표.전표종류 = cls전표종류.AS선출고 Then
            chk손익금액.Enabled = True
        Else
            chk손익금액.Enabled = False
        End If

        '운반비입력란
        If m_전표.전표종류 = cls전표종류.매입 Then
            ' This runs after enableDialogItems2(True) above, so for 매입 the freight field ends up
            ' off even though the payment fields are on.
            ed운반비.ReadOnly = True
            ed운반비.Enabled = False
        End If

        set전표종류별색상()

        '-- 신용카드 목록 load --
        '전표종류에 따른 카드구분
        Dim b As Boolean = True
        ' b stays True only for types that map to a card division; Case Else sets it False and
        ' clears the combo.
        Dim str카드구분 As String = ""
        chk매입세금계산서수령여부.Visible = False
        ' 매입 and the 수탁 types use purchase cards, and 매출, AS선출고 and the 위탁 types use sales cards.
        ' The tax-invoice checkbox is hidden above and shown again only for 매입.
        Select Case m_전표.전표종류
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                str카드구분 = cls카드구분.구매
                If m_전표.전표종류 = cls전표종류.매입 Then
                    chk매입세금계산서수령여부.Visible = True
                End If

            Case cls전표종류.매출, cls전표종류.AS선출고
                str카드구분 = cls카드구분.판매

            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                str카드구분 = cls카드구분.판매

            Case Else
                b = False
                cb카드번호.Items.Clear()
        End Select

        '-- 신용카드 목록 load --
        If b And b카드목록가져오기 Then
            ' After loading, the stored card is reselected by rebuilding the "구분=번호=명=은행명" text
            ' that the combo items use.
            g_작업환경.load카드리스트(cb카드번호, str카드구분)
            If m_전표.카드번호 <> "" Then
                cb카드번호.Text = m_전표.카드구분 & "=" & m_전표.카드번호 & "=" & m_전표.카드명 & "=" & m_전표.카드은행명
                lb카드은행명.Text = m_전표.카드은행명
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two rules are checked, and each failure throws for the caller to report. First 합계 must equal
    ''' 공급가액+부가세, e.g. 10000+1000=11000. Then 합계+운반비 must equal the sum of all payment parts, e.g.
    ''' 11000+500 = 외상 6000 + 현금 5500. getDialogItems sets 카드수수료 to 0, so the fee adds nothing here.
    ''' </summary>
    Private Sub do금액검사()
        If m_전표.합계금액 <> (m_전표.공급가액 + m_전표.부가세) Then
            ed합계금액.Focus()
            Throw New Exception("공급가액+부가세액이 합계금액과 일치하지 않습니다")
        End If

        With m_전표
            If .합계금액 + .운반비 <> _
            .외상금액 + .현금금액 + .은행금액 + .카드금액 + .카드수수료 + .어음금액 Then
                Throw New Exception("합계금액+운반비와 나머지 항목을 합산한 금액이 일치하지 않습니다.")
            End If
        End With
    End Sub

    'db Access를 위해 사용자입력값을 얻는다.
    '(m_전표)
    Private Sub getDialogItems()
        ' Only the date part of the picker value is stored.
        m_전표.거래일자 = dt거래일자.Value.Date
        m_전표.전표번호 = cls공통.checknull(ed전표번호.Text, "N")

        '전표종류
        m_전표.전표종류 = ucb전표종류.Value
        m_전표.전표종류명 = ucb전표종류.Text
        m_전표.전표보조종류 = "1"
        ' Kept in step with m_전표 because setDialog외상잔액 reads m_str전표종류.
        m_str전표종류 = m_전표.전표종류

        ' Only in add mode are the previous-voucher, related-voucher and last-modified fields set
        ' to 0001-01-01, 0 and empty; in edit mode the values loaded by setDialogItems are kept.
        If m_str작업종류 = DbManager.cls작업종류.추가 Then
            '-- 최초입력값 --
            With m_전표
                .이전거래일자 = DateTime.Parse("0001-01-01")  '필수
                .이전전표번호 = 0
                .이전전표종류 = ""  '공백= 입고전표

                .관련일자 = DateTime.Parse("0001-01-01")  '필수
                .관련전표번호 = 0
                .관련전표종류 = ""  '공백 = 입고전표
            End With

            m_전표.최종수정일자 = DateTime.Parse("0001-01-01")  '필수
            m_전표.최종수정자 = ""
        End If

        '거래처코드
        m_전표.거래처코드 = cls공통.getsplitvalue(Trim(cb거래처코드.Text), 1)
        ' The combo text has the form "name=code", as set in setDialogItems, so index 1 is the
        ' code and index 0 is the name.
        m_전표.거래처명 = cls공통.getsplitvalue(Trim(cb거래처코드.Text), 0)

        m_전표.고객담당자 = cb영업담당자.Text

        '-- 매입/매출 계정명 --
        Select Case m_전표.전표종류
            ' 매입 posts to the 상품 account and 매출/AS선출고 to 상품매출; every other type gets an empty
            ' account.
            Case cls전표종류.매입
                m_전표.계정코드 = cls계정코드.상품 : m_전표.계정명 = "매입"

            Case cls전표종류.매출, cls전표종류.AS선출고
                m_전표.계정코드 = cls계정코드.상품매출 : m_전표.계정명 = "매출"

            Case Else
                m_전표.계정코드 = "" : m_전표.계정명 = ""
        End Select
        '-- 매입/매출 계정명 --

        m_전표.공급가액 = cls공통.checknull(Trim(ed공급가액.Text), "D")
        m_전표.부가세 = cls공통.checknull(Trim(ed부가세.Text), "D")
        ' The VAT rate comes from the global setting only when the box is checked; setDialogItems
        ' does the reverse and checks the box when the stored rate is nonzero.
        If chk부가세계산.Checked = True Then
            m_전표.부가세율 = g_작업환경.d부가세율
        Else
            m_전표.부가세율 = 0
        End If
        m_전표.합계금액 = cls공통.checknull(Trim(ed합계금액.Text), "D")
        m_전표.운반비 = cls공통.checknull(Trim(ed운반비.Text), "D")
        m_전표.외상금액 = cls공통.checknull(Trim(ed외상금액.Text), "D")
        m_전표.상대계정금액 = 0
        m_전표.현금금액 = cls공통.checknull(Trim(ed현금금액.Text), "D")
        m_전표.은행금액 = cls공통.checknull(Trim(ed은행금액.Text), "D")
        Dim strCols() As String
        ' These are cleared first so that text with fewer than three '=' parts leaves them empty,
        ' not stale; "번호=명=은행" splits into three parts, so UBound is 2 and all three fields are
        ' set.
        m_전표.계좌번호 = "" : m_전표.계좌명 = "" : m_전표.은행명 = ""
        Dim strval As String = Trim(cb계좌번호.Text)
        If strval <> "" Then
            strCols = strval.Split("="c)
            If UBound(strCols) >= 2 Then
                m_전표.계좌번호 = strCols(0)
                m_전표.계좌명 = strCols(1)
                m_전표.은행명 = strCols(2)
            End If
        End If

        m_전표.카드거래종류 = cls카드거래종류.거래

        m_전표.카드금액 = cls공통.checknull(Trim(ed카드금액.Text), "D")

        strval = Trim(cb카드번호.Text)
        ' The card text is split by the cls카드번호 helpers and uses the same four-part format written
        ' by 전표종류별_환경설정.
        m_전표.카드구분 = cls카드번호.get카드구분(strval)
        m_전표.카드번호 = cls카드번호.get카드번호(strval)
        m_전표.카드명 = cls카드번호.get카드명(strval)

        ' The rate is read back from the label that setDialogItems fills from the card record.
        m_전표.카드수수료율 = cls공통.checknull(lb카드수수료율.Text, "D")
        m_전표.카드수수료 = 0 '카드사 입금일자에 등록한다.
        m_전표.어음금액 = cls공통.checknull(Trim(ed어음금액.Text), "D")
        m_전표.어음번호 = Trim(ed어음번호.Text)
        m_전표.적요 = Trim(ed적요.Text)
        m_전표.비고 = Trim(ed비고.Text)
        '-- 추가필드예비 --
        m_전표.내부전달사항 = Trim(ed내부전달사항.Text)

        ' Set to "N" here whatever chk폐기여부 shows.
        m_전표.폐기여부 = "N"  '추가일 경우 'N'이고 폐기처리는 폐기시  'Y'로 사용.
    End Sub

    ''' <summary>
    ''' Fills ed외상잔액 and leaves it empty when the code is empty or the lookup fails; it always
    ''' returns True. With the net setting on, it shows 매입금잔액 - 매출금잔액, e.g. 300,000 - 100,000 =
    ''' 200,000. Otherwise a 매입 voucher shows 매출금잔액 and every other type shows 매입금잔액.
    ''' </summary>
    Private Function setDialog외상잔액(ByVal 거래처코드 As String) As Boolean
        Dim d실잔액 As Double
        Dim d매출금잔액 As Double
        Dim d매입금잔액 As Double
        Dim d표시금액 As Double
        Dim str외상잔액 As String = ""
        If 거래처코드 <> "" Then
            If m_거래처원장.get거래처외상잔액(거래처코드, d매출금잔액, d매입금잔액, d실잔액) Then
                If g_작업환경.거래처외상잔액_b상계후잔액표시여부 Then
                    d표시금액 = d매입금잔액 - d매출금잔액
                Else
                    Select Case m_str전표종류
                        Case cls전표종류.매입
                            d표시금액 = d매출금잔액
                        Case Else
                            d표시금액 = d매입금잔액
                    End Select
                End If
                str외상잔액 = cls작업환경.format_internal(d표시금액)
            End If
        End If

        ed외상잔액.Text = str외상잔액
        Return True
    End Function

    ''' <summary>
    ''' Appends "=balance원" to the label's current text, so the bank name must be set first; a
    ''' second call would append again.
    ''' </summary>
    Private Sub set계좌잔액(ByVal dt기준일자 As Date, ByVal str계좌번호 As String)
        Dim d잔액 As Double = 0
        m_계좌내역.get집계잔액(str계좌번호, dt기준일자, d잔액, True)
        lb은행명.Text &= "=" & cls작업환경.format_internal(d잔액) & "원"
    End Sub

    '전표번호를 기준으로 전표의 상세정보를 조회한 후 결과물을 Dialog에 보여준다. 
    '(m_전표)
    '조회에 성공하거나, 조회된 자료가 없는 경우(추가모드) True를, 오류가 발생된 경우 False를 반환
    Private Function setDialogItems() As Boolean
        Dim bReturnVal As Boolean = True
        ' A zero number resets the dialog, shows a message and returns False without any lookup.
        If m_전표.전표번호 = 0 Then
            resetDialogItems()
            MsgBox("2120-매입/매출전표: setDialogItems(): 전표번호가 지정되지 않았습니다.", MsgBoxStyle.Information)
            Return False
        End If


        Try
            ' get전표레코드 fills m_전표 from its own number; on False the controls are left unchanged.
            If m_전표.get전표레코드(m_전표) = False Then
                Return False
            End If

            '-- 매입세금계산서 조회여부 --
            If m_전표.전표종류 = cls전표종류.매입 Then
                ' For 매입 the flag becomes True when the invoice ledger has a record for this date
                ' and number; it is not set back to False here.
                Dim o매입계산서발행대장 = New cls계산서발행대장
                If o매입계산서발행대장.exist레코드BY전표번호(m_전표.거래일자, m_전표.전표번호) Then
                    m_전표.매입계산서등록여부 = True
                End If
            End If
            '-- 매입세금계산서 조회여부 --

            '-- Dialog Setting
            set제목()

            dt거래일자.Value = m_전표.거래일자
            ed전표번호.Text = m_전표.전표번호

            ucb전표종류.Text = m_전표.전표종류명
            ucb전표종류.Value = m_전표.전표종류

            cb거래처코드.Text = m_전표.거래처명 & "=" & m_전표.거래처코드
            m_str전표종류 = m_전표.전표종류

            setDialog외상잔액(m_전표.거래처코드)

            If m_전표.부가세율 <> 0 Then
                chk부가세계산.Checked = True
            Else
                chk부가세계산.Checked = False
            End If

            ' Columns 13 and 14 hold the supply price and VAT, and they are hidden while VAT is
            ' off; ed부가세 becomes read-only in that case.
            With spread매입매출장.ActiveSheet
                '부가세계산 유무에 따른 공급가와 부가세 컬럼 visible 여부
                .Columns(13).Visible = chk부가세계산.Checked  '공급가
                .Columns(14).Visible = chk부가세계산.Checked  '부가세
            End With
            ed부가세.ReadOnly = (chk부가세계산.Checked = False)

            ed공급가액.Text = cls작업환경.format_internal(m_전표.공급가액)
            ed부가세.Text = cls작업환경.format_internal(m_전표.부가세)
            ed합계금액.Text = cls작업환경.format_internal(m_전표.합계금액)
            ed운반비.Text = cls작업환경.format_internal(m_전표.운반비)
            ed외상금액.Text = cls작업환경.format_internal(m_전표.외상금액)
            ed현금금액.Text = cls작업환경.format_internal(m_전표.현금금액)
            ed은행금액.Text = cls작업환경.format_internal(m_전표.은행금액)
            ' Bank fields are shown only when the amount is nonzero and an account is stored, and
            ' set계좌잔액 runs after lb은행명 is set because it appends to that label.
            If m_전표.은행금액 <> 0 And m_전표.계좌번호 <> "" Then
                cb계좌번호.Text = m_전표.계좌번호 & "=" & m_전표.계좌명 & "=" & m_전표.은행명
                lb은행명.Text = m_전표.은행명
                set계좌잔액(m_전표.거래일자, m_전표.계좌번호)
            Else
                cb계좌번호.Text = "" : lb은행명.Text = ""
            End If
            ' The card record is looked up by division and number to get the fee rate for
            ' lb카드수수료율, which getDialogItems later reads back.
            m_신용카드.카드구분 = m_전표.카드구분
            m_신용카드.카드번호 = m_전표.카드번호
            m_신용카드.get신용카드레코드()
            ed카드금액.Text = cls작업환경.format_internal(m_전표.카드금액)
            If m_전표.카드번호 <> "" Then
                cb카드번호.Text = m_전표.카드구분 & "=" & m_전표.카드번호 & "=" & m_전표.카드명 & "=" & m_전표.카드은행명
                lb카드은행명.Text = m_전표.카드은행명
                lb카드수수료율.Text = m_신용카드.카드수수료율
            Else
                cb카드번호.Text = "" : lb카드은행명.Text = "" : lb카드수수료율.Text = ""
            End If
            ed어음금액.Text = cls작업환경.format_internal(m_전표.어음금액)
            ed어음번호.Text = m_전표.어음번호
            ed적요.Text = m_전표.적요
            ed비고.Text = m_전표.비고

            '-- 추가필드예비 --
            ed내부전달사항.Text = m_전표.내부전달사항

            '-- 폐기여부 --
            chk폐기여부.Checked = False
            If m_전표.폐기여부 = "Y" Then
                chk폐기여부.Checked = True
            End If

            '-- 담당자가 공백인 경우 Default담당자 선택
            If m_전표.고객담당자 = "" Then
                ' The default person is also written into m_전표, so a later getDialogItems stores
                ' it.
                m_전표.고객담당자 = m_str고객담당자
            End If
            cb영업담당자.Text = m_전표.고객담당자

            chk매입세금계산서수령여부.Checked = m_전표.매입계산서등록여부
            '-- Dialog Setting

        Catch exp As Exception
            ' Any exception shows its full text and returns False, and controls filled before the
            ' error keep their new values.
            bReturnVal = False
            MsgBox(exp.ToString, MsgBoxStyle.Critical)
        End Try

        Return bReturnVal
    End Function

    Private Sub enableDialogItems(ByVal bVal As Boolean)
        Try

            btn저장후계속.Enabled = bVal : btn저장후닫기.Enabled = bVal

        Catch exp As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try
    End Sub

    '전표종류별 입력란의 활성화 설정
    Private Sub enableDialogItems2(ByVal bVal As Boolean)
        ' The account and card combos are only enabled or disabled, while the amount boxes also
        ' switch ReadOnly; the bill amount stays read-only even when bVal is True.
        ed운반비.Enabled = bVal : ed외상금액.Enabled = bVal : ed현금금액.Enabled = bVal : ed은행금액.Enabled = bVal
        cb계좌번호.Enabled = bVal : ed카드금액.Enabled = bVal : cb카드번호.Enabled = bVal : ed어음금액.Enabled = bVal
        ed운반비.ReadOnly = Not bVal : ed외상금액.ReadOnly = Not bVal : ed현금금액.ReadOnly = Not bVal : ed은행금액.ReadOnly = Not bVal
        ed카드금액.ReadOnly = Not bVal : ed어음금액.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Reads one sheet row into m_매입매출장. The columns are 1 class, 2 maker, 3 model, 4 code, 5 name,
    ''' 6 spec, 7 unit, 8 stock, 9 purchase price, 10 qty, 11 unit price, 13 supply, 14 VAT and 15
    ''' total. An empty sheet returns False. A blank code clears 상품코드 and returns True, so the
    ''' caller can skip the row.
    ''' </summary>
    Private Function getValueRowSpread매입매출장(ByVal row As Integer) As Boolean
        Try
            With spread매입매출장.ActiveSheet
                If .RowCount <= 0 Then
                    Return False
                End If
                If Trim(.Cells(row, 4).Text) = "" Then
                    m_매입매출장.상품코드 = ""
                    Return True
                End If

                '-- 상품코드 --
                m_매입매출장.상품코드 = .Cells(row, 4).Text

                '-- 상품분류명 --
                m_매입매출장.상품마스터.상품코드 = m_매입매출장.상품코드
                '-- 2006년 3월 신규 상품정보 추가
                m_매입매출장.상품마스터.상품분류코드 = "" : m_매입매출장.상품마스터.상품분류명 = .Cells(row, 1).Text
                m_매입매출장.상품마스터.상품제조사 = .Cells(row, 2).Text
                m_매입매출장.상품마스터.상품모델명 = .Cells(row, 3).Text
                m_매입매출장.상품마스터.상품명 = .Cells(row, 5).Text
                m_매입매출장.상품마스터.상품규격 = .Cells(row, 6).Text
                m_매입매출장.상품마스터.상품단위 = .Cells(row, 7).Text
                m_매입매출장.상품마스터.매입가격 = .Cells(row, 9).Text
                '-- 현재고 --
                cls상품마스터.상품현재고.상품현재고 = .Cells(row, 8).Text
                ' Blank or bad numeric cells are passed through checknull with "D" before they are
                ' stored.
                m_매입매출장.수량 = cls공통.checknull(.Cells(row, 10).Text, "D")
                m_매입매출장.단가 = cls공통.checknull(.Cells(row, 11).Text, "D")
                m_매입매출장.공급가 = cls공통.checknull(.Cells(row, 13).Text, "D")
                m_매입매출장.부가세 = cls공통.checknull(.Cells(row, 14).Text, "D")
                m_매입매출장.합계금액 = cls공통.checknull(.Cells(row, 15).Text, "D")
            End With

        Catch exp As Exception
            ' Errors, including a row index outside the sheet, are shown and give False.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
            Return False
        End Try

        Return True
    End Function

    Private Sub assign신규전표번호()
        ' When both single-account and single-card settings are on, add mode sets the number to 0
        ' and edit mode keeps it. Otherwise a new number is fetched, and a failure throws.
        If (g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용) Then
            If m_str작업종류 = DbManager.cls작업종류.추가 Then
                m_전표.전표번호 = 0
            End If
        Else
            If set신규전표번호() = False Then
                Throw New Exception("전표번호를 구하지 못했습니다. 다시 시도하여 주십시오.")
            End If
        End If

        dis전표번호()
    End Sub

    Private Function set신규전표번호() As Boolean
        ' A new number is requested for this screen and transaction date, and a result of 0 counts
        ' as failure.
        m_전표.전표번호 = cls전표.get신규전표번호(ScreenId, m_전표.거래일자)
        If m_전표.전표번호 = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub dis전표번호()
        ed전표번호.Text = m_전표.전표번호
    End Sub

    Private Sub setToolTips()
        ' Form and toolbar tooltips both follow chk툴팁표시; the tool keys must match the keys defined
        ' in ToolbarsManager.
        ToolTip1.Active = chk툴팁표시.Checked

        ToolbarsManager.ShowToolTips = chk툴팁표시.Checked
        ToolbarsManager.Tools("수정전전표").SharedProps.ToolTipText = "수정되기 이전의 전표를 조회합니다."
        ToolbarsManager.Tools("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        ToolbarsManager.Tools("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
        ToolbarsManager.Tools("저장후명세서출력").SharedProps.ToolTipText = "전표를 저장한 후 거래명세서를 인쇄합니다."
        ToolbarsManager.Tools("저장후닫기").SharedProps.ToolTipText = "전표를 저장한 후 이 화면을 닫습니다."
        ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = "현재작업을 취소하고 이 화면을 종료합니다."

        ToolTip1.SetToolTip(cb거래처코드, "거래처를 선택하십시오." & vbCrLf & _
                                      "거래처명을 입력하고 엔터키를 누르면 검색된 거래처가 표시됩니다." & vbCrLf & _
                                      "검색된 거래처가 1개이면 자동선택됩니다.")
        ToolTip1.SetToolTip(ucb전표종류, "전표종류를 선택하십시오." & vbCrLf & _
                                      vbCrLf & _
                                      "매입=매입자료를 입력합니다." & vbCrLf & _
                                      "매출=매출자료를 입력합니다." & vbCrLf & _
                                      "재고조정=품목의 재고수량을 조정하기 위해 사용됩니다." & vbCrLf & _
                                      "  재고조정은 입고 기준이며 재고수량에 더하려면 +수량 빼려면 -수량을 입력합니다." & vbCrLf & _
                                      "AS선출고=A/S 상품이 입고되기 전에 고객에게 신규 상품을 외상으로 출고하는 경우에 사용합니다." & vbCrLf & _
                                      "  AS선출고된 상품이 A/S상품과 교체될 경우에는 AS선출고된 상품은 AS선출고 -수량으로 반입" & vbCrLf & _
                                      "  처리하고 기존 상품은 신규 매출전표를 사용하여 반입처리(-수량) 및 신규 매출(+수량)로" & vbCrLf & _
                                      "  처리합니다." & vbCrLf & _
                                      "데모수탁=데모용으로 전시할 상품이 입고된 경우에 사용합니다." & vbCrLf & _
                                      "판매수탁=판매 목적으로 상품을 수탁받은 경우에 사용합니다." & vbCrLf & _
                                      "데모위탁=데모용 상품을 거래처에 위탁할 경우에 사용합니다." & vbCrLf & _
                                      "판매위탁=판매 목적으로 상품을 거래처에 위탁할 경우에 사용합니다.")
        ToolTip1.SetToolTip(ed운반비, "운반비를 별도 계정으로 처리하려면 이 항목에 운반비를 입력하십시오." & vbCrLf & _
                                      "매출거래인 경우 매출액과는 별도로 고객으로 부터 운반비를 받은 경우에" & vbCrLf & _
                                      "이곳에 입력합니다. 고객으로부터 받은 운반비는 예수금으로 처리됩니다." & vbCrLf & _
                                      "주의!  운반비를 당사가 지불한 경우 이곳에 운반비를 입력하지 않습니다." & vbCrLf & _
                                      "       그런 경우엔 출금전표에서 운반비 계정으로 별도 처리해야 합니다.")
        ToolTip1.SetToolTip(ed외상금액, "외상금액을 입력합니다.")
        ToolTip1.SetToolTip(ed현금금액, "현금으로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(ed은행금액, "은행계좌로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(ed카드금액, "신용카드로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(ed어음금액, "어음으로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(cb계좌번호, "결제된(한) 은행계좌를 선택합니다.")
        ToolTip1.SetToolTip(cb카드번호, "결제된(한) 신용카드를 선택합니다.")
        ToolTip1.SetToolTip(ed외상잔액, "선택한 거래처의 외상잔액입니다." & vbCrLf & _
                                      "+ 잔액이면 받을 금액이고 - 잔액이면 갚아야 할 금액입니다.")
        ToolTip1.SetToolTip(chk상계후잔액, "외상잔액의 표시방법 입니다." & vbCrLf & _
                                      "이것을 체크하면 [외상잔액 = 외상매출금잔액 - 외상매입금잔액]이 표시됩니다.")
        ToolTip1.SetToolTip(chk부가세계산, "부가세포함 여부입니다." & vbCrLf & _
                                      "부가세포함 하여 계산하려면 체크하십시오.")
        ToolTip1.SetToolTip(chk거래처최근단가사용, "단가에 거래처의 최근거래 단가를 사용합니다." & vbCrLf & _
                                      "체크하지 않으면 상품정보에 등록된 단가를 사용합니다.")
        ToolTip1.SetToolTip(chk손익금액, "품목별로 매출손익을 표시합니다.")
        ToolTip1.SetToolTip(llb거래처, "거래처의 최근 거래내역을 조회합니다.")
        ToolTip1.SetToolTip(llb외상잔액, "거래처 원장을 조회합니다.")
        ToolTip1.SetToolTip(btn저장후계속, "전표를 저장한 후 전표입력 작업을 계속합니다.")
        ToolTip1.SetToolTip(btn저장후닫기, "전표를 저장한 후 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(btn취소, "현재작업을 취소하고 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(spread매입매출장, "입력모드 전환: 문자를 직접입력하거나 <F2>키를 누르면 입력모드로 전환됩니다.")
        ToolTip1.SetToolTip(ed내부전달사항, "사내용 전달사항을 입력합니다." & vbCrLf & _
                                      "줄바꿈은 '\n'를 사용합니다.")

        ToolTip1.SetToolTip(chk매입세금계산서수령여부, "매입처로 부터 매입 세금계산서를 수령한 경우 체크합니다." & vbCrLf & _
                                      "이것을 체크하면 매입 세금계산서가 자동 등록됩니다." & vbCrLf & _
                                      "등록된 매입 세금계산서는 [5210-세금계산서 발행내역]에서 조회할 수 있습니다.")
    End Sub

#End Region

End Class
