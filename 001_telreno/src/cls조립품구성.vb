Public Class cls조립품구성

    Public Shared TBLNAME_조립품구성 As String = "조립품구성"

    ''' <summary>
    ''' The named layout lines of an assembly (조립품정보 holds its parts). Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_조립품구성,
                                   "사업장코드      VARCHAR(10)     NOT NULL DEFAULT '',",
                                   "조립품코드      VARCHAR(128)    NOT NULL DEFAULT '',",
                                   "구성순서        INTEGER         NOT NULL DEFAULT  0,",
                                   "구성명          VARCHAR(128)    NULL,",
                                   "비고            VARCHAR(255)    NULL,",
                                   "등록일시        DATETIME        NULL,",
                                   "등록자          VARCHAR(32)     NULL,",
                                   "폐기여부        CHAR(1)         NULL DEFAULT 'N',",
                                   "CONSTRAINT 조립품구성_PK PRIMARY KEY (사업장코드, 조립품코드, 구성순서),",
                                   "CONSTRAINT 조립품구성_U1 UNIQUE (ID)")
    End Function

End Class
