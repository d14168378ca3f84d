' Only in add mode, with the 추가 toolbar toggle checked, the button clears the input fields, calls
' get다음신규직원번호, then focuses ed사용자아이디.
Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    Private Sub btn신규번호_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn신규번호.Click
        ' Clicks are ignored while m_bDoEvents is False.
        If Not m_bDoEvents Then Exit Sub
        ' CType throws InvalidCastException if the 추가 tool is not a StateButtonTool.
        If CType(ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            '입력란 초기화(이후 포커스 이동)
            initDialogItems()
            get다음신규직원번호()
            ed사용자아이디.Focus()
        End If
    End Sub

End Class
