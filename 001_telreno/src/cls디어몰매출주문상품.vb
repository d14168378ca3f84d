''' <summary>
''' Defines the table of online-shop order lines and creates it through DbManager.create테이블, keyed
''' by shop, order number and line order.
''' </summary>
Public Class cls디어몰매출주문상품

    ''' <summary>
    ''' This is a public shared field that is not ReadOnly, so a change made anywhere alters the
    ''' name that createDB테이블 uses.
    ''' </summary>
    Public Shared TBLNAME_디어몰매출주문상품 As String = "디어몰매출주문상품"

    ''' <summary>
    ''' The ordered items of an online-shop order. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        ' The quantity column takes its type text from g_strFloatQty, and price and amount take
        ' theirs from g_strFloat. Each order can hold many lines, told apart by 주문순서.
        Return DbManager.create테이블(scrid, TBLNAME_디어몰매출주문상품,
                                   "상점명          varchar(32) NOT NULL DEFAULT '',",
                                   "주문번호        varchar(32) NOT NULL DEFAULT '',",
                                   "주문순서        INTEGER NOT NULL DEFAULT 0,",
                                   "상품코드        varchar(128) NULL,",
                                   "상품명          varchar(255) NULL,",
                                   "수량           " & DbManager.g_strFloatQty,
                                   "단가           " & DbManager.g_strFloat,
                                   "금액           " & DbManager.g_strFloat,
                                   "CONSTRAINT 디어몰매출주문상품_PK PRIMARY KEY (상점명, 주문번호, 주문순서),",
                                   "CONSTRAINT 디어몰매출주문상품_U1 UNIQUE (ID)")
    End Function

End Class
