Public Class cls디어몰상점

    Public Shared TBLNAME_디어몰상점 As String = "디어몰상점"

    ''' <summary>
    ''' One row per online shop (디어몰) whose orders are brought in. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_디어몰상점,
                                   "상점명          varchar(32) NOT NULL DEFAULT '',",
                                   "상점주소        varchar(255) NULL,",
                                   "비고            varchar(255) NULL,",
                                   "CONSTRAINT 디어몰상점_PK PRIMARY KEY (상점명),",
                                   "CONSTRAINT 디어몰상점_U1 UNIQUE (ID)")
    End Function

End Class
