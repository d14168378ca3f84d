Public Class cls디어몰매출주문서

    Public Shared TBLNAME_디어몰매출주문서 As String = "디어몰매출주문서"

    ''' <summary>
    ''' One row per order header taken from an online shop; 거래일자/전표번호 link the sales slip made from it. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_디어몰매출주문서,
                                   "상점명          varchar(32) NOT NULL DEFAULT '',",
                                   "주문번호        varchar(32) NOT NULL DEFAULT '',",
                                   "주문일자        DATETIME NULL,",
                                   "고객아이디      varchar(32) NULL,",
                                   "고객명          varchar(64) NULL,",
                                   "결제방법        varchar(32) NULL,",
                                   "은행명          varchar(64) NULL,",
                                   "계좌번호        varchar(32) NULL,",
                                   "카드명          varchar(64) NULL,",
                                   "주문금액        " & DbManager.g_strFloat,
                                   "배송비          " & DbManager.g_strFloat,
                                   "거래일자        DATETIME NULL,",
                                   "전표번호        INTEGER NULL DEFAULT 0,",
                                   "처리여부        char(1) NULL DEFAULT 'N',",
                                   "CONSTRAINT 디어몰매출주문서_PK PRIMARY KEY (상점명, 주문번호),",
                                   "CONSTRAINT 디어몰매출주문서_U1 UNIQUE (ID)")
    End Function

End Class
