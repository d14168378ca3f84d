Public Class cls디어몰신용카드

    Public Shared TBLNAME_디어몰신용카드 As String = "디어몰신용카드"

    ''' <summary>
    ''' Maps an online-shop card company to an internal (만상_) card; cls디어몰은행계좌.loadSpread joins it by 카드명. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_디어몰신용카드,
                                   "상점명          varchar(32) NOT NULL DEFAULT '',",
                                   "카드명          varchar(64) NOT NULL DEFAULT '',",
                                   "매칭여부        char(1) NULL DEFAULT 'N',",
                                   "만상_카드구분   char(1) NULL,",
                                   "만상_카드번호   varchar(50) NULL,",
                                   "만상_카드명     varchar(50) NULL,",
                                   "CONSTRAINT 디어몰신용카드_PK PRIMARY KEY (상점명, 카드명),",
                                   "CONSTRAINT 디어몰신용카드_U1 UNIQUE (ID)")
    End Function

End Class
