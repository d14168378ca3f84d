''' <summary>
''' A dialog that gathers the settings for importing Danawa sales data from an Excel file: the file
''' path, whether to update existing records, whether unit prices include VAT, and whether to add a
''' shipping charge at a given unit price. On load, initForms fills the controls from the public
''' fields, the global work environment, a stored shared setting and the "운반비" product record.
''' process실행 checks the path, copies the control values back into the public fields, saves the
''' shipping flag and closes with m_bSelected True, so the caller reads the fields after the dialog
''' closes. Cancelling closes with m_bSelected False.
''' </summary>
Public Class DanawaSalesImportForm
    '----------------------------------------------------------------------------------------------------
    '  다나와 매출자료 가져오기.
    '
    '----------------------------------------------------------------------------------------------------
    Public Shared ScreenId As String = "0094-다나와 매출자료 가져오기"

    ''' <summary>
    ''' The caller's signal after the dialog closes: only process실행 sets it True.
    ''' </summary>
    Public m_bSelected As Boolean = False
    Public m_strFilter As String

    Public m_strExcelFile As String
    Public m_b기존자료갱신 As Boolean = False
    Public m_b부가세포함단가 As Boolean = False
    Public m_b운반비추가 As Boolean = False
    Public m_d운반비단가 As Double
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Stays False until Load finishes, so the handlers below ignore any events that fire while
    ''' initForms is setting control values.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Loaded with the "운반비" record in initForms and updated by the shipping-price Leave handler.
    ''' </summary>
    Private m_cls상품 As cls다나와상품정보 = New cls다나와상품정보("")

    Public Sub initForms()
        Me.BackColor = g_작업환경.윈도우_배경색상

        ed엑셀파일.Text = m_strExcelFile
        chk기존자료갱신.Checked = m_b기존자료갱신
        ' Set from the global work-environment setting, not from m_b부가세포함단가.
        chk부가세포함단가.Checked = g_작업환경.b부가세포함단가

        Dim temp As String
        Call cls환경설정.read공용변수값(ScreenId, "다나와매출관리_운반비추가여부", temp)

        m_b운반비추가 = False
        ' Only "true" after trimming, in any letter case, enables the flag; an empty or other
        ' stored value leaves it False.
        If Trim(temp).ToLower() = "true" Then m_b운반비추가 = True
        chk운반비추가.Checked = m_b운반비추가

        Call m_cls상품.read레코드("운반비")
        ' The stored retail price of the shipping product is the default shipping unit price.
        ed운반비단가.Text = cls작업환경.format_internal_price(m_cls상품.소매가격)
    End Sub

    Private Sub process실행()
        '--------------------------------------------------------------------------------------------------------
        '필드 점검.
        If Trim(ed엑셀파일.Text) = "" Then
            ed엑셀파일.Focus()
            Exit Sub
        End If

        Me.m_strExcelFile = ed엑셀파일.Text
        Me.m_b기존자료갱신 = chk기존자료갱신.Checked
        Me.m_b부가세포함단가 = chk부가세포함단가.Checked
        Me.m_b운반비추가 = chk운반비추가.Checked
        Me.m_d운반비단가 = cls공통.checknull(ed운반비단가.Text, "D")

        Dim strTemp As String = "False"
        If Me.m_b운반비추가 = True Then strTemp = "True"
        ' Saved as "True" or "False", the form initForms reads back on the next open.
        Call cls환경설정.write공용변수값(ScreenId, "다나와매출관리_운반비추가여부", strTemp)

        Me.m_bSelected = True
        Me.Close()
    End Sub

    Private Sub process취소()
        Me.m_bSelected = False
        Me.Close()
    End Sub

#Region " UI I/O 처리. "

    Private Sub frm2924_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call initForms()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Set after the Try block, so the buttons work even if initForms raised an error.
        m_bDoEvents = True
    End Sub

    Private Sub btn실행_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn실행.Click
        If m_bDoEvents = False Then Exit Sub
        Call process실행()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        If m_bDoEvents = False Then Exit Sub
        Call process취소()
    End Sub

    Private Sub btn파일선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn파일선택.Click
        '----------------------------------------------------------------------------------------------------
        '파일 선택하기.
        '----------------------------------------------------------------------------------------------------
        If m_bDoEvents = False Then Exit Sub

        With Me.OpenFileDialog1
            .Filter = m_strFilter
            .FileName = ed엑셀파일.Text
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ed엑셀파일.Text = .FileName
            End If
        End With
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub ed운반비단가_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비단가.Leave
        If m_bDoEvents = False Then Exit Sub

        ' Only a user edit triggers a save; the new price is written to the product record at
        ' once, whether the dialog is later run or cancelled.
        If ed운반비단가.Modified = True Then
            m_d운반비단가 = cls공통.checknull(ed운반비단가.Text, "D")
            Call m_cls상품.update운반비(m_d운반비단가)
        End If
    End Sub

    Private Sub btn기존자료삭제하기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn기존자료삭제하기.Click
        If m_bDoEvents = False Then Exit Sub

        ' 점검.
        If MsgBox("삭제된 자료는 복원할 수 없습니다." & vbNewLine & vbNewLine & _
                  "다나와 매출자료만 삭제되고 상품정보는 삭제되지 않습니다." & vbNewLine & vbNewLine & _
                  "정말로 삭제하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub

        Dim cls다나와 As cls다나와매출주문서 = New cls다나와매출주문서(ScreenId)

        ' Deletion takes effect immediately and does not depend on whether the dialog is later run
        ' or cancelled.
        If cls다나와.deleteAll레코드() = True Then
            MsgBox("삭제작업이 정상적으로 수행되었습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        Else
            MsgBox("삭제작업에 실패하였습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End If
    End Sub

#End Region
End Class
