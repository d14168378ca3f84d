Partial Public Class frmMain

    Private Sub launch2030() '카드매출 일괄입금
        Try
            ' EnsureDialog2030 is called before any member of Dialog2030 is used, and the caller
            ' ID is set before the dialog is shown.
            Dialog.EnsureDialog2030()
            Dialog2030.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog2030.Visible = False Then
                Dialog2030.Show()
            End If
            ' Focus is skipped when the dialog has flagged an error through m_b오류발생.
            If Dialog2030.m_b오류발생 = False Then
                Dialog2030.Focus()
            End If
        Catch err As Exception
            ' Any failure while disposing is swallowed so that the error message below is still
            ' shown.
            Try
                If Dialog2030 Is Nothing = False Then
                    Dialog2030.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub
End Class
