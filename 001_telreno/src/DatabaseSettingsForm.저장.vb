' Saves database and company settings from two spread grids to local and server configuration
' stores, tests an ODBC connection, creates the database and its tables on request, and previews a
' one-page company-information printout. process저장하기 reads form values into Common.g_작업환경,
' validates the connection fields, writes settings and reloads them. process저장후종료 and process테이블생성
' build on it. process연결시험 opens the connection with DbManager globals copied from the same
' environment object. The DB-creation checkbox, m_bFirstRun and m_bCanLoadConfig are shared by
' these methods and steer where settings go. The print handlers share the position fields reset in
' BeginPrint.
Imports System.Data.Odbc
Imports System.Drawing.Printing

Partial Public Class DatabaseSettingsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When this is "0000", process저장후종료 skips reopening the database and loading DB configuration
    ''' after saving.
    ''' </summary>
    Friend m_strCallerID As String = ""
    Friend m_b오류발생 As Boolean = False
    Private m_bModified As Boolean = False
    ''' <summary>
    ''' When true, process저장하기 writes the shared spread to the local store instead of the server. A
    ''' successful table creation clears it.
    ''' </summary>
    Friend m_bFirstRun As Boolean = False
    ''' <summary>
    ''' Passed to get환경설정값 on reload. process연결시험 sets it false while the DB-creation checkbox is
    ''' checked, and true otherwise.
    ''' </summary>
    Private m_bCanLoadConfig As Boolean = True
    Private m_bInitLocalConfig As Boolean = True
    ''' <summary>
    ''' When true, table creation suppresses its success message boxes, but TableCreatedDialog is
    ''' still shown.
    ''' </summary>
    Friend m_bAutoCreateDBTable As Boolean = False
    ''' <summary>
    ''' Set true only after a completed save-and-close; cancelling clears it.
    ''' </summary>
    Private m_bSuccess As Boolean = False
    Private m_bDoEvents As Boolean = False
    Private m_상품필드 As New cls상품마스터_필드정보()
    Private m_상품필드_가져오기 As New cls상품마스터_필드정보_가져오기()
    Private m_거래처필드 As New cls거래처마스터_필드정보()
    Private m_상품분류필드_가져오기 As New cls상품분류_필드정보_가져오기("")
    Private m_bUseMSDE As Boolean = False
    ''' <summary>
    ''' Print-layout state: origin in printer units plus row and page counters, reset at the start
    ''' of every print job.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2F
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    Private current_row As Integer = 0
    Private page_no As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_bDoEvents = False
        m_bModified = False
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Returns false when a required field is empty, a settings write fails or an exception occurs.
    ''' The result is also kept in m_bModified.
    ''' </summary>
    Private Function process저장하기() As Boolean
        Dim bRet As Boolean = True
        Dim ex As Exception

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Form values are pulled into the global environment first, so the required-field
            ' check sees what the user just entered.
            get회사정보()
            get설정값()

            ' Throwing routes to the Catch, which shows the message and returns false.
            If Not 필수항목검사() Then
                Throw New Exception("값이 입력되지 않은 항목이 있습니다.")
            End If

            ' First run writes the shared spread locally; otherwise it goes to the server unless
            ' the DB-creation checkbox is checked. If that box is checked outside a first run, the
            ' shared spread is not written at all.
            If m_bFirstRun Then
                bRet = Common.g_작업환경.환경설정.writeSpread환경변수2Local(ScreenId, spread공용환경, Common.g_작업환경.회사정보)
                If Not bRet Then Exit Try
            ElseIf Not chkDB생성포함.Checked Then
                bRet = Common.g_작업환경.환경설정.writeSpread환경변수2Server(ScreenId, spread공용환경, Common.g_작업환경.회사정보)
                If Not bRet Then Exit Try
            End If

            ' Reached only if the shared write succeeded or was skipped; the regional spread is
            ' always stored locally.
            bRet = Common.g_작업환경.환경설정.writeSpread환경변수2Local(ScreenId, spread지역환경, Common.g_작업환경.회사정보)
            If Not bRet Then Exit Try

            ' Marks reconfiguration as done in both stores and refreshes server info before any
            ' reload.
            bRet = Common.g_작업환경.환경설정.update환경재설정여부("False")
            cls환경설정.setConfigString만상폴더("환경설정여부", "True", "")
            Common.g_작업환경.setDBServerInfo()

            ' Reloading is skipped while a database is still to be created.
            If Not chkDB생성포함.Checked Then
                bRet = Common.g_작업환경.환경설정.get환경설정값(Common.g_작업환경, m_bFirstRun, m_bCanLoadConfig)
                If Not bRet Then Exit Try
            End If
        Catch ex
            Me.Cursor = Cursors.Default
            bRet = False
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try

        ' Placed after Try so the cursor is restored on success, early exit and exception alike.
        Me.Cursor = Cursors.Default
        m_bModified = bRet
        Return bRet
    End Function

    ''' <summary>
    ''' Checks all six connection fields without stopping early; any empty string makes the result
    ''' false.
    ''' </summary>
    Private Function 필수항목검사() As Boolean
        Dim bRet As Boolean = True

        With Common.g_작업환경
            If .DB종류 = "" Then bRet = False
            If .DB서버 = "" Then bRet = False
            If .DB포트 = "" Then bRet = False
            If .DB명 = "" Then bRet = False
            If .DB_UID = "" Then bRet = False
            If .DB_PWD = "" Then bRet = False
        End With

        Return bRet
    End Function

    ''' <summary>
    ''' Saves, copies credentials into DbManager and reconnects. The form closes only when every
    ''' step succeeds; any failure leaves it open.
    ''' </summary>
    Private Sub process저장후종료()
        Dim bRet As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            If Not process저장하기() Then Exit Try

            DbManager.g_strDBServer = Common.g_작업환경.DB서버
            DbManager.g_strDBPort = Common.g_작업환경.DB포트
            DbManager.g_strID = Common.g_작업환경.DB_UID
            DbManager.g_strPWD = Common.g_작업환경.DB_PWD

            ' Other callers need a live connection and DB configuration loaded before the form
            ' closes.
            If m_strCallerID <> "0000" Then
                If Not DbManager.openDB도소매관리(DbManager.g_odbcConnection, Common.g_작업환경.작업일자, True) Then Exit Try
                If Not Common.g_작업환경.getDBConfig(ScreenId) Then Exit Try
            End If

            bRet = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bRet = False
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try

        Me.Cursor = Cursors.Default
        If Not bRet Then Return

        m_bSuccess = True
        Close()
    End Sub

    ''' <summary>
    ''' Points the five DB-name keys in the shared spread at the current database name, used right
    ''' after a new database is created.
    ''' </summary>
    Private Sub set회사환경DB명()
        updateSpreadValue(spread공용환경, "DB명_BUY", Common.g_작업환경.DB명)
        updateSpreadValue(spread공용환경, "DB명_SALE", Common.g_작업환경.DB명)
        updateSpreadValue(spread공용환경, "DB명_거래처마스터", Common.g_작업환경.DB명)
        updateSpreadValue(spread공용환경, "DB명_상품마스터", Common.g_작업환경.DB명)
        updateSpreadValue(spread공용환경, "DB명_상품분류", Common.g_작업환경.DB명)
    End Sub

    ''' <summary>
    ''' Returns true only when create전체 succeeds. Confirmation is asked only when no database is
    ''' being created.
    ''' </summary>
    Private Function process테이블생성() As Boolean
        Dim bRet As Boolean = False

        Try
            If Not chkDB생성포함.Checked AndAlso MsgBox("이 작업은 DB서버에 테이블을 생성하고 필요한 기본 자료를 등록합니다." & vbCrLf & "이미 이 작업을 실행한 경우 다시 이 작업을 실행할 필요는 없습니다." & vbCrLf & "이 작업을 계속하시겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Return False
            End If

            Me.Cursor = Cursors.WaitCursor

            ' Pending edits are saved first only when the apply button is enabled; a failed save
            ' aborts.
            If btn적용.Enabled AndAlso Not process저장하기() Then Exit Try

            Dim dataTable As New cls데이터테이블("")

            ' After a successful createDatabase the checkbox is cleared. process연결시험 then connects
            ' using the real DB name and sets m_bCanLoadConfig true.
            If chkDB생성포함.Checked AndAlso cls데이터테이블.createDatabase(ScreenId, Common.g_작업환경.DB명) Then
                If Not m_bAutoCreateDBTable Then
                    Me.Cursor = Cursors.Default
                    MsgBox("DB [" & Common.g_작업환경.DB명 & "]이(가) 정상적으로 생성되었습니다.", MsgBoxStyle.Information)
                End If
                chkDB생성포함.Checked = False
                If Not process연결시험() Then Exit Try
                set회사환경DB명()
            End If

            ' m_bFirstRun is cleared before the second save. With the checkbox also clear, that
            ' save writes the shared spread to the server rather than locally.
            If dataTable.create전체(ScreenId) Then
                m_bFirstRun = False
                Me.Cursor = Cursors.Default
                If Not m_bAutoCreateDBTable Then
                    Me.Cursor = Cursors.Default
                    MsgBox("DB 테이블이 정상적으로 생성되었습니다.", MsgBoxStyle.Information)
                End If
                Dim dlg As New TableCreatedDialog()
                dlg.ShowDialog()
                process저장하기()
                bRet = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        Return bRet
    End Function

    ''' <summary>
    ''' Returns true when the connection opens and table names are updated. A failed connection
    ''' clears m_bModified and explains the failure.
    ''' </summary>
    Private Function process연결시험() As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim bRet As Boolean = False
        Dim strSQL, strMsg As String
        Dim strDBName As String = ""

        Try
            get설정값()

            ' With MSDE while creating a database, an open connection is switched to master before
            ' it is closed.
            If m_bUseMSDE AndAlso chkDB생성포함.Checked AndAlso DbManager.g_odbcConnection IsNot Nothing Then
                If DbManager.g_odbcConnection.State = ConnectionState.Open Then
                    DbManager.setodbcCmd(odbcCmd, odbcReader)
                    strSQL = "use master"
                    odbcCmd.CommandText = strSQL
                    odbcCmd.ExecuteNonQuery()
                    DbManager.resetodbcCmd(odbcCmd, odbcReader)
                End If
                DbManager.closeDB도소매관리()
            End If

            DbManager.g_strDBServer = Common.g_작업환경.DB서버
            DbManager.g_strDBPort = Common.g_작업환경.DB포트
            DbManager.g_strID = Common.g_작업환경.DB_UID
            DbManager.g_strPWD = Common.g_작업환경.DB_PWD

            ' The DB name is blanked so the connection opens without a target database. The saved
            ' name is restored after the Try, even on exceptions.
            If chkDB생성포함.Checked Then
                strDBName = Common.g_작업환경.DB명
                Common.g_작업환경.DB명 = ""
            End If

            bRet = DbManager.openDB도소매관리(DbManager.g_odbcConnection, Now, True)
            ' A local server gets a short failure message. A remote one adds a firewall hint: for
            ' DB종류 "MSSQL" and port "1433" it names TCP port 1433 and UDP port 1434; other types
            ' name only the TCP port.
            If Not bRet Then
                m_bModified = False
                If cls환경설정.IsLocalIP(Common.g_작업환경.DB서버) Then
                    MsgBox("연결 실패!" & vbCrLf & vbCrLf & "DB서버에 연결하지 못하였습니다.", MsgBoxStyle.Information)
                    Exit Try
                End If

                strMsg = "연결 실패!" & vbCrLf & vbCrLf & "DB서버에 연결하지 못하였습니다." & vbCrLf
                strMsg &= vbCrLf
                strMsg = strMsg & "원격지 컴퓨터의 방화벽이 활성화되어 있는 경우 TCP 포트번호 [" & Common.g_작업환경.DB포트 & "]"
                If Common.g_작업환경.DB종류 = "MSSQL" Then
                    strMsg &= vbCrLf & " 및 UDP 포트번호 [1434]가 "
                Else
                    strMsg &= "가" & vbCrLf
                End If
                strMsg &= "사용가능한 상태로 되어 있는지 확인하여 주십시오."
                MsgBox(strMsg, MsgBoxStyle.Information)
                Exit Try
            End If

            Common.g_작업환경.테이블명변경()

            m_bCanLoadConfig = False
            If Not chkDB생성포함.Checked Then
                m_bCanLoadConfig = True
            End If

            bRet = True
        Catch ex As Exception
            bRet = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Restores the blanked name only if one was actually saved.
        If chkDB생성포함.Checked And Not strDBName = "" Then
            Common.g_작업환경.DB명 = strDBName
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Clears the success flag and closes without saving.
    ''' </summary>
    Private Sub process취소()
        Try
            Me.Cursor = Cursors.WaitCursor
            m_bSuccess = False
        Catch ex As Exception
        End Try

        Me.Cursor = Cursors.Default
        Close()
    End Sub

    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        base_x = 0
        base_y = mm2unit(0)
        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.EndPrint
    End Sub

    ''' <summary>
    ''' Converts through cls작업환경.mm2punit; CInt then rounds to the nearest whole printer unit.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function

    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CInt(cls작업환경.punit2mm(CSng(unit)))
    End Function

    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim brush As SolidBrush
        Dim x, y As Single
        Dim fntSmall, fntData, fntTitle, fntMedium As Font
        Dim pen As New Pen(Color.Black)

        fntSmall = New Font("돋움", 2.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
        fntTitle = New Font("굴림", 5.0F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
        fntData = New Font("돋움", 3.3F, FontStyle.Regular, GraphicsUnit.Millimeter)
        fntMedium = New Font("돋움", 4.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
        brush = New SolidBrush(Color.Black)

        Dim row As Integer = current_row
        Dim strText As String
        Dim strTitle As String = "사용자정보"
        Dim pos_x, pos_y As Single

        With Common.g_작업환경.회사정보
            x = base_x
            y = base_y + mm2unit(10)
            pos_x = x
            pos_y = y
            e.Graphics.DrawString(strTitle, fntTitle, brush, pos_x, pos_y)

            x = base_x
            y = base_y + mm2unit(21)
            pos_x = x
            pos_y = y

            strText = "사업자번호: " & .사업자번호
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "상호: " & .상호
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "대표자: " & .대표자
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "우편번호: " & .우편번호
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "주소: " & .주소
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "전화: " & .전화
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "긴급전화: " & .긴급전화
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "팩스: " & .팩스
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "업태: " & .업태
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "업종: " & .업종
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "주요품목: " & .주요품목
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "홈페이지: " & .홈페이지
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "전자우편: " & .전자우편
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            strText = "비고: " & .비고
            e.Graphics.DrawString(strText, fntData, brush, pos_x, pos_y)
            pos_y += mm2unit(4.949999999999999)

            current_row = row
            page_no = page_no + 1
            ' Everything fits on one page, so printing stops here.
            e.HasMorePages = False
        End With

        ' Drawing objects are created per page and released here.
        fntSmall.Dispose()
        fntData.Dispose()
        fntTitle.Dispose()
        fntMedium.Dispose()
        brush.Dispose()
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the document for the company-information page and opens a print preview. Errors are
    ''' reported through disErrMsg.
    ''' </summary>
    Private Sub process사용자정보출력()
        Dim ex As Exception

        Try
            With PrintDocument1
                With .DefaultPageSettings.PrinterSettings
                End With

                With .DefaultPageSettings
                    .Landscape = False
                    ' PaperSize takes hundredths of an inch, so 827 × 1169 gives 8.27 × 11.69
                    ' inches (A4 portrait) with zero margins.
                    .PaperSize = New PaperSize("A4", 827, 1169)
                    .Margins.Left = 0
                    .Margins.Top = 0
                    .Margins.Right = 0
                    .Margins.Bottom = 0
                End With

                .DocumentName = "사용자정보"
                ' Removing before adding keeps repeated calls from stacking extra subscriptions to
                ' each print event.
                RemoveHandler .BeginPrint, AddressOf pd1_BeginPrint
                AddHandler .BeginPrint, AddressOf pd1_BeginPrint
                RemoveHandler .EndPrint, AddressOf pd1_EndPrint
                AddHandler .EndPrint, AddressOf pd1_EndPrint
                RemoveHandler .PrintPage, AddressOf pd1_PrintPage
                AddHandler .PrintPage, AddressOf pd1_PrintPage
            End With

            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
