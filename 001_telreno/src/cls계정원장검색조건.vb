''' <summary>
''' Holds search filters as public fields; 계정코드 and 차대변구분 start as Nothing, the other strings as
''' empty.
''' </summary>
Public Class cls계정원장검색조건

  Public 계정분류 As String = ""
  Public 계정그룹 As String = ""
  Public 계정코드() As String
  Public 차대변구분 As String
  Public 시작일자 As Date
  Public 종료일자 As Date
  Public 거래처코드 As String = ""
  Public 검색어 As String = ""

End Class
