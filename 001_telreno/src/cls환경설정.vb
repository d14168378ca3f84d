Imports System.Data.Odbc
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports FarPoint.Win.Spread

''' <summary>
''' The settings of the program. Local values (DB connection, window places, screen options) live
''' in a file in the program folder, one row per 구분 (section) and 변수; the shared values live in
''' the config table (TBLNAME_환경설정: 변수, 값, isitlocal, canwrite) of the database. On a first run
''' the shared values are kept in the local file until the database exists.
''' All members are Shared, so g_작업환경.환경설정.X works before the field is assigned.
''' </summary>
Public Class cls환경설정

    Public Shared TBLNAME_환경설정 As String = "환경설정"
    Public Shared scrid As String = ""

    Private Shared m_tbl As DataTable

    Private Shared Function 파일명() As String
        Return Path.Combine(Application.StartupPath, "환경설정.xml")
    End Function

    Private Shared Function 지역저장소() As DataTable
        If m_tbl Is Nothing Then
            m_tbl = New DataTable("환경설정")
            For Each col As String In New String() {"구분", "변수", "값", "isitlocal", "canwrite"}
                m_tbl.Columns.Add(col, GetType(String))
            Next
            If File.Exists(파일명()) Then m_tbl.ReadXml(파일명())
        End If
        Return m_tbl
    End Function

    Private Shared Function 지역행(ByVal 구분 As String, ByVal 변수 As String) As DataRow
        Dim rows() As DataRow = 지역저장소().Select("[구분]='" & 구분.Replace("'", "''") & "' AND [변수]='" & 변수.Replace("'", "''") & "'")
        If rows.Length = 0 Then Return Nothing
        Return rows(0)
    End Function

    Private Shared Sub 지역기록(ByVal 구분 As String, ByVal 변수 As String, ByVal 값 As String, ByVal isitlocal As String)
        Dim row As DataRow = 지역행(구분, 변수)
        If row Is Nothing Then
            지역저장소().Rows.Add(구분, 변수, 값, isitlocal, "True")
        Else
            row("값") = 값
            If isitlocal <> "" Then row("isitlocal") = isitlocal
        End If
        지역저장소().WriteXml(파일명(), XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' The local rows of section "" that match a where clause written for the config table
    ''' (" WHERE isitlocal='True'" and the like).
    ''' </summary>
    Private Shared Function 지역조회(ByVal whereSql As String) As DataRow()
        Dim cond As String = Trim(whereSql)
        If LCase(Left(cond, 5)) = "where" Then cond = Mid(cond, 6)
        If Trim(cond) = "" Then cond = "1=1"
        Return 지역저장소().Select("[구분]='' AND (" & cond & ")", "변수")
    End Function

#Region "local settings"

    Public Shared Function getConfigString만상폴더(ByVal 변수 As String, ByVal 구분 As String) As String
        Dim row As DataRow = 지역행(구분, 변수)
        If row Is Nothing Then Return ""
        Return CStr(checknull(row("값"), "S"))
    End Function

    Public Shared Sub setConfigString만상폴더(ByVal 변수 As String, ByVal 값 As String, ByVal 구분 As String)
        지역기록(구분, 변수, 값, "True")
    End Sub

    ''' <summary>
    ''' The DB user and password, kept Base64-coded in the section "보안" of the local file.
    ''' </summary>
    Public Shared Function getConfigString만상폴더WithDecode(ByVal 변수 As String) As String
        Try
            Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(getConfigString만상폴더(변수, "보안")))
        Catch ex As FormatException
            Return ""
        End Try
    End Function

    Public Shared Sub setConfigString만상폴더WithEncode(ByVal 변수 As String, ByVal 값 As String)
        지역기록("보안", 변수, Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(CStr(checknull(값, "S")))), "True")
    End Sub

    ''' <summary>
    ''' A settings file left under the older name is taken over when there is none yet.
    ''' </summary>
    Public Shared Sub copyConfigString도소매관리2만상()
        Dim str이전 As String = Path.Combine(Application.StartupPath, "도소매관리.xml")
        If File.Exists(str이전) AndAlso Not File.Exists(파일명()) Then
            File.Copy(str이전, 파일명())
            m_tbl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' -1: the settings file can't be read, 1: it did not exist and was made with the defaults,
    ''' 0: it exists.
    ''' </summary>
    Public Shared Function isFirstTimeRun() As Integer
        Try
            If File.Exists(파일명()) Then
                지역저장소()
                Return 0
            End If
            For Each s As String In New String() {"DB종류=MYSQL", "DB서버=127.0.0.1", "DB포트=3306", "DB명=telreno",
                                                  "출력문서폴더=" & cls작업환경.출력문서폴더, "환경설정여부=False", "환경재설정여부=False"}
                지역기록("", getsplitvalue(s, 0), getsplitvalue(s, 1), "True")
            Next
            For Each s As String In New String() {"부가세계산여부_매입=True", "부가세계산여부=True", "부가세율=10",
                    "부가세포함매입단가=True", "부가세포함단가=True", "매입단가처리방법=매출가격/요율=2", "매입단가요율=1.06",
                    "일반거래처코드=$$일반$$", "일반거래처명=$$일반$$", "재고조정거래처코드=$$재고조정$$",
                    "재고조정거래처명=$$재고조정$$", "한글IME=True", "단일계좌사용=True", "단일카드사용=True"}
                지역기록("", getsplitvalue(s, 0), Mid(s, InStr(s, "=") + 1), "False")
            Next
            변수값복사("MYSQL")
            Return 1
        Catch ex As Exception
            disErrMsg(scrid, "환경설정 파일을 읽을 수 없습니다.", ex, 0)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Puts the defaults of the engine DB종류 into the shared rows of the local file: the date quote
    ''' and the database, owner and table names of the mapped tables.
    ''' </summary>
    Public Shared Sub 변수값복사(ByVal DB종류 As String)
        Dim DB명 As String = getConfigString만상폴더("DB명", "")
        Dim 소유자 As String = If(DB종류 = "MSSQL", "dbo", "")
        Dim b영문 As Boolean = (DB종류 = "MYSQL")
        지역기록("", "필드_날짜구분문자", If(DB종류 = "MDB", "#", "'"), "False")
        For Each 대상 As String In New String() {"BUY", "SALE", "상품마스터", "거래처마스터", "상품분류"}
            지역기록("", "DB명_" & 대상, DB명, "False")
            지역기록("", "DB소유자_" & 대상, 소유자, "False")
        Next
        지역기록("", "테이블명_상품마스터", If(b영문, "products", "상품마스터"), "False")
        지역기록("", "테이블명_거래처마스터", If(b영문, "customer", "거래처마스터"), "False")
    End Sub

    Public Shared Function update환경재설정여부(ByVal str As String) As Boolean
        setConfigString만상폴더("환경재설정여부", str, "")
        Return True
    End Function

    Public Shared Sub set최종작업전표종류(ByVal str전표종류 As String)
        setConfigString만상폴더("최종작업전표종류", str전표종류, "")
    End Sub

    ''' <summary>
    ''' True for a server on this machine: localhost, 127.0.0.1, "." or one of its own names and
    ''' addresses (an instance part "\inst" or ",port" is left out).
    ''' </summary>
    Public Shared Function IsLocalIP(ByVal strServer As String) As Boolean
        Dim host As String = LCase(Trim(getsplitvalue(getsplitvalue(CStr(checknull(strServer, "S")), "\", 0), ",", 0)))
        If host = "" OrElse host = "localhost" OrElse host = "." OrElse host = "(local)" OrElse host.StartsWith("127.") Then Return True
        Try
            If host = LCase(Dns.GetHostName()) Then Return True
            For Each ip As IPAddress In Dns.GetHostAddresses(Dns.GetHostName())
                If ip.ToString() = host Then Return True
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

#End Region

#Region "settings into cls작업환경"

    Private Shared ReadOnly 별칭() As String = {"필드_날짜구분문자=str날짜구분문자", "부가세계산여부_매출=b부가세계산여부",
        "부가세포함여부_매입단가=b부가세포함매입단가", "부가세포함여부_매출단가=b부가세포함단가", "소수점자릿수_금액=n소수점자릿수",
        "소수점자릿수_세금계산서합계금액=n소수점자릿수_세금계산서", "플러그인_독립몰연동인증키=플러그인_독립몰인증키"}

    ''' <summary>
    ''' The field of t for a setting name: the same name, or with the b/n/d/str prefix of the field
    ''' (also after a "_", as in 거래명세서_b외상잔액표시여부), or the names that differ (별칭).
    ''' </summary>
    Private Shared Function 필드찾기(ByVal t As Type, ByVal 변수 As String) As FieldInfo
        Dim 이름 As New ArrayList
        For Each s As String In 별칭
            If getsplitvalue(s, 0) = 변수 Then 이름.Add(getsplitvalue(s, 1))
        Next
        변수 = Replace(Replace(변수, "DB분리_", "DB분리여부_"), "접수증AS_", "AS접수증_")
        For Each p As String In New String() {"", "b", "n", "d"}
            이름.Add(p & 변수)
        Next
        Dim i As Integer = InStr(변수, "_")
        Do While i > 0
            이름.Add(Left(변수, i) & "b" & Mid(변수, i + 1))
            i = InStr(i + 1, 변수, "_")
        Loop
        For Each s As String In 이름
            Dim f As FieldInfo = t.GetField(s, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.IgnoreCase)
            If f IsNot Nothing AndAlso Not f.IsLiteral Then Return f
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the field of 작업환경 (or of its 회사정보) that a setting names. True/1/Y are True; a
    ''' number may carry its name in front ("매출가격/요율=2").
    ''' </summary>
    Private Shared Sub 값대입(ByVal 작업환경 As cls작업환경, ByVal 변수 As String, ByVal 값 As String)
        If 작업환경.회사정보 Is Nothing Then 작업환경.회사정보 = New cls회사정보
        Dim target As Object = 작업환경.회사정보
        Dim f As FieldInfo = 필드찾기(GetType(cls회사정보), 변수)
        If f Is Nothing Then
            target = 작업환경
            f = 필드찾기(GetType(cls작업환경), 변수)
        End If
        If f Is Nothing Then Exit Sub
        Select Case Type.GetTypeCode(f.FieldType)
            Case TypeCode.String
                f.SetValue(target, 값)
            Case TypeCode.Boolean
                f.SetValue(target, LCase(값) = "true" OrElse 값 = "1" OrElse UCase(값) = "Y")
            Case TypeCode.Int32, TypeCode.Double
                Dim s() As String = Split(값, "=")
                f.SetValue(target, Convert.ChangeType(Val(s(UBound(s))), f.FieldType))
        End Select
    End Sub

    ''' <summary>
    ''' Loads the local values, then the shared ones: from the local file on a first run, otherwise
    ''' from the server when it is connected and bCanLoad is set.
    ''' </summary>
    Public Shared Function get환경설정값(ByVal 작업환경 As cls작업환경, ByVal bFirstRun As Boolean, ByVal bCanLoad As Boolean) As Boolean
        작업환경.b처음실행여부 = bFirstRun
        If Not get지역환경값(작업환경, " WHERE isitlocal='True'") Then Return False
        If bFirstRun Then Return get지역환경값(작업환경, " WHERE isitlocal <> 'True'")
        If bCanLoad AndAlso g_odbcConnection IsNot Nothing AndAlso g_odbcConnection.State = ConnectionState.Open Then
            Return get공용환경값(작업환경)
        End If
        Return True
    End Function

    Public Shared Function get지역환경값(ByVal 작업환경 As cls작업환경, ByVal whereSql As String) As Boolean
        Try
            For Each row As DataRow In 지역조회(whereSql)
                ' The plain DB_UID/DB_PWD rows are kept blank; the values live encoded (getDBServerInfo).
                If CStr(row("변수")) <> "DB_UID" AndAlso CStr(row("변수")) <> "DB_PWD" Then 값대입(작업환경, CStr(row("변수")), CStr(checknull(row("값"), "S")))
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "지역 환경설정값을 읽을 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    Public Shared Function get공용환경값(ByVal 작업환경 As cls작업환경) As Boolean
        Return 공용환경값읽기(작업환경, True)
    End Function

    Public Shared Function get공용환경값_오류무시(ByVal 작업환경 As cls작업환경) As Boolean
        Return 공용환경값읽기(작업환경, False)
    End Function

    Private Shared Function 공용환경값읽기(ByVal 작업환경 As cls작업환경, ByVal b오류표시 As Boolean) As Boolean
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 변수, 값 FROM " & TBLNAME_환경설정
            dr = cmd.ExecuteReader()
            While dr.Read()
                값대입(작업환경, CStr(checknull(dr.GetValue(0), "S")), CStr(checknull(dr.GetValue(1), "S")))
            End While
            Return True
        Catch ex As Exception
            If b오류표시 Then disErrMsg(scrid, "공용 환경설정값을 읽을 수 없습니다.", ex, 0)
            Return False
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function

#End Region

#Region "shared values (config table)"

    Public Shared Function get공용변수값(ByVal scrid As String, ByVal 변수 As String, ByRef 값 As String) As Boolean
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 값 FROM " & TBLNAME_환경설정 & " WHERE 변수=?"
            cmd.Parameters.AddWithValue("변수", 변수)
            dr = cmd.ExecuteReader()
            If Not dr.Read() Then Return False
            값 = CStr(checknull(dr.GetValue(0), "S"))
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "환경설정값을 읽을 수 없습니다.", ex, 0)
            Return False
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function

    Public Shared Function read공용변수값(ByVal scrid As String, ByVal 변수 As String, ByRef 값 As String) As Boolean
        Return get공용변수값(scrid, 변수, 값)
    End Function

    ''' <summary>
    ''' Updates the shared value, or adds it as a shared, writable row.
    ''' </summary>
    Public Shared Function write공용변수값(ByVal scrid As String, ByVal 변수 As String, ByVal 값 As String) As Boolean
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, dr)
            ' Looked up first: MySQL counts an UPDATE that leaves the value as it was as no row.
            cmd.CommandText = "SELECT COUNT(*) FROM " & TBLNAME_환경설정 & " WHERE 변수=?"
            cmd.Parameters.AddWithValue("변수", 변수)
            Dim b있음 As Boolean = CInt(cmd.ExecuteScalar()) > 0
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("값", CStr(checknull(값, "S")))
            cmd.Parameters.AddWithValue("변수", 변수)
            cmd.CommandText = "UPDATE " & TBLNAME_환경설정 & " SET 값=? WHERE 변수=?"
            If Not b있음 Then cmd.CommandText = "INSERT INTO " & TBLNAME_환경설정 & " (값, 변수, isitlocal, canwrite) VALUES (?, ?, 'False', 'True')"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "환경설정값을 기록할 수 없습니다.", ex, 0)
            Return False
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function

