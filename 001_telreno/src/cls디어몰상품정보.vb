Public Class cls디어몰상품정보

    Public Shared TBLNAME_디어몰상품정보 As String = "디어몰상품정보"

    ''' <summary>
    ''' Maps an online-shop product to an internal (만상_) product. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_디어몰상품정보,
                                   "상점명          varchar(32) NOT NULL DEFAULT '',",
                                   "상품코드        varchar(128) NOT NULL DEFAULT '',",
                                   "상품명          varchar(255) NULL,",
                                   "상품분류코드    varchar(32) NULL,",
                                   "소매가격        " & DbManager.g_strFloat,
                                   "매칭여부        char(1) NULL DEFAULT 'N',",
                                   "만상_상품코드   varchar(128) NULL,",
                                   "CONSTRAINT 디어몰상품정보_PK PRIMARY KEY (상점명, 상품코드),",
                                   "CONSTRAINT 디어몰상품정보_U1 UNIQUE (ID)")
    End Function

End Class
