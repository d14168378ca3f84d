''' <summary>
''' Names the after-sales register table and creates it through DbManager.create테이블, which receives
''' each column or constraint definition as its own string argument.
''' </summary>
Public Class clsAS관리대장

    ''' <summary>
    ''' Shared but not ReadOnly, so assigning it elsewhere changes the table that createAS관리대장 and
    ''' every later reference use.
    ''' </summary>
    Public Shared TBLNAME_AS관리대장 As String = "AS관리대장"

    ''' <summary>
    ''' The after-sales register: one row per receipt, linked to the 접수/출고/선출고/환입 slips. 매출전표번호 and 방문예정일시 come from later patches. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createAS관리대장(ByVal scrid As String) As Boolean
        ' 접수번호 is the primary key and defaults to an empty string, so a second row inserted
        ' without a number collides with the first. 폐기여부 defaults to 'N'. The 출고, 선출고 and 환입 date
        ' and slip columns have no default and stay NULL until set.
        Return DbManager.create테이블(scrid, TBLNAME_AS관리대장,
                                   "접수번호        VARCHAR(32)     NOT NULL DEFAULT '',",
                                   "접수일자        DATETIME        NULL,",
                                   "접수전표번호    INTEGER         NULL DEFAULT 0,",
                                   "거래처코드      VARCHAR(32)     NULL,",
                                   "상품코드        VARCHAR(128)    NULL,",
                                   "처리상태        CHAR(1)         NULL,",
                                   "처리방법        CHAR(1)         NULL,",
                                   "출고일자        DATETIME        NULL,",
                                   "출고전표번호    INTEGER         NULL,",
                                   "선출고일자      DATETIME        NULL,",
                                   "선출고전표번호  INTEGER         NULL,",
                                   "환입일자        DATETIME        NULL,",
                                   "환입전표번호    INTEGER         NULL,",
                                   "비고            VARCHAR(255)    NULL,",
                                   "등록일시        DATETIME        NULL,",
                                   "등록자          VARCHAR(32)     NULL,",
                                   "폐기여부        CHAR(1)         NULL DEFAULT 'N',",
                                   "CONSTRAINT AS관리대장_PK PRIMARY KEY (접수번호),",
                                   "CONSTRAINT AS관리대장_U1 UNIQUE (ID)")
    End Function

End Class
