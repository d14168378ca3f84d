''' <summary>
''' Tooltip texts of the toolbars and search fields. A Module, so the screens use them both as
''' clsToolTip.MSG_X and bare.
''' </summary>
Public Module clsToolTip
    Public Const MSG_검색 As String = "검색 조건에 맞는 자료를 찾습니다."
    Public Const MSG_검색어 As String = "찾을 낱말을 입력하고 Enter를 누르십시오."
    Public Const MSG_내역_시작일자 As String = "조회할 기간의 첫 날짜"
    Public Const MSG_내역_종료일자 As String = "조회할 기간의 마지막 날짜"
    Public Const MSG_닫기 As String = "화면을 닫습니다."
    Public Const MSG_미리보기 As String = "인쇄할 모양을 미리 봅니다."
    Public Const MSG_엑셀저장 As String = "목록을 엑셀 파일로 저장합니다."
    Public Const MSG_인쇄 As String = "목록을 인쇄합니다."
    Public Const MSG_일마감 As String = "오늘 거래를 마감합니다."
    Public Const MSG_전표추가 As String = "새 전표를 입력합니다."
End Module
