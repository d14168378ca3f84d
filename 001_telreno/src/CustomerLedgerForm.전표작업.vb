' Code-behind for a customer ledger screen: on start it checks permissions, loads saved options
' and shows current receivable and payable balances for the chosen customer. The selected grid row
' is copied into m_cls거래처원장, and its voucher kind decides whether the cash voucher form or the
' sales/purchase voucher form opens, for viewing or for editing. Toolbar tools are enabled from
' the user's rights, and every process routine first checks that its tool is enabled. The form
' also exports the grid to an Excel file. It sets up the print document's handlers and resets the
' page state when each print job begins.
Option Explicit On

Partial Public Class CustomerLedgerForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when totals load and display. If get현잔액집계 fails, Exit Try skips the
    ''' Return, so the function returns its default False. On an exception it shows a message and
    ''' also returns False.
    ''' </summary>
    Private Function display잔액() As Boolean
        Try
            Call get검색조건()
            m_cls거래처원장.거래처코드 = m_cls검색조건.거래처코드
            If m_cls거래처원장.get현잔액집계 = False Then Exit Try

            With m_cls거래처원장
                ' Receivable balances are debit minus credit. Payables are credit minus debit, so
                ' that each balance is positive when money is owed.
                m_외상잔액.외상매출잔액 = .외상매출차변 - .외상매출대변
                m_외상잔액.카드외상매출잔액 = .카드외상매출차변 - .카드외상매출대변

                m_외상잔액.외상매입잔액 = .외상매입대변 - .외상매입차변

            End With

            lb외상매출잔액.Text = cls작업환경.format_internal(m_외상잔액.외상매출잔액)
            lb카드외상매출잔액.Text = cls작업환경.format_internal(m_외상잔액.카드외상매출잔액)
            lb외상매입잔액.Text = cls작업환경.format_internal(m_외상잔액.외상매입잔액)

            ' The net balance leaves out the card receivable. For example, sales debit 500 and
            ' credit 200 give 300, and payables credit 150 and debit 50 give 100, so the label
            ' shows 200.
            lb외상잔액.Text = cls작업환경.format_internal(m_외상잔액.외상매출잔액 - m_외상잔액.외상매입잔액)
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function


    ''' <summary>
    ''' Copies the given grid row into m_cls거래처원장. On error it shows a message box and clears the
    ''' voucher number, so call전표작업 opens nothing for the row.
    ''' </summary>
    Private Sub getValueSpread거래처원장(ByVal row As Integer)

        Try
            Dim var_str() As String


            ' The customer box holds several parts: part 1 is taken as the code and part 0 as the
            ' name.
            m_cls거래처원장.거래처코드 = cls공통.getsplitvalue(Trim(ed거래처명.Text), 1)
            m_cls거래처원장.거래처명 = cls공통.getsplitvalue(Trim(ed거래처명.Text), 0)

            Dim str거래일자 As String
            ' Column 0 holds the date. A blank cell gives DateTime's minimum date rather than
            ' failing the parse.
            str거래일자 = cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 0), "S")
            If str거래일자 <> "" Then
                m_cls거래처원장.거래일자 = Date.Parse(str거래일자)
            Else
                m_cls거래처원장.거래일자 = Date.Parse("0001-01-01")
            End If

            ' A row with no voucher number yields 0, which call전표작업 treats as "open nothing".
            m_cls거래처원장.전표번호 = CInt(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 1), "N"))

            ' Column 3 holds the kind as "name=code". For "A=B" the name is A and the code is B.
            ' Text without '=' leaves both fields blank.
            var_str = cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 3), "S").Split("="c)

            m_cls거래처원장.전표종류 = ""
            m_cls거래처원장.전표종류명 = ""
            If UBound(var_str) >= 1 Then
                m_cls거래처원장.전표종류 = var_str(1)
                m_cls거래처원장.전표종류명 = var_str(0)
            End If

            m_cls거래처원장.적요 = cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 4), "S")
            m_cls거래처원장.매입금액 = CDbl(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 9), "D"))

            m_cls거래처원장.외상매출차변 = CDbl(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 12), "D"))
            m_cls거래처원장.외상매출대변 = CDbl(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 13), "D"))

            m_cls거래처원장.카드외상매출차변 = CDbl(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 15), "D"))
            m_cls거래처원장.카드외상매출대변 = CDbl(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 16), "D"))

            ' Payable columns are 18 for debit and 19 for credit, although the credit column is
            ' read first.
            m_cls거래처원장.외상매입대변 = CDbl(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 19), "D"))
            m_cls거래처원장.외상매입차변 = CDbl(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 18), "D"))

            m_cls거래처원장.ID = CInt(cls공통.checknull(spread거래처원장.ActiveSheet.GetValue(row, 24), "N"))
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            m_cls거래처원장.전표번호 = 0
        End Try
    End Sub


    Private Sub setToolTips()
        With ToolTip1
            .SetToolTip(ed거래처명, "검색할 문자를 입력하고 엔터키를 눌러" & vbCrLf & _
                                    "거래처를 검색합니다.")
            .SetToolTip(dt시작일자, "검색할 기간의 시작일자입니다.")
            .SetToolTip(dt종료일자, "검색할 기간의 종료일자입니다.")
            .SetToolTip(ed검색어, "검색할 문자를 입력하고 엔터키를 눌러" & vbCrLf & _
                                        "자료를 검색합니다.")
            .SetToolTip(chk외상매출, "외상매출금의 발생 및 입금액 표시 여부를 지정합니다.")
            .SetToolTip(chk카드외상매출, "카드외상매출금의 발생 및 입금액 표시 여부를 지정합니다.")
            .SetToolTip(chk외상매입, "외상매입금의 발생 및 입금액 표시 여부를 지정합니다.")
            .SetToolTip(chk잔액분리인쇄, "인쇄작업 시 외상매출금잔액과 외상매입금잔액을" & vbCrLf & _
                                           "분리하여 인쇄합니다." & vbCrLf & _
                                           "이 항목을 체크하지 않으면 거래별 외상매출금 및" & vbCrLf & _
                                           "외상매입금 발생/입금액이 인쇄됩니다.")
        End With
    End Sub

    ''' <summary>
    ''' Toggles only the four permission-controlled tools. The invoice-history tool is left alone.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)

        ToolbarsManager.Tools("전표조회").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("전표수정").SharedProps.Enabled = bVal

        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Starts with every tool disabled, then enables each one for the matching right, and 모든권한
    ''' turns all four on. If the rights record is missing or the user has a deny right, an
    ''' exception is thrown; neither initFirst nor initForms catches it.
    ''' </summary>
    Private Sub setAuthority()

        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 Then
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have수정권한 Then
                        ToolbarsManager.Tools("전표수정").SharedProps.Enabled = True
                    End If
                    If .have조회권한 Then
                        ToolbarsManager.Tools("전표조회").SharedProps.Enabled = True
                    End If
                    If .have인쇄권한 Then
                        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                    End If

                    If .have모든권한 Then
                        enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' The caption comes out as "5310-거래처원장 - (name - phone)".
    ''' </summary>
    Private Sub set제목(ByVal str거래처명 As String, _
                        ByVal str전화 As String)
        Me.Text = "5310-거래처원장" & " - " _
                & "(" & str거래처명 & " - " & str전화 & ")"
    End Sub

    ''' <summary>
    ''' Defaults differ per option. 품목, 제조사, 누계 and 총액 are checked when the stored value is blank or
    ''' "true". 잔액분리 and 카드매출입금 are checked only on "true". 일계 and 월계 are checked unless the value
    ''' is "false". saveFormConfig writes CStr of a Boolean ("True"/"False"), which ToLower matches.
    ''' </summary>
    Private Sub loadFormConfig()

        Dim str조회제한 As String

        chk품목포함.Checked = False
        str조회제한 = cls환경설정.getConfigString만상폴더("품목포함여부", cls공통.getScrId(ScreenId))
        If Trim(str조회제한) = "" Or Trim(str조회제한).ToLower = "true" Then
            chk품목포함.Checked = True
        End If

        chk제조사포함.Checked = False
        str조회제한 = cls환경설정.getConfigString만상폴더("제조사포함여부", cls공통.getScrId(ScreenId))
        If Trim(str조회제한) = "" Or Trim(str조회제한).ToLower = "true" Then
            chk제조사포함.Checked = True
        End If


        chk누계인쇄.Checked = False
        str조회제한 = cls환경설정.getConfigString만상폴더("누계인쇄여부", cls공통.getScrId(ScreenId))
        If Trim(str조회제한) = "" Or Trim(str조회제한).ToLower = "true" Then
            chk누계인쇄.Checked = True
        End If

        chk총액인쇄.Checked = False
        str조회제한 = cls환경설정.getConfigString만상폴더("총액인쇄여부", cls공통.getScrId(ScreenId))
        If Trim(str조회제한) = "" Or Trim(str조회제한).ToLower = "true" Then
            chk총액인쇄.Checked = True
        End If

        chk잔액분리인쇄.Checked = False
        str조회제한 = cls환경설정.getConfigString만상폴더("잔액분리인쇄여부", cls공통.getScrId(ScreenId))
        If Trim(str조회제한).ToLower = "true" Then
            chk잔액분리인쇄.Checked = True
        End If

        chk일계표시.Checked = True
        str조회제한 = cls환경설정.getConfigString만상폴더("일계표시여부", cls공통.getScrId(ScreenId))
        If Trim(str조회제한).ToLower = "false" Then
            chk일계표시.Checked = False
        End If

        chk월계표시.Checked = True
        str조회제한 = cls환경설정.getConfigString만상폴더("월계표시여부", cls공통.getScrId(ScreenId))
        If Trim(str조회제한).ToLower = "false" Then
            chk월계표시.Checked = False
        End If

        chk카드매출입금표시.Checked = False
        str조회제한 = cls환경설정.getConfigString만상폴더("카드매출입금표시", cls공통.getScrId(ScreenId))
        If Trim(str조회제한).ToLower = "true" Then
            chk카드매출입금표시.Checked = True
        End If

        ' The advanced panel follows chk고급조건, which is neither loaded nor saved here.
        pnl고급조건.Visible = chk고급조건.Checked
    End Sub

    Private Sub saveFormConfig()

        cls환경설정.setConfigString만상폴더("품목포함여부", CStr(chk품목포함.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("제조사포함여부", CStr(chk제조사포함.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("누계인쇄여부", CStr(chk누계인쇄.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("총액인쇄여부", CStr(chk총액인쇄.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("잔액분리인쇄여부", CStr(chk잔액분리인쇄.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("일계표시여부", CStr(chk일계표시.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("월계표시여부", CStr(chk월계표시.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("카드매출입금표시", CStr(chk카드매출입금표시.Checked), cls공통.getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' setAuthority runs before the colours and options are set, so a permission failure stops
    ''' setup at that point.
    ''' </summary>
    Private Sub initFirst()
        Me.Text = ScreenId

        Call setAuthority()
        Call setToolTips()

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl고급조건.BackColor = g_작업환경.검색조건_배경색상

        Call loadFormConfig()

        ed기본여신한도일수.Enabled = chk기본여신한도일수.Checked

    End Sub

    ''' <summary>
    ''' Call this once per form instance: every call adds another copy of each print handler.
    ''' </summary>
    Private Sub initFirst1()
        With UltraPrintDocument1
            '// BeginPrint는 인쇄가 시작될때 한번만 발생, PrintPage는 페이지마다 계속 발생, EndPrint은 마지막에 발생
            AddHandler .BeginPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf pd1_BeginPrint)
            AddHandler .EndPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf pd1_EndPrint)
            AddHandler .PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf pd1_PrintPage)

            '// 이벤트 동작 순서는  BeginPrint -> QueryPageSetting -> PrintPage -> QueryPageSetting -> PrintPage ..... > EndPrint
            AddHandler .QueryPageSettings, New System.Drawing.Printing.QueryPageSettingsEventHandler(AddressOf pd1_QueryPageSettings)
        End With
    End Sub


    ''' <summary>
    ''' initForms is set True before the grid is set up, then overwritten by initDialogItems and
    ''' display잔액. Setup stops at the first one that returns False.
    ''' </summary>
    Public Function initForms() As Boolean
        Call initFirst()

        Call initFirst1()

        initForms = True
        Call initspread거래처원장()
        initForms = initDialogItems()
        If initForms = False Then Exit Function

        initForms = display잔액()
        If initForms = False Then Exit Function

    End Function

    Private Sub setValueDialogItems(ByVal 거래처원장 As cls거래처원장)
        ed적요.Text = 거래처원장.적요
    End Sub

    ''' <summary>
    ''' Chooses the voucher form from the kind code of the active row. With b수정전전표 the date, number
    ''' and kind come from grid columns 22, 2 and 23 instead of the fields read into m_cls거래처원장. An
    ''' unknown kind throws to the calling process routine.
    ''' </summary>
    Private Sub call전표작업(ByVal str작업종류 As String, _
                             Optional ByVal b수정전전표 As Boolean = False)

        Dim frm입출금 As CashVoucherForm
        Dim frm매입매출 As SalesPurchaseVoucherForm
        Dim row As Integer
        Dim str전표종류 As String


        With spread거래처원장.ActiveSheet
            If .RowCount <= 0 Then
                Exit Sub
            End If

            row = .ActiveRowIndex

            Call getValueSpread거래처원장(row)
        End With

        ' A zero number comes either from a row without a voucher or from a failed read in
        ' getValueSpread거래처원장.
        If m_cls거래처원장.전표번호 = 0 Then Exit Sub

        str전표종류 = m_cls거래처원장.전표종류

        If (str전표종류 = cls전표종류.입금 OrElse _
            str전표종류 = cls전표종류.출금) Then

            frm입출금 = New CashVoucherForm
            frm입출금.Text = "2110-입출금전표 " & str작업종류

            If b수정전전표 Then
                With spread거래처원장.ActiveSheet
                    frm입출금.m_거래일자 = Date.Parse(.Cells(row, 22).Text)
                    frm입출금.m_전표번호 = CInt(cls공통.checknull(.Cells(row, 2).Text, "N"))
                    frm입출금.m_str전표종류 = Trim(.Cells(row, 23).Text)
                End With
            Else
                frm입출금.m_거래일자 = m_cls거래처원장.거래일자
                frm입출금.m_전표번호 = m_cls거래처원장.전표번호
                frm입출금.m_str전표종류 = m_cls거래처원장.전표종류
            End If

            frm입출금.m_str작업종류 = str작업종류
            frm입출금.m_strCallerID = cls공통.getScrId(ScreenId)
            ' ShowDialog blocks until the voucher form closes, so Dispose runs only after the user
            ' is done with it.
            frm입출금.ShowDialog()
            frm입출금.Dispose()


        ElseIf (str전표종류 = cls전표종류.매입 OrElse
                str전표종류 = cls전표종류.매출 OrElse
                str전표종류 = cls전표종류.재고조정 OrElse
                str전표종류 = cls전표종류.AS선출고 OrElse
                str전표종류 = cls전표종류.데모수탁 OrElse
                str전표종류 = cls전표종류.데모위탁 OrElse
                str전표종류 = cls전표종류.판매수탁 OrElse
                str전표종류 = cls전표종류.판매위탁) Then

            frm매입매출 = New SalesPurchaseVoucherForm
            frm매입매출.Text = "2120-매입/매출전표 " & str작업종류

            If b수정전전표 Then
                With spread거래처원장.ActiveSheet
                    frm매입매출.m_거래일자 = Date.Parse(.Cells(row, 22).Text)
                    frm매입매출.m_전표번호 = CInt(cls공통.checknull(.Cells(row, 2).Text, "N"))
                    frm매입매출.m_str전표종류 = Trim(.Cells(row, 23).Text)
                End With
            Else
                frm매입매출.m_거래일자 = m_cls거래처원장.거래일자
                frm매입매출.m_전표번호 = m_cls거래처원장.전표번호
                frm매입매출.m_str전표종류 = m_cls거래처원장.전표종류
            End If

            frm매입매출.m_str작업종류 = str작업종류
            frm매입매출.m_strCallerID = cls공통.getScrId(ScreenId)
            frm매입매출.ShowDialog()
            frm매입매출.Dispose()

        ElseIf (str전표종류 = cls전표종류.대체 OrElse
                str전표종류 = cls전표종류.AS입고 OrElse
                str전표종류 = cls전표종류.AS출고 OrElse
                str전표종류 = cls전표종류.AS교체) Then
        Else
            Throw New Exception("'" & m_cls거래처원장.전표종류 & "' 는 알수 없는 전표종류입니다.")
        End If

    End Sub

    ''' <summary>
    ''' Checking the tool's Enabled state applies the rights that setAuthority set, whichever way
    ''' this routine was reached.
    ''' </summary>
    Private Sub process전표조회()
        Try
            If ToolbarsManager.Tools("전표조회").SharedProps.Enabled = False Then
                Exit Sub
            End If

            Call call전표작업(DbManager.cls작업종류.조회)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process전표수정()
        Try
            If ToolbarsManager.Tools("전표수정").SharedProps.Enabled = False Then
                Exit Sub
            End If

            Call call전표작업(DbManager.cls작업종류.수정)

            ' process검색 runs after the modal dialog closes, even if the voucher was not changed.
            Call process검색()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Column 2 must hold a nonzero number here, so rows without a pre-edit voucher open nothing;
    ''' the call then reads its values from columns 22, 2 and 23.
    ''' </summary>
    Private Sub process수정전전표조회()
        Try
            If ToolbarsManager.Tools("전표조회").SharedProps.Enabled = False Then
                Exit Sub
            End If

            With spread거래처원장.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If

                If CInt(cls공통.checknull(.Cells(.ActiveRowIndex, 2).Text, "N")) = 0 Then
                    Exit Sub
                End If
            End With

            Call call전표작업(DbManager.cls작업종류.조회, True)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process이익()
        Exit Sub

    End Sub

    Private Sub process부가세()

    End Sub

    ''' <summary>
    ''' The dialog is shown modeless and gets part 0 of the customer box as its search text. Nothing
    ''' disposes it here.
    ''' </summary>
    Private Sub process계산서발행내역()
        Dim f As Dialog5210Form
        Try
            If ToolbarsManager.Tools("계산서발행내역").SharedProps.Enabled = False Then
                Exit Sub
            End If

            f = New Dialog5210Form
            f.m_strCallerID = cls공통.getScrId(ScreenId)
            f.m_str검색어 = cls공통.getsplitvalue(Trim(ed거래처명.Text), 0)
            f.Show()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process엑셀파일로저장()
        Dim str파일명 As String
        Dim str에러메세지 As String
        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Sub
            End If

            ' The message depends on whether the key is blank (never registered) or present but
            ' rejected.
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                If g_작업환경.인증키 = "" Then
                    str에러메세지 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    str에러메세지 = "잘못된 인증키입니다." & vbCrLf & _
                                    "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(str에러메세지)
            End If

            ' The name joins screen id, customer text and the short date before sanitising. The
            ' folder and separator are added outside safe파일명, so the '\' stays intact.
            str파일명 = cls작업환경.출력문서폴더 & "\" & safe파일명(ScreenId & "_" & ed거래처명.Text & "_" & Date.Now.ToShortDateString) & ".xls"

            Call spread거래처원장.SaveExcel(str파일명, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces every character that Path.GetInvalidFileNameChars lists with '_'. For example, a
    ''' date shown as "a/b" becomes "a_b".
    ''' </summary>
    Private Function safe파일명(ByVal str As String) As String
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars()
            str = str.Replace(c, "_"c)
        Next
        Return str
    End Function

    ''' <summary>
    ''' CInt rounds the converted value to the nearest integer, and halves go to the even neighbour.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CInt(cls작업환경.punit2mm(CSng(unit)))
    End Function
    ''' <summary>
    ''' Runs once per print job, so the page number, row pointer and margins start fresh each time.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With

        page_no = 1
        current_row = 0

        FSIZE_자료 = CSng(g_작업환경.일반보고서_자료글꼴_크기)
        ' The previous job's font is disposed before it is replaced, so only the latest one stays
        ' open.
        If font자료 IsNot Nothing Then font자료.Dispose()
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)


    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        Exit Sub
    End Sub

End Class
