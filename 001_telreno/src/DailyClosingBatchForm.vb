' Runs the daily closing over a user-chosen date range as one batch. On load, the form checks the
' current user's permissions for this screen, then defaults the range to the first day of the work
' date's month through the work date. The batch button enables only when closing or full rights
' are found. Clicking it hands the range and the status bar to cls계정일계.일마감_종합.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class DailyClosingBatchForm
	Inherits System.Windows.Forms.Form
	
    Public Const ScreenId As String = "3005-일마감 일괄처리"
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' The button starts disabled and stays disabled if the permission record cannot be read; an
    ''' unreadable record does not throw.
    ''' </summary>
    Private Sub setAuthority()
        Dim 권한 As cls사용권한
        Dim b마감작업 As Boolean

        b마감작업 = False

        btn일괄처리.Enabled = b마감작업
        
        권한 = m_사용권한
        With 권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            '--------------------------------------------------------------
            '권한을 읽는다.
            '--------------------------------------------------------------
            If .read사용권한레코드 = True Then
                ' A deny right, or having neither closing nor full rights, refuses the screen
                ' outright.
                If .have거부권한 Or (.have마감작업 = False And .have모든권한 = False) Then
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have모든권한 Or .have마감작업 Then btn일괄처리.Enabled = True
            End If
        End With
        권한 = Nothing
    End Sub
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' m_bDoEvents stays False until loading finishes, so clicks fired during setup are ignored.
    ''' </summary>
    Private Sub DailyClosingBatchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False

        Try
            Call setAuthority()

            Me.Text = ScreenId
            Me.BackColor = g_작업환경.윈도우_배경색상

            With g_작업환경.작업일자
                ' The start date is rebuilt from the work date's year and month with day fixed to
                ' 01.
                dt시작일자.Value = Date.Parse(VB.Format(.Year, "0000") & "-" & _
                                              VB.Format(.Month, "00") & "-" & "01")
                dt종료일자.Value = g_작업환경.작업일자
            End With
        Catch ex As Exception
            ' Any failure, including the refusal thrown by setAuthority, sets this flag and closes
            ' the form.
            m_b오류발생 = True
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try

        m_bDoEvents = True
    End Sub
	
    Private Sub btn일괄처리_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn일괄처리.Click
        If m_bDoEvents = False Then Exit Sub

        Dim b성공여부 As Boolean = True
        Try
            ' Enabled is rechecked so a click is ignored without closing rights.
            If btn일괄처리.Enabled = False Then Exit Sub

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            With New cls계정일계("")
                b성공여부 = .일마감_종합(ScreenId, dt시작일자.Value, dt종료일자.Value, True, Me.StatusInfoBar)
            End With

            If b성공여부 = True Then
                MsgBox("일괄처리 작업이 정상적으로 완료되었습니다.", MsgBoxStyle.Information, "일마감 일괄처리")
            End If
        Catch ex As Exception
            b성공여부 = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            
        End Try
        ' Restores the cursor after success or a reported error.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        Me.Close()
    End Sub
End Class
