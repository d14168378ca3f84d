Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinTree

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

End Class
