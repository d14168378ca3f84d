''' <summary>
''' Where the product master lives and what its columns are called: each field member holds the
''' physical column of that product field ("" when unmapped), read from the row in use of
''' 상품마스터_필드정보.
''' </summary>
Public Class cls상품마스터_필드정보
    Inherits cls필드정보

    Public Shared TBLNAME_상품마스터_필드정보 As String = "상품마스터_필드정보"
    Public Shared TBLNAME_상품마스터_필드정보_가져오기 As String = "상품마스터_필드정보_가져오기"
    ''' <summary>
    ''' The external product table read by cls상품마스터.get레코드_가져오기, qualified by getDBConfig.
    ''' </summary>
    Public Shared TBLNAME_상품정보_가져오기 As String = "상품정보_가져오기"

    Public 상품분류코드 As String = ""
    Public 상품코드 As String = ""
    Public 상품제조사 As String = ""
    Public 상품모델명 As String = ""
    Public 상품명 As String = ""
    Public 상품규격 As String = ""
    Public 상품단위 As String = ""
    Public 상품설명 As String = ""
    Public 상품검색키워드 As String = ""
    Public 상품매입가격 As String = ""
    Public 상품도매출가격 As String = ""
    Public 상품소매출가격 As String = ""
    Public 상품기초재고 As String = ""
    Public 상품참고링크 As String = ""
    Public 상품제조사상품링크 As String = ""
    Public 상품제조사링크 As String = ""
    Public 상품매출계정코드 As String = ""
    Public 상품카드부가율 As String = ""
    Public 상품등록자 As String = ""
    Public 상품등록일자 As String = ""
    Public 상품최종수정자 As String = ""
    Public 상품최종수정일자 As String = ""
    Public 상품단종여부 As String = ""
    Public 상품단종일자 As String = ""
    Public 상품단종자 As String = ""
    Public 상품폐기여부 As String = ""
    Public 상품최대주문허용수량 As String = ""
    Public SEQ As String = ""

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    Protected Overrides Function get필드정보테이블명() As String
        Return TBLNAME_상품마스터_필드정보
    End Function

End Class
