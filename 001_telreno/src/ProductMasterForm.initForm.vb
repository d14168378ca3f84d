' Prepares the product master form: initForm runs permissions, then colors, saved settings and
' print handlers, then grid layout, then cleared entry fields, then the product category lists, in
' that order. setAuthority decides whether the 수정 tool is enabled and sets m_b기초재고수정권한, and
' initSpreadTitle reads both to choose which grid columns become editable, so the permission step
' must come first. When g_작업환경.DB분리여부_상품마스터 is True, each empty mapping string in m_cls상품마스터_필드정보
' hides the matching grid column and disables the matching input. The init functions report errors
' and return False to stop the sequence, while setAuthority throws instead.
Partial Public Class ProductMasterForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Lays out spread상품마스터 and spread매출단가 and returns True on success; if getFieldsArray fails, it
	''' returns False before touching either grid.
	''' </summary>
	Private Function initSpreadTitle() As Boolean
		Try
			
			If getFieldsArray = False Then
				initSpreadTitle = False
				Exit Function
			End If
			
			Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
			
			With spread상품마스터.ActiveSheet
				.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
				.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
				.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
			End With
			
			With spread상품마스터.ActiveSheet
				spread상품마스터.ActiveSheet.GrayAreaBackColor = System.Drawing.Color.White
				Dim col As Integer
				' The loop bound is inclusive, so 행자료_개수 + 1 columns get the default locked,
				' sortable text setup; the cell types of several columns are replaced further
				' down, so this default must run first.
				For col = 0 To 행자료_개수
					
					spread상품마스터.ActiveSheet.Columns(col).Locked = True
					spread상품마스터.ActiveSheet.Columns(col).AllowAutoSort = True
					spread상품마스터.ActiveSheet.Columns(col).Resizable = True
					spread상품마스터.ActiveSheet.Columns(col).ShowSortIndicator = False
					spread상품마스터.ActiveSheet.Columns(col).CellType = txt
					spread상품마스터.ActiveSheet.Columns(col).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
					
					' Only in separated-DB mode: an empty mapping string hides the column. Columns
					' 0 and 19 both depend on 상품분류코드, column 20 is always hidden in this mode, and
					' columns not named in the Select keep their visibility.
					If g_작업환경.DB분리여부_상품마스터 = True Then
						With g_작업환경.m_cls상품마스터_필드정보
							Select Case col
								Case 0
									If .상품분류코드 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 1
									If .상품코드 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 2
									If .상품제조사 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 3
									If .상품모델명 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 4
									If .상품명 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 5
									If .상품규격 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 6
									If .상품단위 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 7
									If .상품설명 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 11
									If .상품도매출가격 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 12
									If .상품소매출가격 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 19
									If .상품분류코드 = "" Then
										spread상품마스터.ActiveSheet.Columns(col).Visible = False
									End If
								Case 20
									spread상품마스터.ActiveSheet.Columns(col).Visible = False
							End Select
						End With
					End If
				Next
				
				' Runs whatever the DB mode is: an unmapped field unchecks and disables its search
				' checkbox so the search cannot use it, and the manufacturer, which has no
				' checkbox here, has column 2 hidden instead.
				With spread상품마스터.ActiveSheet
					If g_작업환경.m_cls상품마스터_필드정보.상품코드 = "" Then
						chk상품코드.Checked = False
						chk상품코드.Enabled = False
					End If
					If g_작업환경.m_cls상품마스터_필드정보.상품제조사 = "" Then
						.Columns(2).Visible = False
					End If
					If g_작업환경.m_cls상품마스터_필드정보.상품모델명 = "" Then
						chk모델명.Checked = False
						chk모델명.Enabled = False
					End If
					If g_작업환경.m_cls상품마스터_필드정보.상품규격 = "" Then
						chk상품규격.Checked = False
						chk상품규격.Enabled = False
					End If
					If g_작업환경.m_cls상품마스터_필드정보.상품단위 = "" Then
						chk단위.Checked = False
						chk단위.Enabled = False
					End If
					If g_작업환경.m_cls상품마스터_필드정보.상품설명 = "" Then
						chk상품설명.Checked = False
						chk상품설명.Enabled = False
					End If
				End With
				
				setColumnVisible()
				
				' The last column, index 행자료_개수, is always hidden after the setColumnVisible call.
				spread상품마스터.ActiveSheet.Columns(행자료_개수).Visible = False
				
			End With
			
			' The cls공통 helpers format each number cell type: num goes to price columns 9, 11, 12
			' and 16 and to spread매출단가 column 0, and num1 goes to columns 17 and 18.
			Dim num0 As New FarPoint.Win.Spread.CellType.NumberCellType
			Call cls공통.setNumCellValue(num0, 0)
			
			Dim num1 As New FarPoint.Win.Spread.CellType.NumberCellType
			Call cls공통.setNumCellValue_qty(num1, 0)
			
			Dim num As New FarPoint.Win.Spread.CellType.NumberCellType
			Call cls공통.setNumCellValue_price(num, 0)
			
			' One two-state checkbox type is shared by columns 8 and 10, both centered.
			Dim chk147 As New FarPoint.Win.Spread.CellType.CheckBoxCellType
			chk147.ThreeState = False
			
			With spread상품마스터.ActiveSheet
				.Columns(8).CellType = chk147
				.Columns(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
				.Columns(9).CellType = num
				.Columns(10).CellType = chk147
				.Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center '이 열의 체크를 가운데에 맞춘다
				.Columns(11).CellType = num
				.Columns(12).CellType = num
				.Columns(16).CellType = num
				.Columns(17).CellType = num1
				.Columns(18).CellType = num1
				
				' Cells are unlocked only if setAuthority enabled the 수정 tool. Columns 11 and 12
				' then always become editable, 8 and 9 need b매입단가_변경가능여부, and 16 and 17 need
				' m_b기초재고수정권한, while column 10 stays locked. Linen marks each editable column.
				If ToolbarsManager.Tools("수정").SharedProps.Enabled = True Then
					If g_작업환경.b매입단가_변경가능여부 = True Then
						.Columns(8).Locked = False
						.Columns(8).BackColor = System.Drawing.Color.Linen '이 열의 셀배경색을 Linen으로
						.Columns(9).Locked = False
						.Columns(9).BackColor = System.Drawing.Color.Linen '이 열의 셀배경색을 Linen으로
					End If
					
					If m_b기초재고수정권한 = True Then
						.Columns(16).Locked = False
						.Columns(16).BackColor = System.Drawing.Color.Linen '이 열의 셀배경색을 Linen으로
						.Columns(17).Locked = False
						.Columns(17).BackColor = System.Drawing.Color.Linen '이 열의 셀배경색을 Linen으로
					End If
					
					.Columns(10).Locked = True
					.Columns(11).Locked = False
					.Columns(12).Locked = False
					.Columns(11).BackColor = System.Drawing.Color.Linen '이 열의 셀배경색을 Linen으로
					.Columns(12).BackColor = System.Drawing.Color.Linen '이 열의 셀배경색을 Linen으로
					
				End If
			End With
			
			' Key handling is turned on if either right is held. Example: a user with only 기초잔액등록
			' gets True here, although columns 16 and 17 stay locked because the unlocking above
			' sits inside the 수정 check.
			If ToolbarsManager.Tools("수정").SharedProps.Enabled = True Or m_b기초재고수정권한 = True Then
				Call cls공통.spread키재정의(spread상품마스터, True)
			Else
				Call cls공통.spread키재정의(spread상품마스터, False)
			End If
			
			' For a MySQL database, columns 16 to 18 are hidden regardless of the earlier
			' settings.
			Select Case g_작업환경.DB종류
				Case "MYSQL"
					With spread상품마스터.ActiveSheet
						.Columns(16).Visible = False
						.Columns(17).Visible = False
						.Columns(18).Visible = False
					End With
			End Select
			
			' Called again so it runs after the MySQL column hiding.
			setColumnVisible()
			
			With spread매출단가.ActiveSheet
				.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
				.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
				.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
				
				.GrayAreaBackColor = System.Drawing.Color.White
				.Columns(0).CellType = num
			End With
			
			initSpreadTitle = True
		Catch ex As Exception
			' The error is reported and False is returned, so initForm stops before
			' initDialogItems.
			Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
			initSpreadTitle = False
		End Try
	End Function
	
	''' <summary>
	''' Resets the search criteria and entry fields to blank defaults and empties the grid, then
	''' disables inputs for unmapped fields in separated-DB mode. This method only disables
	''' controls; nothing here enables them again.
	''' </summary>
	Private Function initDialogItems() As Boolean
		Try
			
			chk분류.Checked = True
			
			'최초검색항목 -----------------------
			chk상품코드.Checked = False
			chk상품설명.Checked = False
			schk상품단종여부.Checked = False
			scb상품분류.Text = ""
			scb검색항목.Text = "상품명"
			ed검색어.Text = ""
			ed자료개수.Text = ""
			' The maximum row count defaults to 200.
			ed최대개수.Text = "200" '최대 표시 행개수 기본값 설정
			opt인쇄포함.CheckedIndex = 1
			
			
			' Setting RowCount to 0 drops any rows left from a previous search.
			spread상품마스터.ActiveSheet.RowCount = 0
			spread상품마스터.Refresh()
			
			
			'일반항목 ---------------------------
			cb상품분류.Text = ""
			ed상품코드.Text = ""
			ed상품제조사.Text = ""
			ed상품모델명.Text = ""
			ed상품명.Text = ""
			ed상품규격.Text = ""
			ed상품단위.Text = ""
			ed상품설명.Text = ""
			
			ed상품검색키워드.Text = ""
			ed상품참고링크.Text = ""
			ed상품제조사상품링크.Text = ""
			ed상품제조사링크.Text = ""
			
			ed상품매출계정코드.Text = ""
			ed상품카드부가율.Text = ""
			
			ed상품등록자.Text = ""
			ed상품등록일자.Text = ""
			ed상품최종수정자.Text = ""
			ed상품최종수정일자.Text = ""
			chk상품단종여부.Checked = False
			ed상품단종일자.Text = ""
			ed상품최대주문허용수량.Text = ""
			
			ed기초매입가격.Text = ""
			ed상품기초재고.Text = ""
			edAS기초재고.Text = ""
			ed데모입고기초재고.Text = ""
			ed수탁입고기초재고.Text = ""
			ed데모출고기초수량.Text = ""
			ed위탁출고기초수량.Text = ""
			ed상품현재고.Text = ""
			
			ed상품매입가격.Text = ""
			ed상품도매출가격.Text = ""
			ed상품소매출가격.Text = ""
			chk상품폐기여부.Checked = False
			
			' Each field mapping is checked on its own, so an empty string disables only its own
			' control.
			If g_작업환경.DB분리여부_상품마스터 = True Then
				With g_작업환경.m_cls상품마스터_필드정보
					If .상품분류코드 = "" Then
						cb상품분류.Enabled = False
					End If
					If .상품코드 = "" Then
						ed상품코드.Enabled = False
					End If
					If .상품제조사 = "" Then
						ed상품제조사.Enabled = False
					End If
					If .상품모델명 = "" Then
						ed상품모델명.Enabled = False
					End If
					If .상품명 = "" Then
						ed상품명.Enabled = False
					End If
					If .상품규격 = "" Then
						ed상품규격.Enabled = False
					End If
					If .상품단위 = "" Then
						ed상품단위.Enabled = False
					End If
					If .상품설명 = "" Then
						ed상품설명.Enabled = False
					End If
					
					If .상품검색키워드 = "" Then
						ed상품검색키워드.Enabled = False
					End If
					If .상품참고링크 = "" Then
						ed상품참고링크.Enabled = False
					End If
					If .상품제조사상품링크 = "" Then
						ed상품제조사상품링크.Enabled = False
					End If
					If .상품제조사링크 = "" Then
						ed상품제조사링크.Enabled = False
					End If
					
					If .상품매출계정코드 = "" Then
						ed상품매출계정코드.Enabled = False
					End If
					If .상품카드부가율 = "" Then
						ed상품카드부가율.Enabled = False
					End If
					
					If .상품등록자 = "" Then
						ed상품등록자.Enabled = False
					End If
					If .상품등록일자 = "" Then
						ed상품등록일자.Enabled = False
					End If
					If .상품최종수정자 = "" Then
						ed상품최종수정자.Enabled = False
					End If
					If .상품최종수정일자 = "" Then
						ed상품최종수정일자.Enabled = False
					End If
					If .상품단종여부 = "" Then
						chk상품단종여부.Enabled = False
					End If
					If .상품단종일자 = "" Then
						ed상품단종일자.Enabled = False
					End If
					If .상품최대주문허용수량 = "" Then
						ed상품최대주문허용수량.Enabled = False
					End If
					
					If .상품도매출가격 = "" Then
						ed상품도매출가격.Enabled = False
					End If
					If .상품소매출가격 = "" Then
						ed상품소매출가격.Enabled = False
					End If
					If .상품폐기여부 = "" Then
						chk상품폐기여부.Enabled = False
					End If
				End With
			End If
			
			initDialogItems = True
		Catch ex As Exception
			MsgBox(ex.ToString, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical)
			initDialogItems = False
		End Try
	End Function
	
	''' <summary>
	''' Fills cb상품분류 through cls상품분류 and then copies it into the search combo. It returns False only
	''' when the fill fails or an exception occurs; an empty category list just shows an information
	''' message and still returns True.
	''' </summary>
	Private Function load상품분류() As Boolean
		load상품분류 = True
		Try
			Dim i As Integer
			
			cb상품분류.Items.Clear()
			load상품분류 = cls상품분류.makeComboItems상품분류(cb상품분류, False)
			
			If load상품분류 = False Then
				load상품분류 = False
				MsgBox("load상품분류(): 상품분류를 로드하는 중 오류가 발생되어 더이상 작업을 진행할 수 없습니다.", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical)
				Exit Function
			End If
			
			If cb상품분류.Items.Count <= 0 Then
				MsgBox("등록된 상품분류가 없으면 신규 상품를 추가할 수 없습니다." & vbCrLf & "먼저 상품분류를 추가한 후 작업을 진행하여 주십시오.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
			End If
			' Clears the selected text so no category is chosen by default.
			cb상품분류.Text = ""
			
			scb상품분류.Items.Clear()
			' "전체" takes index 0, so each search combo index is one higher than in cb상품분류; for
			' example, 3 categories give 4 search items, and category index 2 becomes search index
			' 3.
			scb상품분류.Items.Add("전체")
			For i = 0 To cb상품분류.Items.Count - 1
				scb상품분류.Items.Add(cb상품분류.Items.Item(i))
			Next 
		Catch ex As Exception
			MsgBox(ex.ToString, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical)
			load상품분류 = False
		End Try
	End Function
	
	Private Sub setToolTips()
		ToolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 상품을 추가합니다."
		ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 상품을 수정합니다."
		ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 상품정보를 조회합니다."
		ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 상품을 폐기합니다. 폐기된 상품은 복원이 가능합니다." & vbCrLf & "단, 만상의 상품구성을 사용한 경우에만 복원이 가능합니다."
		ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
		ToolbarsManager.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
		ToolbarsManager.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
		ToolbarsManager.Tools("상품분류").SharedProps.ToolTipText = "상품분류 정보를 등록합니다."
	End Sub
	
	''' <summary>
	''' Sets all ten toolbar tools on or off together; setAuthority uses it to start from all
	''' disabled.
	''' </summary>
	Private Sub enableAllButton(ByVal bVal As Boolean)
		ToolbarsManager.Tools("추가").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("조회").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("기초재고집계").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("상품분류").SharedProps.Enabled = bVal
		ToolbarsManager.Tools("분류단계").SharedProps.Enabled = bVal
	End Sub
	
	''' <summary>
	''' Rights add up from an all-disabled start. 상품분류 and 분류단계 are enabled only through 모든권한, which
	''' enables every tool. A deny right, or no permission record for the user, throws; initForm
	''' does not catch it, so the exception reaches initForm's caller.
	''' </summary>
	Private Sub setAuthority()
		Call setToolTips()
		Call enableAllButton(False)
		
		With m_사용권한
			.화면번호 = cls공통.getScrId(SCR_ID)
			.사용자아이디 = g_작업환경.작업자아이디
			If .read사용권한레코드 = True Then
				If .have거부권한 = True Then
					Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
				End If
				
				If .have추가권한 = True Then
					ToolbarsManager.Tools("추가").SharedProps.Enabled = True
				End If
				If .have수정권한 = True Then
					ToolbarsManager.Tools("수정").SharedProps.Enabled = True
				End If
				If .have조회권한 = True Then
					ToolbarsManager.Tools("조회").SharedProps.Enabled = True
				End If
				If .have폐기권한 = True Then
					ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
				End If
				
				If .have인쇄권한 = True Then
					ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
					ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
					ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
				End If
				
				' Reset before the checks so the flag reflects only the current user's rights;
				' either 모든권한 or 기초잔액등록 sets it.
				m_b기초재고수정권한 = False
				If .have모든권한 = True Then '모든권한이면 다른 사용자에게 허용되는 메뉴활성화
					Call enableAllButton(True)
					m_b기초재고수정권한 = True
				End If
				
				' 기초잔액등록 alone grants base-stock editing and the 기초재고집계 tool without 모든권한.
				If .have기초잔액등록 = True Then
					m_b기초재고수정권한 = True
					
					ToolbarsManager.Tools("기초재고집계").SharedProps.Enabled = True
				End If
			Else                   '사용자아이디에 대한 어떠한 권한도 존재하지 않음
				Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
			End If
		End With
	End Sub
	
	Private Sub set배경색상()
		Me.BackColor = g_작업환경.윈도우_배경색상
		pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
		pnl고급.BackColor = g_작업환경.검색조건_배경색상
	End Sub
	
	''' <summary>
	''' Applies colors and saved settings, shows or hides the advanced panel to match schk고급, and
	''' connects the print document events to the pd1_ handlers.
	''' </summary>
	Private Sub initFirst()
		Call set배경색상()
		
		Call load설정값()
		
		' Read after load설정값 has run.
		pnl고급.Visible = schk고급.Checked
		
		'신호 연결 
		With UltraPrintDocument1
			AddHandler .BeginPrint, AddressOf pd1_BeginPrint
			AddHandler .EndPrint, AddressOf pd1_EndPrint
			AddHandler .PrintPage, AddressOf pd1_PrintPage
			AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
		End With
	End Sub
	
	''' <summary>
	''' Runs the setup steps in order and returns False at the first one that fails; if all succeed,
	''' the result is the one from load상품분류. The window title is set to SCR_ID first.
	''' </summary>
	Private Function initForm() As Boolean
		
		Me.Text = SCR_ID
		
		Call setAuthority() '권한부여
		
		Call initFirst()
		
		initForm = initSpreadTitle()
		If initForm = False Then
			Exit Function
		End If
		
		If initDialogItems() = False Then
			initForm = False
			Exit Function
		End If
		
		' For a MySQL database the opt인쇄포함 choice is disabled; initDialogItems has already set it
		' to index 1.
		Select Case g_작업환경.DB종류
			Case "MYSQL"
				opt인쇄포함.Enabled = False
			Case Else
				opt인쇄포함.Enabled = True
		End Select
		
		initForm = load상품분류
	End Function
	
End Class