#End Region

#Region "settings sheets (변수, 값, Local, CanWrite)"

    ''' <summary>
    ''' The types of the value cells (the designer's combos, as for DB종류) by variable, so that each
    ''' stays with its variable wherever the row lands.
    ''' </summary>
    Private Shared Function 값형식(ByVal spread As FpSpread) As Hashtable
        Dim h As New Hashtable
        With spread.ActiveSheet
            For i As Integer = 0 To .RowCount - 1
                If .Cells(i, 1).CellType IsNot Nothing Then h(.Cells(i, 0).Text) = .Cells(i, 1).CellType
            Next
        End With
        Return h
    End Function

    Private Shared Sub 시트행(ByVal spread As FpSpread, ByVal row As Integer, ByVal 변수 As Object, ByVal 값 As Object, ByVal isitlocal As Object, ByVal canwrite As Object, ByVal 형식 As Hashtable)
        With spread.ActiveSheet
            .Cells(row, 1).CellType = 형식(CStr(checknull(변수, "S")))
            .Cells(row, 0).Text = CStr(checknull(변수, "S"))
            .Cells(row, 1).Text = CStr(checknull(값, "S"))
            .Cells(row, 2).Text = CStr(checknull(isitlocal, "S"))
            .Cells(row, 3).Text = CStr(checknull(canwrite, "S"))
        End With
    End Sub

    Public Shared Function loadSpread환경변수FromLocal(ByVal scrid As String, ByVal spread As FpSpread, ByVal whereSql As String) As Boolean
        Try
            Dim rows() As DataRow = 지역조회(whereSql)
            Dim 형식 As Hashtable = 값형식(spread)
            spread.ActiveSheet.RowCount = rows.Length
            For i As Integer = 0 To rows.Length - 1
                시트행(spread, i, rows(i)("변수"), rows(i)("값"), rows(i)("isitlocal"), rows(i)("canwrite"), 형식)
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "지역 환경설정값을 읽을 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The shared rows of the config table; b오류무시 keeps a failure silent.
    ''' </summary>
    Public Shared Function loadSpread환경변수FromServer(ByVal scrid As String, ByVal spread As FpSpread, ByVal b오류무시 As Boolean) As Boolean
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 변수, 값, isitlocal, canwrite FROM " & TBLNAME_환경설정 & " WHERE isitlocal <> 'True' ORDER BY 변수"
            dr = cmd.ExecuteReader()
            Dim 형식 As Hashtable = 값형식(spread)
            spread.ActiveSheet.RowCount = 0
            While dr.Read()
                spread.ActiveSheet.RowCount += 1
                시트행(spread, spread.ActiveSheet.RowCount - 1, dr.GetValue(0), dr.GetValue(1), dr.GetValue(2), dr.GetValue(3), 형식)
            End While
            Return True
        Catch ex As Exception
            If Not b오류무시 Then disErrMsg(scrid, "공용 환경설정값을 읽을 수 없습니다.", ex, 0)
            Return False
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function

    Private Shared Function 회사정보항목(ByVal 회사정보 As cls회사정보) As String()
        If 회사정보 Is Nothing Then Return New String() {}
        With 회사정보
            Return New String() {"사업자번호=" & .사업자번호, "상호=" & .상호, "대표자=" & .대표자, "우편번호=" & .우편번호,
                "주소=" & .주소, "전화=" & .전화, "긴급전화=" & .긴급전화, "팩스=" & .팩스, "업태=" & .업태, "업종=" & .업종,
                "주요품목=" & .주요품목, "홈페이지=" & .홈페이지, "전자우편=" & .전자우편, "비고=" & .비고}
        End With
    End Function

    ''' <summary>
    ''' Writes every row of the sheet, and the company details, into the local file; a row without
    ''' a Local flag counts as shared.
    ''' </summary>
    Public Shared Function writeSpread환경변수2Local(ByVal scrid As String, ByVal spread As FpSpread, ByVal 회사정보 As cls회사정보) As Boolean
        Try
            With spread.ActiveSheet
                For i As Integer = 0 To .RowCount - 1
                    If Trim(.Cells(i, 0).Text) <> "" Then
                        지역기록("", Trim(.Cells(i, 0).Text), .Cells(i, 1).Text, If(Trim(.Cells(i, 2).Text) = "", "False", Trim(.Cells(i, 2).Text)))
                    End If
                Next
            End With
            For Each s As String In 회사정보항목(회사정보)
                지역기록("", getsplitvalue(s, 0), Mid(s, InStr(s, "=") + 1), "False")
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "지역 환경설정값을 기록할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    Public Shared Function writeSpread환경변수2Server(ByVal scrid As String, ByVal spread As FpSpread, ByVal 회사정보 As cls회사정보) As Boolean
        With spread.ActiveSheet
            For i As Integer = 0 To .RowCount - 1
                If Trim(.Cells(i, 0).Text) <> "" Then
                    If Not write공용변수값(scrid, Trim(.Cells(i, 0).Text), .Cells(i, 1).Text) Then Return False
                End If
            Next
        End With
        For Each s As String In 회사정보항목(회사정보)
            If Not write공용변수값(scrid, getsplitvalue(s, 0), Mid(s, InStr(s, "=") + 1)) Then Return False
        Next
        Return True
    End Function

#End Region

#Region "licence"

    ' The key scheme is not part of this code, so no key is accepted: every check answers False and
    ' the program runs as an unlicensed copy, as its callers handle it.

    Public Shared Function valid인증키(ByVal 작업환경 As cls작업환경) As Boolean
        Return False
    End Function

    Public Shared Function valid인증키(ByVal 사업자번호 As String, ByVal 상호 As String, ByVal 인증키 As String) As Boolean
        Return False
    End Function

    Public Shared Function valid인증키1(ByVal 사업자번호 As String, ByVal 상호 As String, ByVal 인증키 As String) As Boolean
        Return False
    End Function

    Public Shared Function valid인증키2(ByVal 사업자번호 As String, ByVal 상호 As String, ByVal 인증키 As String) As Boolean
        Return False
    End Function

    Public Shared Function valid인증키3(ByVal 사업자번호 As String, ByVal 상호 As String, ByVal 인증키 As String) As Boolean
        Return False
    End Function

    Public Shared Function valid인증키4(ByVal 사업자번호 As String, ByVal 상호 As String, ByVal 인증키 As String) As Boolean
        Return False
    End Function

    Public Shared Function valid인증키5(ByVal 사업자번호 As String, ByVal 상호 As String, ByVal 인증키 As String) As Boolean
        Return False
    End Function

    Public Shared Function valid인증키7(ByVal 사업자번호 As String, ByVal 상호 As String, ByVal 인증키 As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The first three digits of the business number of an unregistered user (000-00-00000).
    ''' </summary>
    Public Shared Function getZero3() As String
        Return Left(cls작업환경.미인증사업자번호, 3)
    End Function

    ''' <summary>
    ''' The name printed in place of the company name on an unlicensed copy.
    ''' </summary>
    Public Shared Function getDCN() As String
        Return cls작업환경.미인증사용자명
    End Function

#End Region

End Class
