' Wires the form's load and button events: loading runs initMe with m_bDoEvents cleared, and every
' button handler exits early unless that flag is set, so no button action runs before
' initialisation finishes.
Option Strict Off
Option Explicit On

Imports System.Web.UI
Partial Public Class TradeStatementForm
    Inherits System.Windows.Forms.Form

	Private Sub frm2105_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		' Clearing the flag first makes clicks raised while initMe runs do nothing.
		m_bDoEvents = False
        initMe()
        m_bDoEvents = True

	End Sub
	
	Private Sub btn닫기_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn닫기.Click
		
		If Not m_bDoEvents Then Exit Sub
		
		process닫기()
		
	End Sub
	
	Private Sub btn인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn인쇄.Click
		
		If Not m_bDoEvents Then Exit Sub
		
		process인쇄_양식지()
		
	End Sub

    Private Sub FpSpread1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread거래명세서인쇄.Click

    End Sub

    Private Sub btn미리보기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn미리보기.Click
        If Not m_bDoEvents Then Exit Sub


        ' Preview prints the currently active sheet directly.
        spread거래명세서인쇄.PrintSheet(spread거래명세서인쇄.ActiveSheetIndex)

    End Sub
End Class
