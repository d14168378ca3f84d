' Defines five string constants, "1" through "5", used as codes for kinds of 계산서 documents.
Option Strict Off
Option Explicit On
Public Class cls계산서종류
    Public Const 거래명세서 As String = "1"
    Public Const 세금계산서 As String = "2"
    Public Const 간이계산서 As String = "3"
    Public Const 입금영수증 As String = "4"
    Public Const 매입세금계산서 As String = "5"

    Public Sub New()
        MyBase.New()
    End Sub
End Class
