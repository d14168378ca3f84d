Public Class cls디어몰상품분류

    Public Shared TBLNAME_디어몰상품분류 As String = "디어몰상품분류"

    ''' <summary>
    ''' Maps an online-shop product category to an internal (만상_) category. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_디어몰상품분류,
                                   "상점명          varchar(32) NOT NULL DEFAULT '',",
                                   "상품분류코드    varchar(32) NOT NULL DEFAULT '',",
                                   "상품분류명      varchar(64) NULL,",
                                   "매칭여부        char(1) NULL DEFAULT 'N',",
                                   "만상_상품분류코드 varchar(32) NULL,",
                                   "CONSTRAINT 디어몰상품분류_PK PRIMARY KEY (상점명, 상품분류코드),",
                                   "CONSTRAINT 디어몰상품분류_U1 UNIQUE (ID)")
    End Function

End Class
