''' <summary>
''' The same mapping as cls상품마스터_필드정보 for the external product table products are
''' fetched from (상품마스터_필드정보_가져오기).
''' </summary>
Public Class cls상품마스터_필드정보_가져오기
    Inherits cls상품마스터_필드정보

    Public Sub New(Optional ByVal scr_id As String = "")
        MyBase.New(scr_id)
    End Sub

    Protected Overrides Function get필드정보테이블명() As String
        Return cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
    End Function

End Class
