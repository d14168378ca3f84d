''' <summary>
''' The company details of the user (shared settings 사업자번호, 상호, ... of the config table).
''' </summary>
Public Class cls회사정보
    Public 사업자번호 As String = ""
    Public 상호 As String = ""
    Public 대표자 As String = ""
    Public 우편번호 As String = ""
    Public 주소 As String = ""
    Public 전화 As String = ""
    Public 긴급전화 As String = ""
    Public 팩스 As String = ""
    Public 업태 As String = ""
    Public 업종 As String = ""
    Public 주요품목 As String = ""
    Public 홈페이지 As String = ""
    Public 전자우편 As String = ""
    Public 비고 As String = ""
End Class
