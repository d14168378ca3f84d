Public Class cls디어몰거래처정보

    Public Shared TBLNAME_디어몰거래처정보 As String = "디어몰거래처정보"

    ''' <summary>
    ''' Maps an online-shop customer to an internal (만상_) partner. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_디어몰거래처정보,
                                   "상점명          varchar(32) NOT NULL DEFAULT '',",
                                   "고객아이디      varchar(32) NOT NULL DEFAULT '',",
                                   "고객명          varchar(64) NULL,",
                                   "전화            varchar(32) NULL,",
                                   "주소            varchar(255) NULL,",
                                   "매칭여부        char(1) NULL DEFAULT 'N',",
                                   "만상_거래처코드 varchar(32) NULL,",
                                   "CONSTRAINT 디어몰거래처정보_PK PRIMARY KEY (상점명, 고객아이디),",
                                   "CONSTRAINT 디어몰거래처정보_U1 UNIQUE (ID)")
    End Function

End Class
