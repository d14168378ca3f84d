' Runs the main form's startup: it prepares the title, DB server info, colours, tooltips and
' dialog items, checks environment variables, shared values and screen info, then opens one
' data-table object and works through a long chain of one-time schema and data patches before it
' loads the in-house board list. Each patch is gated by a Boolean flag on the global g_작업환경
' object. When the patch call returns True, the flag is set in memory and saved as "1" through
' cls환경설정.write공용변수값, so the patch is skipped on later starts. Most patch blocks catch their own
' exceptions so the chain keeps going. The board list is filled by copying the search controls
' into m_게시판, loading the spread, and showing the row count.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " CONSTANTS "

#End Region

#Region " ENUM "


#End Region

#Region " MEMBERS "

#End Region

#Region " INIT FORMS "

    ''' <summary>
    ''' Only the three early checks can make this return False, through Exit Function. Exit Function
    ''' leaves before any Return, so the function's own default value of False comes back. An
    ''' exception that escapes the inner blocks hides the progress dialog and is rethrown as a new
    ''' Exception that carries ex.ToString, so the caller gets the full text but not the original
    ''' exception type.
    ''' </summary>
    Private Function initForms() As Boolean
        Dim bRet As Boolean

        Try
            setProcessMsg("메인화면 요소 초기화 중...", False)
            setTitle()
            setDB서버정보()
            set배경색상()
            save상호()
            setTooltips()
            initDialogItems()

            setProcessMsg("환경변수 검사 중...", False)
            bRet = verify환경변수()
            If bRet = False Then Exit Function

            ' get공용환경값 is given g_작업환경 itself, and every patch flag tested below is read from that
            ' same object, so this call comes before any of them.
            bRet = g_작업환경.환경설정.get공용환경값(g_작업환경)
            If bRet = False Then Exit Function

            setProcessMsg("화면정보 검사 중...", False)
            bRet = verify화면정보()
            If bRet = False Then Exit Function

            setProcessMsg("기능 검사 및 업데이트 중...", False)
            cls공통.waitSeconds(0.1)

            ' One cls데이터테이블 instance, keyed by ScreenId, serves every DB.* patch below and is
            ' closed near the end. The other patches go through shared methods of their own
            ' classes instead.
            Dim DB As New cls데이터테이블(ScreenId)
            Try
                ' The MySQL connection is opened only when the DB kind is exactly "MYSQL". Any
                ' exception from opening is discarded and the patch chain continues.
                If g_작업환경.DB종류 = "MYSQL" Then
                    DB.openMySQL(ScreenId)
                End If
            Catch ex As Exception

            End Try

            ' Every patch block follows this pattern: it runs only while its flag is False, and on
            ' a True result it sets the flag and saves "1" under a key spelled the same as the
            ' flag. A False result or a caught exception leaves the flag False, so that patch is
            ' tried again on the next start.
            Try
                If g_작업환경.패치_상품일자별매입가격 = False Then
                    bRet = DB.alterTable상품일자별매입가격(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_상품일자별매입가격 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품일자별매입가격", "1")
                    End If
                End If
            Catch ex As Exception

            End Try


            Try
                If g_작업환경.패치_거래처여신한도 = False Then
                    ' This patch is a shared method on its own class, so it does not depend on the
                    ' DB object opened above.
                    bRet = cls거래처여신한도.create거래처여신한도(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_거래처여신한도 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_거래처여신한도", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                If g_작업환경.패치_사내게시판 = False Then
                    bRet = cls사내게시판.create사내게시판(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_사내게시판 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_사내게시판", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                If g_작업환경.패치_전표 = False Then
                    bRet = DB.alterTable전표(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_전표 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                If g_작업환경.패치_SALEBUY = False Then
                    ' The result is tested directly and not stored, so bRet keeps whatever value
                    ' the previous step left in it.
                    If DB.alterTableSaleBuy(ScreenId) = True Then
                        g_작업환경.패치_SALEBUY = True
                        cls환경설정.write공용변수값(ScreenId, "패치_SALEBUY", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                If g_작업환경.패치_SALEBUY2 = False Then
                    bRet = DB.alterTableSaleBuy2(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_SALEBUY2 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_SALEBUY2", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                If g_작업환경.패치_품목매출가격 = False Then
                    bRet = cls상품매출가격.createTable(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_품목매출가격 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_품목매출가격", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                If g_작업환경.패치_조립품정보 = False Then
                    bRet = cls조립품정보.createTable(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_조립품정보 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_조립품정보", "1")
                    End If
                End If
            Catch ex As Exception
                ' From here on, several catch blocks set bRet False, and only the value after the
                ' last of them matters at the assembly-feature check below.
                bRet = False
            End Try

            Try
                If g_작업환경.패치_조립품구성 = False Then
                    bRet = cls조립품구성.createTable(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_조립품구성 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_조립품구성", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            ' bRet is reset to True here, so it reflects only this 부품수량 step. The check below also
            ' looks for the 조립품정보 and 조립품구성 tables, so a failure in those steps still shows the
            ' warning (their flags stay False where the tables existed already).
            Try
                bRet = True
                If g_작업환경.패치_조립품정보_부품수량 = False Then
                    bRet = DB.alterTable조립품정보_부품수량(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_조립품정보_부품수량 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_조립품정보_부품수량", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try


            ' The warning appears when the 부품수량 step failed or when either assembly table is
            ' missing, checked with existTable against the table-name constants. For example, if
            ' the 조립품구성 table is absent, the warning appears even though bRet is True. The
            ' progress dialog is hidden while the modal box is up and shown again afterwards.
            If bRet = False OrElse Not cls자료관리.existTable(cls조립품정보.TBLNAME_조립품) OrElse Not cls자료관리.existTable(cls조립품구성.TBLNAME_조립품구성) Then
                _progressDialog.Visible = False
                MsgBox("조립품관련 기능 업데이트에 실패하여 조립품관련 기능을" & vbCrLf & _
                        "사용할 수 없습니다." & vbCrLf & vbCrLf & _
                        "만상을 다시 실행 한 후 같은 문제가 발생되면 만상 고객지원센터로" & vbCrLf & _
                        "연락 주시기 바랍니다.", MsgBoxStyle.Information)
                _progressDialog.Visible = True
            End If

            Try
                If g_작업환경.패치_계정과목_잡손실 = False Then
                    ' The account name is passed as the literal string shown, while the flag and
                    ' the saved key use the name 잡손실.
                    bRet = DB.add계정과목("잡실")
                    If bRet = True Then
                        g_작업환경.패치_계정과목_잡손실 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계정과목_잡손실", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                If g_작업환경.패치_은행추가 = False Then
                    ' The second argument is passed as False. Success is judged only by the
                    ' Boolean that is returned.
                    bRet = DB.기본은행정보복사(ScreenId, False)
                    If bRet = True Then
                        g_작업환경.패치_은행추가 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_은행추가", "1")
                    End If
                End If
            Catch ex As Exception

            End Try

            ' The prompt appears while either field-type flag is still False. If the user answers
            ' No, neither alteration runs and both flags stay False, so the same prompt comes back
            ' on every start until it is accepted.
            If g_작업환경.패치_필드타입변경_단가금액 = False Or g_작업환경.패치_필드타입변경_수량 = False Then
                _progressDialog.Visible = False
                If MsgBox("% 업데이트 작업 알림 %" & vbCrLf & vbCrLf & _
                   "지금 수행할 작업은 소수점 관련기능 업데이트 작업니다." & vbCrLf & vbCrLf & _
                   "이 작업은 자료의 양에 따라 시간이 많이 소요될 수 있으므로" & vbCrLf & _
                   "다른 사람이 만상을 사용하기 전에 수행하는 것이 좋습니다." & vbCrLf & vbCrLf & _
                   "지금 이 작업을 수행하지 않더라도 추 후에 반드시 수행해야만" & vbCrLf & _
                   "수량, 단가 및 금액 항목에서 소수점 표기가 가능합니다." & vbCrLf & vbCrLf & _
                   "지금 이 작업을 수행하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then

                    _progressDialog.setMsg("소수점 관련기능 업데이트 중...", False, False)
                    _progressDialog.Visible = True
                    ' DoEvents lets the new message and the dialog paint before the alterations,
                    ' which the prompt itself says may take a long time on large data.
                    Windows.Forms.Application.DoEvents()

                    Try
                        ' Each alteration has its own Try, so a failure in the price and amount
                        ' change does not stop the quantity change from being attempted.
                        If g_작업환경.패치_필드타입변경_단가금액 = False Then
                            bRet = DB.alterTable단가금액(ScreenId)
                            If bRet = True Then
                                g_작업환경.패치_필드타입변경_단가금액 = True
                                cls환경설정.write공용변수값(ScreenId, "패치_필드타입변경_단가금액", "1")
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If g_작업환경.패치_필드타입변경_수량 = False Then
                            bRet = DB.alterTable수량(ScreenId)
                            If bRet = True Then
                                g_작업환경.패치_필드타입변경_수량 = True
                                cls환경설정.write공용변수값(ScreenId, "패치_필드타입변경_수량", "1")
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
                ' The dialog is shown again whether the answer was Yes or No.
                _progressDialog.Visible = True
            End If

            Try
                If g_작업환경.패치_고객담당자 = False Then
                    bRet = DB.alterTable고객담당자(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_고객담당자 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_고객담당자", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_디어몰테이블2 = False Then
                    ' Eight tables are created in a fixed order. The first False leaves the Try
                    ' without setting the flag, so on the next start the whole group runs again
                    ' from the first table.
                    bRet = cls디어몰상점.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    bRet = cls디어몰매출주문서.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    bRet = cls디어몰매출주문상품.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    bRet = cls디어몰상품정보.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    bRet = cls디어몰상품분류.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    bRet = cls디어몰거래처정보.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    bRet = cls디어몰은행계좌.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    bRet = cls디어몰신용카드.createDB테이블(ScreenId)
                    If bRet = False Then Exit Try

                    ' This point is reached only with bRet True, because every False result above
                    ' has already left the Try.
                    If bRet = True Then
                        g_작업환경.패치_디어몰테이블2 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_디어몰테이블2", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_AS관리대장 = False Then
                    bRet = clsAS관리대장.createAS관리대장(ScreenId)
                    ' This block and the ones after it use the same early Exit Try, so the flag is
                    ' written only on a True result.
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_AS관리대장 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_AS관리대장", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_전표_운반비부담 = False Then
                    bRet = DB.alterTable전표운반비부담(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_전표_운반비부담 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표_운반비부담", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_상품마스터_필드정보_가져오기 = False Then
                    bRet = DB.createTable상품마스터_필드정보_가져오기()
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_상품마스터_필드정보_가져오기 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품마스터_필드정보_가져오기", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_전표_명세서출력여부 = False Then
                    bRet = DB.alterTable전표명세서출력여부(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_전표_명세서출력여부 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_전표_명세서출력여부", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_AS관리대장_매출전표번호 = False Then
                    bRet = DB.alterTableAS관리대장_매출전표번호(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_AS관리대장_매출전표번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_AS관리대장_매출전표번호", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_신용카드_정액수수료 = False Then
                    bRet = DB.alterTable신용카드_정액수수료(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_신용카드_정액수수료 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_신용카드_정액수수료", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_메모 = False Then
                    bRet = DB.alterTable계산서발행대장_메모(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_계산서발행대장_메모 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_메모", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_AS관리대장_방문예정일시 = False Then
                    bRet = DB.alterTableAS관리대장_방문예정일시(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_AS관리대장_방문예정일시 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_AS관리대장_방문예정일시", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            ' Here the flag test sits outside the Try. The behaviour is the same as in the blocks
            ' where the test is inside.
            If g_작업환경.패치_상품현재고_재고구분 = False Then
                Try
                    bRet = DB.alterTable상품현재고_재고구분(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_상품현재고_재고구분 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_상품현재고_재고구분", "1")
                    End If
                Catch ex As Exception
                    bRet = False
                End Try
            End If

            If g_작업환경.패치_위수탁전표2거래처원장 = False Then
                Try
                    ' The long-running notice is shown before the call starts, because the patch
                    ' runs synchronously on this thread.
                    setProcessMsg("DB업데이트 작업중입니다." & vbCrLf & _
                                  "이 작업은 자료의 양에 따라 몇분에서 몇십분 걸립니다." & vbCrLf & vbCrLf & _
                                  "작업이 완료될 때까지 기다려주십시오... " & vbCrLf, False)

                    bRet = DB.패치_위수탁전표2거래처원장(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_위수탁전표2거래처원장 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_위수탁전표2거래처원장", "1")
                    End If
                Catch ex As Exception
                    bRet = False
                End Try
            End If

            If g_작업환경.패치_거래처원장_NULL검사 = False Then
                Dim dt As DateTime = DateTime.Now

                Try
                    setProcessMsg("DB업데이트 작업중입니다." & vbCrLf & _
                                  "이 작업은 자료의 양에 따라 몇분에서 몇십분 걸립니다." & vbCrLf & vbCrLf & _
                                  "작업이 완료될 때까지 기다려주십시오... " & vbCrLf, False)

                    ' The start time captured just above is not read again within this method.
                    bRet = DB.패치_거래처원장_NULL검사(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_거래처원장_NULL검사 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_거래처원장_NULL검사", "1")
                    End If
                Catch ex As Exception
                    bRet = False
                End Try
            End If


            ' The notice is shown once if any of the three flags is still False, and the three
            ' patches then run in a fixed order inside one Try. For example, if 거래처원장_월마감 returns
            ' False, the 매입매출장 patch and the index patch are not attempted on this start, even
            ' when their own flags are still False.
            If g_작업환경.패치_상품현재고_인덱스추가 = False Or _
               g_작업환경.패치_거래처원장_월마감 = False Or _
            g_작업환경.패치_매입매출장_월마감 = False Then

                setProcessMsg("DB업데이트 작업중입니다." & vbCrLf & _
                              "이 작업은 자료의 양에 따라 몇분에서 몇십분 걸립니다." & vbCrLf & vbCrLf & _
                              "작업이 완료될 때까지 기다려주십시오... " & vbCrLf, False)
                Try

                    If g_작업환경.패치_거래처원장_월마감 = False Then
                        bRet = DB.패치_거래처원장_월마감(ScreenId)
                        If bRet = False Then Exit Try

                        If bRet = True Then
                            g_작업환경.패치_거래처원장_월마감 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_거래처원장_월마감", "1")
                        End If
                    End If

                    If g_작업환경.패치_매입매출장_월마감 = False Then
                        bRet = DB.패치_매입매출장_월마감(ScreenId)
                        If bRet = False Then Exit Try

                        If bRet = True Then
                            g_작업환경.패치_매입매출장_월마감 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_매입매출장_월마감", "1")
                        End If
                    End If


                    If g_작업환경.패치_상품현재고_인덱스추가 = False Then
                        ' The index patch runs only after both month-closing patches have
                        ' succeeded on this start or earlier.
                        bRet = DB.alterTable상품현재고_인덱스추가(ScreenId)
                        If bRet = False Then Exit Try

                        If bRet = True Then
                            g_작업환경.패치_상품현재고_인덱스추가 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_상품현재고_인덱스추가", "1")
                        End If
                    End If


                Catch ex As Exception
                    bRet = False
                End Try

            End If


            If g_작업환경.패치_SALE_SALESMAN = False Then
                Try
                    If g_작업환경.패치_SALE_SALESMAN = False Then
                        ' The flag is tested both outside and inside the Try, and both tests read
                        ' the same value.
                        bRet = DB.패치_sale_salesman(ScreenId)
                        If bRet = False Then Exit Try

                        If bRet = True Then
                            g_작업환경.패치_SALE_SALESMAN = True
                            cls환경설정.write공용변수값(ScreenId, "패치_SALE_SALESMAN", "1")
                        End If
                    End If
                Catch ex As Exception
                    bRet = False
                End Try

            End If

            If g_작업환경.패치_거래처여신한도_계산서발행여부 = False Then
                Try
                    If g_작업환경.패치_거래처여신한도_계산서발행여부 = False Then
                        ' The credit-limit invoice patch follows the same double-tested pattern as
                        ' the one above.
                        bRet = DB.패치_거래처여신한도_계산서발행여부(ScreenId)
                        If bRet = False Then Exit Try

                        If bRet = True Then
                            g_작업환경.패치_거래처여신한도_계산서발행여부 = True
                            cls환경설정.write공용변수값(ScreenId, "패치_거래처여신한도_계산서발행여부", "1")
                        End If
                    End If
                Catch ex As Exception
                    bRet = False
                End Try
            End If

            Try
                If g_작업환경.패치_계산서발행대장_사업자번호 = False Then
                    bRet = DB.alterTable계산서발행대장_사업자번호(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_계산서발행대장_사업자번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_사업자번호", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_주문서_주문서2_주문서번호 = False Then
                    bRet = DB.패치_주문서_주문서2_주문서번호(ScreenId)
                    If bRet = False Then Exit Try

                    If bRet = True Then
                        g_작업환경.패치_주문서_주문서2_주문서번호 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_주문서_주문서2_주문서번호", "1")
                    End If
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                If g_작업환경.패치_계산서발행대장_자료종류 = False Then
                    ' This block has no Exit Try, but a False result still leaves the flag unset,
                    ' because the flag is written only on True.
                    bRet = DB.패치_계산서발행대장_자료종류(ScreenId)
                    If bRet = True Then
                        g_작업환경.패치_계산서발행대장_자료종류 = True
                        cls환경설정.write공용변수값(ScreenId, "패치_계산서발행대장_자료종류", "1")
                    End If


                End If
            Catch ex As Exception
                bRet = False
            End Try

            Try
                ' closeMySQL is called whatever the DB kind is, and any exception it raises is
                ' discarded.
                DB.closeMySQL()
            Catch ex As Exception

            End Try

            cls공통.waitSeconds(0.1)

            _progressDialog.setMsg("기능 정리 중...", False, False)
            Application.DoEvents()
            ' set기능사용여부 runs after every patch attempt and after the connection is closed, so it
            ' sees the final state of the flags.
            set기능사용여부()
            ' The tab is selected by its key "작업설정".
            MainTabControl.SelectedTab = MainTabControl.Tabs("작업설정")


            _progressDialog.setMsg("자료 검색 중...", True, False)
            _progressDialog.Visible = True
            Application.DoEvents()
            ' The board list, work settings and work status are loaded while the progress dialog
            ' is visible.
            set사내게시판()
            set작업설정()
            set작업상태()
            setDebugTab()
            cls공통.waitSeconds(0.1)

            ' bRet is forced to True here, so a False result from any single patch never reaches
            ' the caller. Only the early checks and a thrown exception produce a non-True result.
            bRet = True
        Catch ex As Exception
            bRet = False
            _progressDialog.Visible = False
            ' Rethrowing as a new Exception means the caller's stack trace starts here. The
            ' original trace survives only as text inside the message.
            Throw New Exception(ex.ToString)
        End Try

        Return bRet
    End Function

#End Region

#Region " INIT DIALOG ITEMS "

#End Region

#Region " GET DATA "

    ''' <summary>
    ''' Copies the search controls into the filter fields of m_게시판 before a load. A type value of
    ''' "0" is stored as an empty string. For example, choosing "0" in the type box gives 조건_자료종류 =
    ''' "". The date range and the four status checkboxes are copied as they are, and the search
    ''' text is copied from the edit box.
    ''' </summary>
    Private Sub get사내게시판_조건()
        With m_게시판
            .조건_자료종류 = scb사내게시판_자료종류.Value
            If .조건_자료종류 = "0" Then
                .조건_자료종류 = ""
            End If
            .조건_시작일자 = sdt사내게시판_시작일자.Value
            .조건_종료일자 = sdt사내게시판_종료일자.Value
            .조건_완료여부 = schk사내게시판_완료.Checked
            .조건_보류여부 = schk사내게시판_보류.Checked
            .조건_취소여부 = schk사내게시판_취소.Checked
            .조건_폐기여부 = schk사내게시판_폐기.Checked
            .조건_검색어 = sed사내게시판_검색어.Text
        End With
    End Sub

#End Region

#Region " INIT RESULT "

    ''' <summary>
    ''' The count box is cleared before a reload, so if the load throws, it stays blank instead of
    ''' showing the previous count.
    ''' </summary>
    Private Sub init사내게시판_결과()
        sed사내게시판_자료개수.Text = ""
    End Sub

#End Region

#Region " SET RESULT "

    Private Sub set사내게시판_결과()
        ' The count is shown with thousands separators. For example, 12345 shows as "12,345", and
        ' 0 shows as "0" because of the final 0 in the pattern.
        sed사내게시판_자료개수.Text = Format(m_게시판.결과_자료개수, "#,##0")
    End Sub

#End Region

#Region " SET SPREAD "

    ''' <summary>
    ''' Clears the result, gathers the filters, loads the spread, shows the count, and then fills
    ''' the dialog items from the first row. m_bDoEvents is held False during the load, and both it
    ''' and the cursor are restored after the Try, so they return to their earlier state even when
    ''' an error is reported. The spread stays hidden while it is loading.
    ''' </summary>
    Private Sub set사내게시판()
        Dim bOldDoEvents As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            spread사내게시판.Visible = False

            init사내게시판_결과()

            get사내게시판_조건()
            m_게시판.loadSpread(spread사내게시판)
            set사내게시판_결과()

            ' Detail items are filled only when the sheet has at least one row and an active row
            ' index of 0 or more. Row 0 is always read, not the active row.
            If spread사내게시판.ActiveSheet.ActiveRowIndex >= 0 AndAlso spread사내게시판.ActiveSheet.RowCount > 0 Then
                getValueSpread사내게시판(0)
                set사내게시판_DialogItems()
            End If
        Catch ex As Exception
            ' The cursor is reset before the error message so the message is not shown with the
            ' wait cursor. It is reset again after the Try on every path.
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        spread사내게시판.Visible = True
        Me.Cursor = Cursors.Default
        m_bDoEvents = bOldDoEvents
    End Sub

#End Region

End Class
