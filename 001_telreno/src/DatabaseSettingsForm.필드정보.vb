' Keeps the settings form's database-location sheets, text boxes, shared settings object `g_작업환경`
' and the apply button in step with each other, and checks licence keys. Every handler first
' checks `m_bDoEvents`, so setting controls in code does not fire this logic back. A sheet edit or
' text change records the new value and enables `btn적용`. On a tab switch, pending changes are
' saved through `process저장하기` before the tab's field sheet is rebuilt. That rebuild, in the
' `set…필드정보` methods, runs only while `m_bCanLoadConfig` is true. `process사용자인증` clears that flag
' when it cannot read the stored key.
Imports System.Data.SqlClient
Imports System.Web
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl


Partial Public Class DatabaseSettingsForm
    Inherits System.Windows.Forms.Form

#Region "거래처마스터_EditModeOff"
    ''' <summary>
    ''' Handles a finished cell edit on the customer-master sheet. Column 1 holds the field name and
    ''' column 0 its value, and only edits in column 0 are acted on. A recognised field updates four
    ''' things: its text box, the matching row in `spread공용환경`, `g_작업환경` and the field map. Any
    ''' other non-blank field name only reaches the field map. Either way the apply button is
    ''' enabled.
    ''' </summary>
    Private Sub spread거래처마스터_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) _
            Handles spread거래처마스터.EditModeOff

        ' Skips work while the form fills its controls in code, so loading values does not mark
        ' the settings as changed.
        If Not m_bDoEvents Then Exit Sub

        Dim x As Integer
        Dim fldName As String = ""
        Dim tbName As String = ""

        With spread거래처마스터.ActiveSheet

            x = .ActiveRowIndex
            ' An edit in the name column (1) is ignored, so renaming a field never writes a value.
            If .ActiveColumnIndex <> 0 Then Exit Sub

            fldName = Trim(.Cells(x, 1).Text)
            tbName = Trim(.Cells(x, 0).Text)

            If fldName = "" Then Exit Sub

            ' Matching runs on the upper-cased name, so a row typed as "db명" still hits the "DB명"
            ' case. The field map below still gets the name as it was typed.
            Select Case fldName.ToUpper
                Case "DB명"
                    edDB명_거래처마스터.Text = cls공통.checknull(tbName, "S")
                    updateSpreadValue(spread공용환경, "DB명_거래처마스터", tbName)
                    g_작업환경.DB명_거래처마스터 = tbName

                Case "DB소유자"
                    ' Under MySQL an owner name is refused. If "dbo" is typed, the user is told,
                    ' and both the local value and the cell are reset to empty, so every later
                    ' step stores "".
                    If g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(tbName, "S") <> "" Then
                        MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", MsgBoxStyle.Information)
                        tbName = ""
                        .SetValue(x, 0, tbName)
                    End If
                    edDB소유자_거래처마스터.Text = cls공통.checknull(tbName, "S")
                    updateSpreadValue(spread공용환경, "DB소유자_거래처마스터", tbName)
                    g_작업환경.DB소유자_거래처마스터 = tbName

                Case "테이블명"
                    ed테이블명_거래처마스터.Text = cls공통.checknull(tbName, "S")
                    updateSpreadValue(spread공용환경, "테이블명_거래처마스터", tbName)
                    g_작업환경.테이블명_거래처마스터 = tbName

            End Select

            ' Runs for any non-blank field name, including names the Select does not recognise.
            m_거래처필드.update필드값(ScreenId, fldName, tbName)
            btn적용.Enabled = True

        End With

    End Sub

#End Region

#Region "상품분류_EditModeOff"
    ''' <summary>
    ''' Same flow as the customer-master handler, for the product-category import sheet. This one
    ''' leaves `spread공용환경` alone and only updates the text boxes, `g_작업환경` and `m_상품분류필드_가져오기`.
    ''' </summary>
    Private Sub spread상품분류_가져오기_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) _
            Handles spread상품분류_가져오기.EditModeOff
        If Not m_bDoEvents Then Exit Sub

        Dim x As Integer
        Dim fldName As String = ""
        Dim tbName As String = ""

        With spread상품분류_가져오기.ActiveSheet

            x = .ActiveRowIndex
            If .ActiveColumnIndex <> 0 Then Exit Sub

            fldName = Trim(.Cells(x, 1).Text)
            tbName = Trim(.Cells(x, 0).Text)

            If fldName = "" Then Exit Sub

            Select Case fldName.ToUpper
                Case "DB명"
                    edDB명_상품분류_가져오기.Text = cls공통.checknull(tbName, "S")
                    g_작업환경.DB명_상품분류_가져오기 = tbName

                Case "DB소유자"
                    ' Same MySQL rule as above: a non-empty owner is cleared in the cell and
                    ' stored as "".
                    If g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(tbName, "S") <> "" Then
                        MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", MsgBoxStyle.Information)
                        tbName = ""
                        .SetValue(x, 0, tbName)
                    End If
                    edDB소유자_상품분류_가져오기.Text = cls공통.checknull(tbName, "S")
                    g_작업환경.DB소유자_상품분류_가져오기 = tbName

                Case "테이블명"
                    ed테이블명_상품분류_가져오기.Text = cls공통.checknull(tbName, "S")
                    g_작업환경.테이블명_상품분류_가져오기 = tbName

            End Select

            m_상품분류필드_가져오기.update필드값(ScreenId, fldName, tbName)
            btn적용.Enabled = True

        End With

    End Sub

#End Region


    ''' <summary>
    ''' The text-change and check-change handlers below only mark the settings as changed. They
    ''' don't copy the text anywhere; the values are read when saving.
    ''' </summary>
    Private Sub edDB명_상품마스터_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB명_상품마스터.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub edDB소유자_상품마스터_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB소유자_상품마스터.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub ed테이블명_상품마스터_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles ed테이블명_상품마스터.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub


    Private Sub edDB명_상품마스터_가져오기_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB명_상품마스터_가져오기.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub edDB소유자_상품마스터_가져오기_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB소유자_상품마스터_가져오기.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub ed테이블명_상품마스터_가져오기_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles ed테이블명_상품마스터_가져오기.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub


    Private Sub chkDB분리_상품마스터_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles chkDB분리_상품마스터.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub chkDB분리_거래처마스터_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles chkDB분리_거래처마스터.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub chkDB분리_상품분류_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub

    Private Sub edDB명_거래처마스터_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB명_거래처마스터.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub edDB소유자_거래처마스터_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB소유자_거래처마스터.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub ed테이블명_거래처마스터_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles ed테이블명_거래처마스터.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub

    ''' <summary>
    ''' Despite its name, this handler and the next two are wired to the product-category import
    ''' text boxes.
    ''' </summary>
    Private Sub edDB명_상품분류_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB명_상품분류_가져오기.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub edDB소유자_상품분류_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles edDB소유자_상품분류_가져오기.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub
    Private Sub ed테이블명_상품분류_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles ed테이블명_상품분류_가져오기.TextChanged
        If Not m_bDoEvents Then Exit Sub
        btn적용.Enabled = True
    End Sub

    ''' <summary>
    ''' Finds the first row in column 1 whose trimmed text equals `strName` and writes `strVal` into
    ''' column 0 of that row. The scan stops at the first blank name, so rows after a gap are never
    ''' reached and a missing name changes nothing.
    ''' </summary>
    Private Sub updateSpreadValue필드정보(ByRef spread As FpSpread, ByVal strName As String, ByVal strVal As String)
        Dim x As Integer
        With spread.ActiveSheet
            For x = 0 To .RowCount - 1

                If Trim(.Cells(x, 1).Text) = "" Then
                    Exit For
                End If

                If Trim(.Cells(x, 1).Text) = strName Then
                    .Cells(x, 0).Text = strVal
                    Exit For
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Pushes the three table-location values into the field map before loadSpread, so the sheet
    ''' reflects g_작업환경. The first failed step skips the rest, including loadSpread. Exceptions are
    ''' shown to the user and nothing is returned to the caller.
    ''' </summary>
    Private Sub set상품마스터필드정보()
        ' Each `update필드값` call must succeed before the next one runs, and `loadSpread` only runs
        ' after all three.
        Dim result As Boolean = True
        Try
            If m_bCanLoadConfig Then

                result = m_상품필드.update필드값(ScreenId, "DB명", g_작업환경.DB명_상품마스터)
                If result = False Then Exit Sub

                result = m_상품필드.update필드값(ScreenId, "DB소유자", g_작업환경.DB소유자_상품마스터)
                If result = False Then Exit Sub

                result = m_상품필드.update필드값(ScreenId, "테이블명", g_작업환경.테이블명_상품마스터)
                If result = False Then Exit Sub

                result = m_상품필드.loadSpread(ScreenId, spread상품마스터)
                If result = False Then Exit Sub
            End If
        Catch ex As Exception
            result = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as `set상품마스터필드정보`, using the product-master import values and sheet.
    ''' </summary>
    Private Sub set상품마스터필드정보_가져오기()
        Dim result As Boolean = True
        Try
            If m_bCanLoadConfig Then

                result = m_상품필드_가져오기.update필드값(ScreenId, "DB명", g_작업환경.DB명_상품마스터_가져오기)
                If result = False Then Exit Sub

                result = m_상품필드_가져오기.update필드값(ScreenId, "DB소유자", g_작업환경.DB소유자_상품마스터_가져오기)
                If result = False Then Exit Sub

                result = m_상품필드_가져오기.update필드값(ScreenId, "테이블명", g_작업환경.테이블명_상품마스터_가져오기)
                If result = False Then Exit Sub

                result = m_상품필드_가져오기.loadSpread(ScreenId, spread상품마스터_가져오기)
                If result = False Then Exit Sub
            End If
        Catch ex As Exception
            result = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence for the customer master. It rebuilds `spread거래처마스터` from `g_작업환경` after the
    ''' customer-master tab is selected.
    ''' </summary>
    Private Sub set거래처마스터필드정보()
        Dim result As Boolean = True
        Try
            If m_bCanLoadConfig Then

                result = m_거래처필드.update필드값(ScreenId, "DB명", g_작업환경.DB명_거래처마스터)
                If result = False Then Exit Sub

                result = m_거래처필드.update필드값(ScreenId, "DB소유자", g_작업환경.DB소유자_거래처마스터)
                If result = False Then Exit Sub

                result = m_거래처필드.update필드값(ScreenId, "테이블명", g_작업환경.테이블명_거래처마스터)
                If result = False Then Exit Sub

                result = m_거래처필드.loadSpread(ScreenId, spread거래처마스터)
                If result = False Then Exit Sub

            End If
        Catch ex As Exception
            result = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence for the product-category import map and sheet.
    ''' </summary>
    Private Sub set상품분류필드정보_가져오기()
        Dim result As Boolean = True
        Try
            If m_bCanLoadConfig Then

                result = m_상품분류필드_가져오기.update필드값(ScreenId, "DB명", g_작업환경.DB명_상품분류_가져오기)
                If result = False Then Exit Sub

                result = m_상품분류필드_가져오기.update필드값(ScreenId, "DB소유자", g_작업환경.DB소유자_상품분류_가져오기)
                If result = False Then Exit Sub

                result = m_상품분류필드_가져오기.update필드값(ScreenId, "테이블명", g_작업환경.테이블명_상품분류_가져오기)
                If result = False Then Exit Sub

                result = m_상품분류필드_가져오기.loadSpread(ScreenId, spread상품분류_가져오기)
                If result = False Then Exit Sub

            End If
        Catch ex As Exception
            result = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored licence key into `g_작업환경.인증키` only when the ODBC connection exists and is
    ''' open and config loading is allowed. A missing or closed connection leaves the result true,
    ''' so the flag stays as it was. A false return or an exception turns `m_bCanLoadConfig` off,
    ''' which stops all later field-sheet rebuilds.
    ''' </summary>
    Private Sub process사용자인증()

        Dim result As Boolean = True

        Try
            If Not DbManager.g_odbcConnection Is Nothing Then
                If DbManager.g_odbcConnection.State = ConnectionState.Open Then
                    If m_bCanLoadConfig Then
                        result = g_작업환경.환경설정.get공용변수값(ScreenId, "인증키", g_작업환경.인증키)
                        If result = False Then GoTo goExit
                    End If
                End If
            End If
        Catch ex As Exception
            result = False
        End Try

goExit:
        If result = False Then
            m_bCanLoadConfig = False
        End If
    End Sub

    '###############################################################
    '###############################################################
    Private Sub utc1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles SettingsTabControl.SelectedTabChanged
        If Not m_bDoEvents Then Exit Sub

        ' For the four field-sheet tabs, any unsaved change (apply button enabled) is saved first.
        ' The sheet is then rebuilt from `g_작업환경`, so it shows the saved values rather than ones
        ' pending on another tab.
        Select Case e.Tab.Key

            Case "회사정보"
                '## 다른 탭을 기준
                '## 창이 열리는 시점이 다름.

            Case "지역환경"
                '## 다른 탭을 기준
                '## 창이 열리는 시점이 다름.

            Case "공용환경"
                '## 다른 탭을 기준
                '## 창이 열리는 시점이 다름.

            Case "상품마스터"
                If btn적용.Enabled Then
                    process저장하기()
                End If
                set상품마스터필드정보()

            Case "거래처마스터"
                If btn적용.Enabled Then
                    process저장하기()
                End If
                set거래처마스터필드정보()

            Case "상품분류_매핑"
                '## spread 물리적으로 부착된 컨트롤

            Case "상품마스터_가져오기"
                If btn적용.Enabled Then
                    process저장하기()
                End If
                set상품마스터필드정보_가져오기()

            Case "상품분류_가져오기"
                If btn적용.Enabled Then
                    process저장하기()
                End If
                set상품분류필드정보_가져오기()

            ' Only re-reads the stored key; nothing is saved on entering this tab.
            Case "사용자인증"
                process사용자인증()

        End Select

    End Sub


    '###############################################################
    '###############################################################
    Private Function check사용자필수항목() As Boolean

        ' Business number and company name are checked in that order. The first blank one switches
        ' to the company-info tab and takes focus, so the user sees only one message at a time.
        If Trim(ed사업자번호.Text) = "" Then
            MsgBox("사업자번호를 입력하여 주십시오.", MsgBoxStyle.Information)
            SettingsTabControl.SelectedTab = utp회사정보.Tab
            ed사업자번호.Focus()
            Return False
        End If

        If Trim(ed상호.Text) = "" Then
            MsgBox("상호를 입력하여 주십시오.", MsgBoxStyle.Information)
            SettingsTabControl.SelectedTab = utp회사정보.Tab
            ed상호.Focus()
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Checks the main licence key against the business number and company name typed on the form.
    ''' A valid key goes into `g_작업환경` and the `인증키` row of `spread공용환경`, and marks the settings for
    ''' saving.
    ''' </summary>
    Private Sub btn인증키확인_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        ' An empty key is rejected before validation, so `valid인증키` never sees a blank key.
        If Trim(ed인증키.Text) = "" Then
            MsgBox("인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed인증키.Focus()
            Exit Sub
        End If

        If g_작업환경.환경설정.valid인증키(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(ed인증키.Text)) = False Then
            MsgBox("인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        g_작업환경.인증키 = Trim(ed인증키.Text)
        updateSpreadValue(spread공용환경, "인증키", g_작업환경.인증키)
        btn적용.Enabled = True

        MsgBox("인증키가 확인되었습니다. 올바른 인증키입니다.", MsgBoxStyle.Information)

        '## 사업자번호가 000으로 시작하면 testMode로 간주함
        If Mid(g_작업환경.회사정보.사업자번호, 1, 3) <> "000" Then
            ' The prefix is read from `g_작업환경.회사정보`, not from the text box that was just
            ' validated. This branch can only turn network use on, never off.
            g_작업환경.m_b네트워크사용가능 = True
        End If

        ' After success the request link and check button are hidden, so the key cannot be checked
        ' again until the form is reopened.
        llb인증키요청.Visible = False
        btn인증키확인.Visible = False

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        openWebPage("http://www.vendor.example/Join/Provision.asp")
    End Sub

    ''' <summary>
    ''' Requires business number and company name before `process사용자정보출력` runs.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        process사용자정보출력()
    End Sub

    '###############################################################
    '###############################################################

    Private Sub edDB_포트_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles edDB_포트.TextChanged
        If Not m_bDoEvents Then Exit Sub
        ' Copies each keystroke into the `DB포트` row of `spread지역환경`. Unlike the other text
        ' handlers, it does not enable the apply button.
        updateSpreadValue(spread지역환경, "DB포트", Trim(edDB_포트.Text))
    End Sub

    Private Sub process만상DB연결()

        ' `attach만상DB파일` is given `g_작업환경.DB명`. After a successful attach, the attach and rename
        ' links are disabled and the detach link is enabled, even if the connection test that
        ' follows fails.
        If cls자료관리.attach만상DB파일(g_작업환경.DB명) = True Then
            chkDB생성포함.Checked = False

            llb기존만상DB연결하기.Enabled = False
            llb만상DB분리하기.Enabled = True
            llb분리DB파일명변경.Enabled = False

            ' A failed connection test shows no message here, and the form stays open with the
            ' link states already changed.
            If process연결시험() = True Then
                m_bCanLoadConfig = True
                m_bFirstRun = False

                ' Shared settings are re-read with errors ignored. The dialog is refreshed only
                ' when that read reports success.
                If g_작업환경.환경설정.get공용환경값_오류무시(g_작업환경) = True Then
                    setDialogItems_공용환경()
                End If

                MsgBox("만상DB가 정상적으로 연결되었습니다." & vbCrLf & vbCrLf & _
                        "만상이 종료된 후에 다시 실행하여 주십시오." & vbCrLf & vbCrLf & _
                        "[확인] 버튼을 클릭하면 만상이 종료됩니다.", MsgBoxStyle.Information)
                ' The form closes right after the message is dismissed, and the message asks the
                ' user to restart.
                Me.Close()
            End If

        Else
            MsgBox("기존 만상DB를 연결하지 못하였습니다.", MsgBoxStyle.Exclamation)

        End If

    End Sub

    Private Sub llb기존만상DB연결하기_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb기존만상DB연결하기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        process만상DB연결()

    End Sub

    ''' <summary>
    ''' Resets to MSSQL defaults. The shared variables are copied for MSSQL, the mode flags are set
    ''' as for a first run with config loading off, and the dialog is rebuilt.
    ''' </summary>
    Private Sub btn기본값_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn기본값.Click
        If Not m_bDoEvents Then Exit Sub

        g_작업환경.환경설정.변수값복사("MSSQL")
        g_작업환경.DB종류 = "MSSQL"

        m_bFirstRun = True
        m_bCanLoadConfig = False
        m_bInitLocalConfig = True
        setDialogItems()

        ' Set again after `setDialogItems`, so `DB종류` is MSSQL whatever that call left in it.
        g_작업환경.DB종류 = "MSSQL"

        ' The port comes from the first non-blank source in this order: the config-folder value,
        ' the value from `getMSDEPort`, then the literal default. If the first two are blank, the
        ' literal is used.
        Dim szTemp As String = Trim(cls환경설정.getConfigString만상폴더("DB포트", ""))
        If szTemp = "" Then
            szTemp = Trim(cls시스템환경.getMSDEPort())
        End If
        If szTemp = "" Then
            szTemp = "1435"
        End If

        g_작업환경.DB포트 = szTemp
        g_작업환경.DB명 = "BriteTec"

        ' These three rows of `spread지역환경` are written directly. The default database name set
        ' above goes to `g_작업환경` and the sheet, but not to a text box.
        updateSpreadValue(spread지역환경, "DB종류", g_작업환경.DB종류)
        updateSpreadValue(spread지역환경, "DB포트", g_작업환경.DB포트)
        updateSpreadValue(spread지역환경, "DB명", g_작업환경.DB명)

        ' Setting this text also fires `edDB_포트_TextChanged`, which writes the same port to the
        ' sheet again when `m_bDoEvents` is set.
        edDB_포트.Text = g_작업환경.DB포트
        pmDB서버암호변경.Enabled = True
        pmDB서버포트변경.Enabled = True
        llbDB서버암호보기.Enabled = True
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        System.Diagnostics.Process.Start("http://www.vendor.example/MyPage/code_preinsert.asp")
    End Sub

    ''' <summary>
    ''' Same check-and-store flow as the main licence key, for the first plugin key. It calls
    ''' `valid인증키1` and writes to `플러그인_G마켓인증키`.
    ''' </summary>
    Private Sub btnG마켓인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG마켓인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        If Trim(edG마켓인증키.Text) = "" Then
            MsgBox("G마켓인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            edG마켓인증키.Focus()
            Exit Sub
        End If

        If g_작업환경.환경설정.valid인증키1(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(edG마켓인증키.Text)) = False Then
            MsgBox("G마켓인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        g_작업환경.플러그인_G마켓인증키 = Trim(edG마켓인증키.Text)
        updateSpreadValue(spread공용환경, "플러그인_G마켓인증키", g_작업환경.플러그인_G마켓인증키)
        btn적용.Enabled = True

        MsgBox("G마켓인증키가 확인되었습니다. 올바른 G마켓인증키입니다.", MsgBoxStyle.Information)

        ' Only the check button is hidden; the key text box stays editable.
        btnG마켓인증키확인.Visible = False
    End Sub

    ''' <summary>
    ''' Same flow for the second plugin key. It calls `valid인증키2` and writes to `플러그인_다나와인증키`.
    ''' </summary>
    Private Sub btn다나와인증키확인_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn다나와인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        If Trim(ed다나와인증키.Text) = "" Then
            MsgBox("다나와인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed다나와인증키.Focus()
            Exit Sub
        End If

        If g_작업환경.환경설정.valid인증키2(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(ed다나와인증키.Text)) = False Then
            MsgBox("다나와인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        g_작업환경.플러그인_다나와인증키 = Trim(ed다나와인증키.Text)
        updateSpreadValue(spread공용환경, "플러그인_다나와인증키", g_작업환경.플러그인_다나와인증키)
        btn적용.Enabled = True

        MsgBox("다나와인증키가 확인되었습니다. 올바른 다나와인증키입니다.", MsgBoxStyle.Information)

        btn다나와인증키확인.Visible = False
    End Sub

    ''' <summary>
    ''' Same flow for the third plugin key. It calls `valid인증키3` and writes to `플러그인_에누리인증키`.
    ''' </summary>
    Private Sub btn에누리인증키확인_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn에누리인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        If Trim(ed에누리인증키.Text) = "" Then
            MsgBox("에누리인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed에누리인증키.Focus()
            Exit Sub
        End If

        If g_작업환경.환경설정.valid인증키3(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(ed에누리인증키.Text)) = False Then
            MsgBox("에누리인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The trimmed key is stored only after validation passes, so a rejected key leaves the
        ' earlier value in place.
        g_작업환경.플러그인_에누리인증키 = Trim(ed에누리인증키.Text)
        updateSpreadValue(spread공용환경, "플러그인_에누리인증키", g_작업환경.플러그인_에누리인증키)
        btn적용.Enabled = True

        MsgBox("에누리인증키가 확인되었습니다. 올바른 에누리인증키입니다.", MsgBoxStyle.Information)

        btn에누리인증키확인.Visible = False

    End Sub
End Class
