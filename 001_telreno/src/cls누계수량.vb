''' <summary>
''' Holds running quantity totals as public Double fields; Reset zeroes every one before a new
''' accumulation, and copyto snapshots all of them into another instance.
''' </summary>
Public Class cls누계수량
    '' 입출내역 계산시 쓰임.
    Public 매입 As Double
    Public 매출 As Double
    Public AS선출고 As Double
    Public 재고조정 As Double
    Public 재고수량 As Double
    Public 데모출입 As Double
    Public 위탁출입 As Double
    Public 실재고 As Double
    Public AS입출 As Double
    Public 데모입출 As Double
    Public 수탁입출 As Double

    Public Sub Reset()
        매입 = 0.0#
        매출 = 0.0#
        AS선출고 = 0.0#
        재고조정 = 0.0#
        재고수량 = 0.0#
        데모출입 = 0.0#
        위탁출입 = 0.0#
        실재고 = 0.0#
        AS입출 = 0.0#
        데모입출 = 0.0#
        수탁입출 = 0.0#
    End Sub


    ''' <summary>
    ''' Writes all eleven totals into the passed instance rather than replacing it, so the argument
    ''' must already exist (non-null).
    ''' </summary>
    Public Sub copyto(ByRef 누계수량 As cls누계수량)
        With 누계수량
            .매입 = 매입
            .매출 = 매출
            .AS선출고 = AS선출고
            .재고조정 = 재고조정
            .재고수량 = 재고수량
            .데모출입 = 데모출입
            .위탁출입 = 위탁출입
            .실재고 = 실재고
            .AS입출 = AS입출
            .데모입출 = 데모입출
            .수탁입출 = 수탁입출
        End With


    End Sub
End Class ' cls누계수량
