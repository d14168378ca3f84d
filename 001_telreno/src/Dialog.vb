' Keeps one shared instance of each dialog form in a public module field and hands it out through
' EnsureDialog functions that either reuse or rebuild it. Each function checks its field. A live
' instance whose m_b오류발생 is False is shown again. One with m_b오류발생 True is disposed and dropped,
' and any exception during that check also disposes and drops it. An empty field is then filled
' with a new form. The functions return only True, so the form itself is reached through its
' field. The 2101 slot skips the m_b오류발생 check and places a new form at the top right, the 0093
' slot never shows an existing form, and dispose0093 hides and detaches that form so it can be
' reused.
Option Strict Off
Option Explicit On

''' <summary>
''' Members of a VB Module are implicitly Shared, so each field below is a single process-wide slot
''' that every caller sees and any code can replace.
''' </summary>
Module Dialog

    ''' <summary>
    ''' Managed by EnsureDialog0093 and dispose0093 at the end of the module. dispose0093 hides and
    ''' detaches this form instead of disposing it, so the same instance stays in the field for the
    ''' next EnsureDialog0093.
    ''' </summary>
    Public Dialog0093 As Dialog0093Form
    ''' <summary>
    ''' Each slot starts as Nothing and is filled by its matching Ensure function on first use.
    ''' After that it holds whichever instance was created last, whether that form is live, hidden
    ''' or already disposed.
    ''' </summary>
    Public Dialog1100 As QuotationSearchForm
    Public Dialog1200 As PurchaseOrderForm
    Public Dialog2010 As Dialog2010Form
    Public Dialog2020 As Dialog2020Form
    Public Dialog2030 As Dialog2030Form
    Public Dialog2100 As SalesSlipForm
    ''' <summary>
    ''' EnsureDialog2101 reuses this form without any m_b오류발생 check, and places it at the top right
    ''' of the primary screen only when it is first built.
    ''' </summary>
    Public Dialog2101 As VoucherPropertiesForm
    Public Dialog2110 As CashVoucherForm
    Public Dialog2120 As SalesPurchaseVoucherForm
    Public Dialog2200 As Dialog2200Form
    Public Dialog2310 As Dialog2310Form
    Public Dialog2330 As Dialog2330Form
    Public Dialog2510 As SettlementReportForm
    Public Dialog3001 As Dialog3001Form
    Public Dialog3005 As DailyClosingBatchForm
    Public Dialog3006 As MonthEndClosingForm
    ''' <summary>
    ''' EnsureDialog3010 builds this form through a constructor that takes a Boolean, and always
    ''' passes False there.
    ''' </summary>
    Public Dialog3010 As CashBookForm
    Public Dialog3020 As BankBalanceForm
    Public Dialog3030 As CardBalanceForm
    Public Dialog3040 As Dialog3040Form
    Public Dialog3070 As Dialog3070Form
    Public Dialog3100 As Dialog3100Form
    Public Dialog3160 As Dialog3160Form
    Public Dialog3210 As Dialog3210Form
    Public Dialog3220 As Dialog3220Form
    Public Dialog3230 As Dialog3230Form
    Public Dialog3240 As Dialog3240Form
    Public Dialog4100 As StockLedgerForm
    Public Dialog4110 As Dialog4110Form
    Public Dialog4200 As Dialog4200Form
    Public Dialog4210 As Dialog4210Form
    Public Dialog4220 As Dialog4220Form
    Public Dialog4300 As Dialog4300Form
    Public Dialog4330 As Dialog4330Form
    Public Dialog4400 As Dialog4400Form
    Public Dialog4500 As Dialog4500Form
    Public Dialog5100 As ClientInfoForm
    Public Dialog5210 As Dialog5210Form
    Public Dialog5300 As SupplierBalanceForm
    ''' <summary>
    ''' Like the CashBookForm slot, EnsureDialog5310 creates this form with a False constructor
    ''' argument.
    ''' </summary>
    Public Dialog5310 As CustomerLedgerForm
    Public Dialog5330 As Dialog5330Form
    Public Dialog5600 As Dialog5600Form
    Public Dialog5602 As Dialog5602Form
    Public Dialog5610 As Dialog5610Form
    Public Dialog5620 As Dialog5620Form
    Public Dialog5621 As Dialog5621Form
    Public Dialog5630 As Dialog5630Form
    Public Dialog5700 As Dialog5700Form
    Public Dialog5710 As Dialog5710Form
    Public Dialog5720 As Dialog5720Form
    Public Dialog5800 As Dialog5800Form
    Public Dialog6100 As ProductMasterForm
    Public Dialog6160 As Dialog6160Form
    Public Dialog6200 As Dialog6200Form
    Public Dialog6300 As Dialog6300Form
    Public Dialog6400 As Dialog6400Form
    Public Dialog6500 As EmployeeMasterForm
    Public Dialog7010 As DatabaseSettingsForm
    Public Dialog7011 As Dialog7011Form
    Public Dialog8001 As Dialog8001Form
    Public Dialog8002 As Dialog8002Form
    Public Dialog8003 As Dialog8003Form
    Public Dialog8004 As Dialog8004Form
    Public Dialog8005 As Dialog8005Form

    ''' <summary>
    ''' Reuse-or-rebuild entry for the QuotationSearchForm slot, and the pattern the other Ensure
    ''' functions repeat. On a first call the field is Nothing, the Try does nothing, and a new form
    ''' is created but not shown here. On a later call with the form alive and m_b오류발생 False, Show
    ''' redisplays the same object with its current state and nothing is created. With m_b오류발생 True,
    ''' the old form is disposed and a new one replaces it. An exception from the constructor is
    ''' raised outside the Try and reaches the caller.
    ''' </summary>
    Public Function EnsureDialog1100() As Boolean
        Try
            If Dialog1100 IsNot Nothing Then
                ' Tested before Show, so a flagged instance is never brought back on screen.
                If Dialog1100.m_b오류발생 Then
                    Dialog1100.Dispose()
                    ' Clearing the field after Dispose is what makes the Is Nothing test below
                    ' build a replacement. Dispose on a form that is already disposed has no
                    ' further effect.
                    Dialog1100 = Nothing
                Else
                    ' If the user closed this modeless form, WinForms has already disposed it, so
                    ' Show throws ObjectDisposedException and control goes to the catch path,
                    ' which yields a new form.
                    Dialog1100.Show()
                End If
            End If
        Catch ex As Exception
            ' Reached when Show or Dispose above threw. Dispose is retried in its own Try so that
            ' a second failure cannot escape, and the field is cleared either way.
            Try
                Dialog1100.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog1100 = Nothing
        End Try
        ' Runs after both the normal path and the catch path, so creation happens in one place and
        ' only when the field ended up empty.
        If Dialog1100 Is Nothing Then
            Dialog1100 = New QuotationSearchForm
        End If
        ' No path returns False, so the result tells the caller nothing about whether the form was
        ' reused or rebuilt.
        Return True
    End Function

    ''' <summary>
    ''' Same flow for the PurchaseOrderForm slot. A flagged PurchaseOrderForm is discarded, so
    ''' whatever state it held goes with it and the replacement starts from its constructor.
    ''' </summary>
    Public Function EnsureDialog1200() As Boolean
        Try
            If Dialog1200 IsNot Nothing Then
                If Dialog1200.m_b오류발생 Then
                    Dialog1200.Dispose()
                    Dialog1200 = Nothing
                Else
                    Dialog1200.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog1200.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog1200 = Nothing
        End Try
        If Dialog1200 Is Nothing Then
            Dialog1200 = New PurchaseOrderForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Unlike the other Ensure functions, an existing VoucherPropertiesForm is shown again whatever
    ''' its state. Only an exception from Show, as after the user closed and thereby disposed it,
    ''' leads to a rebuild. Position and TopMost are set only on a new form, so a reused one stays
    ''' wherever the user moved it.
    ''' </summary>
    Public Function EnsureDialog2101() As Boolean
        Try
            If Dialog2101 IsNot Nothing Then
                Dialog2101.Show()
            End If
        Catch ex As Exception
            Try
                Dialog2101.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2101 = Nothing
        End Try
        If Dialog2101 Is Nothing Then
            Dialog2101 = New VoucherPropertiesForm
            ' Top 0 and Left equal to the primary screen's right edge minus the form width put the
            ' form flush against the top-right corner. For example, a screen 1920 pixels wide and
            ' a form 400 pixels wide give Left 1520. Bounds covers the whole screen, not only the
            ' working area.
            Dialog2101.Top = 0
            Dialog2101.Left = Screen.PrimaryScreen.Bounds.Right - Dialog2101.Width
            ' TopMost keeps this form above every window that is not itself topmost, including the
            ' other dialogs in this module.
            Dialog2101.TopMost = True
        End If
        Return True
    End Function

    ''' <summary>
    ''' SalesSlipForm slot. When the existing form is alive and not flagged, Show is the only call
    ''' made, so a second SalesSlipForm is never created while the first is still usable.
    ''' </summary>
    Public Function EnsureDialog2100() As Boolean
        Try
            If Dialog2100 IsNot Nothing Then
                If Dialog2100.m_b오류발생 Then
                    Dialog2100.Dispose()
                    Dialog2100 = Nothing
                Else
                    Dialog2100.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2100.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2100 = Nothing
        End Try
        If Dialog2100 Is Nothing Then
            Dialog2100 = New SalesSlipForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same reuse-or-rebuild rule, applied to Dialog2030.
    ''' </summary>
    Public Function EnsureDialog2030() As Boolean
        ' The choice between reuse and discard sits inside the Try, while creation after End Try
        ' is outside it. A failing Dialog2030Form constructor is therefore not swallowed the way a
        ' failing Show is.
        Try
            If Dialog2030 IsNot Nothing Then
                If Dialog2030.m_b오류발생 Then
                    Dialog2030.Dispose()
                    Dialog2030 = Nothing
                Else
                    Dialog2030.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2030.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2030 = Nothing
        End Try
        If Dialog2030 Is Nothing Then
            Dialog2030 = New Dialog2030Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' CashVoucherForm slot. Example: the user closes the window, which disposes the form, while
    ''' m_b오류발생 is still False. On the next call Show throws, the catch disposes the form again
    ''' harmlessly, the field becomes Nothing, and a fresh CashVoucherForm is built.
    ''' </summary>
    Public Function EnsureDialog2110() As Boolean
        Try
            If Dialog2110 IsNot Nothing Then
                If Dialog2110.m_b오류발생 Then
                    Dialog2110.Dispose()
                    Dialog2110 = Nothing
                Else
                    Dialog2110.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2110.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2110 = Nothing
        End Try
        If Dialog2110 Is Nothing Then
            Dialog2110 = New CashVoucherForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' SalesPurchaseVoucherForm slot. The field is the only reference this module keeps, so
    ''' replacing it drops the old instance after Dispose has released its window handle.
    ''' </summary>
    Public Function EnsureDialog2120() As Boolean
        Try
            If Dialog2120 IsNot Nothing Then
                If Dialog2120.m_b오류발생 Then
                    Dialog2120.Dispose()
                    Dialog2120 = Nothing
                Else
                    Dialog2120.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2120.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2120 = Nothing
        End Try
        If Dialog2120 Is Nothing Then
            Dialog2120 = New SalesPurchaseVoucherForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog2200Form slot. Show makes a hidden but undisposed instance visible again rather than
    ''' rebuilding it, so it keeps what it displayed.
    ''' </summary>
    Public Function EnsureDialog2200() As Boolean
        Try
            If Dialog2200 IsNot Nothing Then
                If Dialog2200.m_b오류발생 Then
                    Dialog2200.Dispose()
                    Dialog2200 = Nothing
                Else
                    Dialog2200.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2200.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2200 = Nothing
        End Try
        If Dialog2200 Is Nothing Then
            Dialog2200 = New Dialog2200Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog2310Form slot. Because ex is never examined, every exception type in the reuse step is
    ''' handled the same way: the form is thrown away and recreated.
    ''' </summary>
    Public Function EnsureDialog2310() As Boolean
        Try
            If Dialog2310 IsNot Nothing Then
                If Dialog2310.m_b오류발생 Then
                    Dialog2310.Dispose()
                    Dialog2310 = Nothing
                Else
                    Dialog2310.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2310.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2310 = Nothing
        End Try
        If Dialog2310 Is Nothing Then
            Dialog2310 = New Dialog2310Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog2330Form slot. The m_b오류발생 test comes before Show, so a flagged form is disposed
    ''' without being displayed again.
    ''' </summary>
    Public Function EnsureDialog2330() As Boolean
        Try
            If Dialog2330 IsNot Nothing Then
                If Dialog2330.m_b오류발생 Then
                    Dialog2330.Dispose()
                    Dialog2330 = Nothing
                Else
                    Dialog2330.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2330.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2330 = Nothing
        End Try
        If Dialog2330 Is Nothing Then
            Dialog2330 = New Dialog2330Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' SettlementReportForm slot. Two calls in a row with a healthy form make two Show calls on the
    ''' same object and create nothing.
    ''' </summary>
    Public Function EnsureDialog2510() As Boolean
        Try
            If Dialog2510 IsNot Nothing Then
                If Dialog2510.m_b오류발생 Then
                    Dialog2510.Dispose()
                    Dialog2510 = Nothing
                Else
                    Dialog2510.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog2510.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog2510 = Nothing
        End Try
        If Dialog2510 Is Nothing Then
            Dialog2510 = New SettlementReportForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3001Form slot. After this returns, the field is not Nothing. If the constructor throws
    ''' instead, the exception leaves the function before the assignment, so the field stays
    ''' Nothing.
    ''' </summary>
    Public Function EnsureDialog3001() As Boolean
        Try
            If Dialog3001 IsNot Nothing Then
                If Dialog3001.m_b오류발생 Then
                    Dialog3001.Dispose()
                    Dialog3001 = Nothing
                Else
                    Dialog3001.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3001.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3001 = Nothing
        End Try
        If Dialog3001 Is Nothing Then
            Dialog3001 = New Dialog3001Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' DailyClosingBatchForm slot. A new instance is only constructed here, and this function does
    ''' not call Show on it, whereas a reused instance is displayed inside the function.
    ''' </summary>
    Public Function EnsureDialog3005() As Boolean
        Try
            If Dialog3005 IsNot Nothing Then
                If Dialog3005.m_b오류발생 Then
                    Dialog3005.Dispose()
                    Dialog3005 = Nothing
                Else
                    Dialog3005.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3005.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3005 = Nothing
        End Try
        If Dialog3005 Is Nothing Then
            Dialog3005 = New DailyClosingBatchForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' MonthEndClosingForm slot. If Dispose fails in the flagged branch, control jumps to the
    ''' catch, which disposes once more inside its own Try and still clears the field, so the
    ''' rebuild below always runs.
    ''' </summary>
    Public Function EnsureDialog3006() As Boolean
        Try
            If Dialog3006 IsNot Nothing Then
                If Dialog3006.m_b오류발생 Then
                    Dialog3006.Dispose()
                    Dialog3006 = Nothing
                Else
                    Dialog3006.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3006.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3006 = Nothing
        End Try
        If Dialog3006 Is Nothing Then
            Dialog3006 = New MonthEndClosingForm
        End If
        Return True
    End Function

    Public Function EnsureDialog3010() As Boolean
        Try
            If Dialog3010 IsNot Nothing Then
                If Dialog3010.m_b오류발생 Then
                    Dialog3010.Dispose()
                    Dialog3010 = Nothing
                Else
                    Dialog3010.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3010.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3010 = Nothing
        End Try
        If Dialog3010 Is Nothing Then
            ' A reused CashBookForm keeps whatever it was built with. Only a rebuilt one receives
            ' this False again, and this call and EnsureDialog5310 are the two places where an
            ' Ensure function passes a constructor argument.
            Dialog3010 = New CashBookForm(False)
        End If
        Return True
    End Function


    ''' <summary>
    ''' BankBalanceForm slot. Dispose has to run before the field is set to Nothing. Otherwise the
    ''' module would drop its reference while the old window stayed open.
    ''' </summary>
    Public Function EnsureDialog3020() As Boolean
        Try
            If Dialog3020 IsNot Nothing Then
                If Dialog3020.m_b오류발생 Then
                    Dialog3020.Dispose()
                    Dialog3020 = Nothing
                Else
                    Dialog3020.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3020.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3020 = Nothing
        End Try
        If Dialog3020 Is Nothing Then
            Dialog3020 = New BankBalanceForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' CardBalanceForm slot. Exceptions from Show are not recorded anywhere. The only sign of a
    ''' failed reuse is that a new CardBalanceForm replaces the old one.
    ''' </summary>
    Public Function EnsureDialog3030() As Boolean
        Try
            If Dialog3030 IsNot Nothing Then
                If Dialog3030.m_b오류발생 Then
                    Dialog3030.Dispose()
                    Dialog3030 = Nothing
                Else
                    Dialog3030.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3030.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3030 = Nothing
        End Try
        If Dialog3030 Is Nothing Then
            Dialog3030 = New CardBalanceForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3070Form slot. Flagged path traced: m_b오류발생 is True, Dispose succeeds, the field
    ''' becomes Nothing, the Try ends normally, and the Is Nothing test then builds the new
    ''' Dialog3070Form.
    ''' </summary>
    Public Function EnsureDialog3070() As Boolean
        Try
            If Dialog3070 IsNot Nothing Then
                If Dialog3070.m_b오류발생 Then
                    Dialog3070.Dispose()
                    Dialog3070 = Nothing
                Else
                    Dialog3070.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3070.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3070 = Nothing
        End Try
        If Dialog3070 Is Nothing Then
            Dialog3070 = New Dialog3070Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3160Form slot. When the field is already Nothing, the whole body of the Try is skipped
    ''' and control goes straight to creation.
    ''' </summary>
    Public Function EnsureDialog3160() As Boolean
        Try
            If Dialog3160 IsNot Nothing Then
                If Dialog3160.m_b오류발생 Then
                    Dialog3160.Dispose()
                    Dialog3160 = Nothing
                Else
                    Dialog3160.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3160.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3160 = Nothing
        End Try
        If Dialog3160 Is Nothing Then
            Dialog3160 = New Dialog3160Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3210Form slot. The result is True whether the form was reused, rebuilt after m_b오류발생
    ''' or rebuilt after an exception, so a caller cannot tell these cases apart from it.
    ''' </summary>
    Public Function EnsureDialog3210() As Boolean
        Try
            If Dialog3210 IsNot Nothing Then
                If Dialog3210.m_b오류발생 Then
                    Dialog3210.Dispose()
                    Dialog3210 = Nothing
                Else
                    Dialog3210.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3210.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3210 = Nothing
        End Try
        If Dialog3210 Is Nothing Then
            Dialog3210 = New Dialog3210Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3220Form slot. The retry Dispose in the catch always targets the same object that
    ''' failed, never a new one, because creation happens only after End Try.
    ''' </summary>
    Public Function EnsureDialog3220() As Boolean
        Try
            If Dialog3220 IsNot Nothing Then
                If Dialog3220.m_b오류발생 Then
                    Dialog3220.Dispose()
                    Dialog3220 = Nothing
                Else
                    Dialog3220.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3220.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3220 = Nothing
        End Try
        If Dialog3220 Is Nothing Then
            Dialog3220 = New Dialog3220Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3230Form slot. A reused instance is the same object, so any handlers or data attached
    ''' to it earlier are still in place after Show.
    ''' </summary>
    Public Function EnsureDialog3230() As Boolean
        Try
            If Dialog3230 IsNot Nothing Then
                If Dialog3230.m_b오류발생 Then
                    Dialog3230.Dispose()
                    Dialog3230 = Nothing
                Else
                    Dialog3230.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3230.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3230 = Nothing
        End Try
        If Dialog3230 Is Nothing Then
            Dialog3230 = New Dialog3230Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog3240Form slot. It follows the same steps as EnsureDialog1100, with no extra setup
    ''' after construction.
    ''' </summary>
    Public Function EnsureDialog3240() As Boolean
        Try
            If Dialog3240 IsNot Nothing Then
                If Dialog3240.m_b오류발생 Then
                    Dialog3240.Dispose()
                    Dialog3240 = Nothing
                Else
                    Dialog3240.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog3240.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog3240 = Nothing
        End Try
        If Dialog3240 Is Nothing Then
            Dialog3240 = New Dialog3240Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' StockLedgerForm slot. Every path touches the UI through Show, Dispose or the form
    ''' constructor, so this has to run on the thread that owns these forms.
    ''' </summary>
    Public Function EnsureDialog4100() As Boolean
        Try
            If Dialog4100 IsNot Nothing Then
                If Dialog4100.m_b오류발생 Then
                    Dialog4100.Dispose()
                    Dialog4100 = Nothing
                Else
                    Dialog4100.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog4100.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog4100 = Nothing
        End Try
        If Dialog4100 Is Nothing Then
            Dialog4100 = New StockLedgerForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4110Form slot. The outer Catch takes Exception, so no exception from the reuse step
    ''' can reach the caller. Only the constructor can raise one.
    ''' </summary>
    Public Function EnsureDialog4110() As Boolean
        Try
            If Dialog4110 IsNot Nothing Then
                If Dialog4110.m_b오류발생 Then
                    Dialog4110.Dispose()
                    Dialog4110 = Nothing
                Else
                    Dialog4110.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog4110.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog4110 = Nothing
        End Try
        If Dialog4110 Is Nothing Then
            Dialog4110 = New Dialog4110Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4200Form slot. A flagged form is disposed even while it is visible, which removes its
    ''' window before the replacement is created.
    ''' </summary>
    Public Function EnsureDialog4200() As Boolean
        Try
            If Dialog4200 IsNot Nothing Then
                If Dialog4200.m_b오류발생 Then
                    Dialog4200.Dispose()
                    Dialog4200 = Nothing
                Else
                    Dialog4200.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog4200.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog4200 = Nothing
        End Try
        If Dialog4200 Is Nothing Then
            Dialog4200 = New Dialog4200Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4210Form slot. Creation tests only for Nothing, so a disposed instance left in the
    ''' field reaches Show first and is replaced through the catch path.
    ''' </summary>
    Public Function EnsureDialog4210() As Boolean
        Try
            If Dialog4210 IsNot Nothing Then
                If Dialog4210.m_b오류발생 Then
                    Dialog4210.Dispose()
                    Dialog4210 = Nothing
                Else
                    Dialog4210.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog4210.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog4210 = Nothing
        End Try
        If Dialog4210 Is Nothing Then
            Dialog4210 = New Dialog4210Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4220Form slot. m_b오류발생 is only read here and never reset, so a flagged instance is
    ''' always replaced rather than cleared and reused.
    ''' </summary>
    Public Function EnsureDialog4220() As Boolean
        Try
            If Dialog4220 IsNot Nothing Then
                If Dialog4220.m_b오류발생 Then
                    Dialog4220.Dispose()
                    Dialog4220 = Nothing
                Else
                    Dialog4220.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog4220.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog4220 = Nothing
        End Try
        If Dialog4220 Is Nothing Then
            Dialog4220 = New Dialog4220Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4300Form slot. If the retried Dispose in the catch also throws, exI is dropped and the
    ''' assignment to Nothing still runs.
    ''' </summary>
    Public Function EnsureDialog4300() As Boolean
        Try
            If Dialog4300 IsNot Nothing Then
                If Dialog4300.m_b오류발생 Then
                    Dialog4300.Dispose()
                    Dialog4300 = Nothing
                Else
                    Dialog4300.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog4300.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog4300 = Nothing
        End Try
        If Dialog4300 Is Nothing Then
            Dialog4300 = New Dialog4300Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog4330Form slot. Nothing is set on the new form here, so its position, size and owner
    ''' come only from its own constructor.
    ''' </summary>
    Public Function EnsureDialog4330() As Boolean
        Try
            If Dialog4330 IsNot Nothing Then
                If Dialog4330.m_b오류발생 Then
                    Dialog4330.Dispose()
                    Dialog4330 = Nothing
                Else
                    Dialog4330.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog4330.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog4330 = Nothing
        End Try
        If Dialog4330 Is Nothing Then
            Dialog4330 = New Dialog4330Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' ClientInfoForm slot. There is one shared instance and no per-caller copy, so every part of
    ''' the program that calls this gets the same window.
    ''' </summary>
    Public Function EnsureDialog5100() As Boolean
        Try
            If Dialog5100 IsNot Nothing Then
                If Dialog5100.m_b오류발생 Then
                    Dialog5100.Dispose()
                    Dialog5100 = Nothing
                Else
                    Dialog5100.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5100.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5100 = Nothing
        End Try
        If Dialog5100 Is Nothing Then
            Dialog5100 = New ClientInfoForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5210Form slot. Repeated calls while the form is open call Show on the same object,
    ''' which keeps one window open instead of opening another.
    ''' </summary>
    Public Function EnsureDialog5210() As Boolean
        Try
            If Dialog5210 IsNot Nothing Then
                If Dialog5210.m_b오류발생 Then
                    Dialog5210.Dispose()
                    Dialog5210 = Nothing
                Else
                    Dialog5210.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5210.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5210 = Nothing
        End Try
        If Dialog5210 Is Nothing Then
            Dialog5210 = New Dialog5210Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' SupplierBalanceForm slot. The flagged branch and the exception branch both end with an empty
    ''' field, which the shared creation step below fills.
    ''' </summary>
    Public Function EnsureDialog5300() As Boolean
        Try
            If Dialog5300 IsNot Nothing Then
                If Dialog5300.m_b오류발생 Then
                    Dialog5300.Dispose()
                    Dialog5300 = Nothing
                Else
                    Dialog5300.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5300.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5300 = Nothing
        End Try
        If Dialog5300 Is Nothing Then
            Dialog5300 = New SupplierBalanceForm
        End If
        Return True
    End Function

    Public Function EnsureDialog5310() As Boolean
        Try
            If Dialog5310 IsNot Nothing Then
                If Dialog5310.m_b오류발생 Then
                    Dialog5310.Dispose()
                    Dialog5310 = Nothing
                Else
                    Dialog5310.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5310.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5310 = Nothing
        End Try
        If Dialog5310 Is Nothing Then
            ' The False argument is passed only on creation. It is never re-applied when an
            ' existing CustomerLedgerForm is reused.
            Dialog5310 = New CustomerLedgerForm(False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5330Form slot. The nested Try is needed because the outer catch may be handling a
    ''' disposed or broken form, and without it a second exception would escape to the caller.
    ''' </summary>
    Public Function EnsureDialog5330() As Boolean
        Try
            If Dialog5330 IsNot Nothing Then
                If Dialog5330.m_b오류발생 Then
                    Dialog5330.Dispose()
                    Dialog5330 = Nothing
                Else
                    Dialog5330.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5330.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5330 = Nothing
        End Try
        If Dialog5330 Is Nothing Then
            Dialog5330 = New Dialog5330Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5600Form slot. Whether the old form was flagged or only threw on Show, the replacement
    ''' is built with the same parameterless constructor.
    ''' </summary>
    Public Function EnsureDialog5600() As Boolean
        Try
            If Dialog5600 IsNot Nothing Then
                If Dialog5600.m_b오류발생 Then
                    Dialog5600.Dispose()
                    Dialog5600 = Nothing
                Else
                    Dialog5600.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5600.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5600 = Nothing
        End Try
        If Dialog5600 Is Nothing Then
            Dialog5600 = New Dialog5600Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5602Form slot. Reading m_b오류발생 is also inside the Try, so an exception from that read
    ''' likewise leads to disposal and a rebuild.
    ''' </summary>
    Public Function EnsureDialog5602() As Boolean
        Try
            If Dialog5602 IsNot Nothing Then
                If Dialog5602.m_b오류발생 Then
                    Dialog5602.Dispose()
                    Dialog5602 = Nothing
                Else
                    Dialog5602.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5602.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5602 = Nothing
        End Try
        If Dialog5602 Is Nothing Then
            Dialog5602 = New Dialog5602Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5610Form slot. Example sequence: call 1 builds form A, and call 2 shows A. Once A's
    ''' m_b오류발생 is True, call 3 disposes A and builds B, and call 4 shows B.
    ''' </summary>
    Public Function EnsureDialog5610() As Boolean
        Try
            If Dialog5610 IsNot Nothing Then
                If Dialog5610.m_b오류발생 Then
                    Dialog5610.Dispose()
                    Dialog5610 = Nothing
                Else
                    Dialog5610.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5610.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5610 = Nothing
        End Try
        If Dialog5610 Is Nothing Then
            Dialog5610 = New Dialog5610Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5620Form slot. This module keeps a reference to at most one Dialog5620Form at a time,
    ''' the one in this field.
    ''' </summary>
    Public Function EnsureDialog5620() As Boolean
        Try
            If Dialog5620 IsNot Nothing Then
                If Dialog5620.m_b오류발생 Then
                    Dialog5620.Dispose()
                    Dialog5620 = Nothing
                Else
                    Dialog5620.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5620.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5620 = Nothing
        End Try
        If Dialog5620 Is Nothing Then
            Dialog5620 = New Dialog5620Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5621Form slot. It is separate from the Dialog5620 slot, so the two forms are reused
    ''' and rebuilt independently.
    ''' </summary>
    Public Function EnsureDialog5621() As Boolean
        Try
            If Dialog5621 IsNot Nothing Then
                If Dialog5621.m_b오류발생 Then
                    Dialog5621.Dispose()
                    Dialog5621 = Nothing
                Else
                    Dialog5621.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5621.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5621 = Nothing
        End Try
        If Dialog5621 Is Nothing Then
            Dialog5621 = New Dialog5621Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5630Form slot. The Dispose in the flagged branch runs inside the Try, so if it throws,
    ''' the catch still clears the field instead of leaving it pointing at a half-disposed form.
    ''' </summary>
    Public Function EnsureDialog5630() As Boolean
        Try
            If Dialog5630 IsNot Nothing Then
                If Dialog5630.m_b오류발생 Then
                    Dialog5630.Dispose()
                    Dialog5630 = Nothing
                Else
                    Dialog5630.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5630.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5630 = Nothing
        End Try
        If Dialog5630 Is Nothing Then
            Dialog5630 = New Dialog5630Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5700Form slot. Show is modeless, so this function returns right after displaying a
    ''' reused form instead of waiting for it to close.
    ''' </summary>
    Public Function EnsureDialog5700() As Boolean
        Try
            If Dialog5700 IsNot Nothing Then
                If Dialog5700.m_b오류발생 Then
                    Dialog5700.Dispose()
                    Dialog5700 = Nothing
                Else
                    Dialog5700.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5700.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5700 = Nothing
        End Try
        If Dialog5700 Is Nothing Then
            Dialog5700 = New Dialog5700Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5710Form slot. No state besides the field is kept between calls, so even if the form
    ''' was disposed by other means, the next call ends with a usable instance.
    ''' </summary>
    Public Function EnsureDialog5710() As Boolean
        Try
            If Dialog5710 IsNot Nothing Then
                If Dialog5710.m_b오류발생 Then
                    Dialog5710.Dispose()
                    Dialog5710 = Nothing
                Else
                    Dialog5710.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5710.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5710 = Nothing
        End Try
        If Dialog5710 Is Nothing Then
            Dialog5710 = New Dialog5710Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog5720Form slot. The field is assigned only after the constructor returns, so a failing
    ''' constructor leaves it Nothing and the next call tries again.
    ''' </summary>
    Public Function EnsureDialog5720() As Boolean
        Try
            If Dialog5720 IsNot Nothing Then
                If Dialog5720.m_b오류발생 Then
                    Dialog5720.Dispose()
                    Dialog5720 = Nothing
                Else
                    Dialog5720.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5720.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5720 = Nothing
        End Try
        If Dialog5720 Is Nothing Then
            Dialog5720 = New Dialog5720Form
        End If
        Return True
    End Function


    ''' <summary>
    ''' Dialog5800Form slot. Neither ex nor exI is used, so the cause of a failed reuse is not
    ''' available anywhere after this returns.
    ''' </summary>
    Public Function EnsureDialog5800() As Boolean
        Try
            If Dialog5800 IsNot Nothing Then
                If Dialog5800.m_b오류발생 Then
                    Dialog5800.Dispose()
                    Dialog5800 = Nothing
                Else
                    Dialog5800.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog5800.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog5800 = Nothing
        End Try
        If Dialog5800 Is Nothing Then
            Dialog5800 = New Dialog5800Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' ProductMasterForm slot. Because End Try separates the decision from creation, the function
    ''' always ends with the field holding either the old healthy form or a newly built one.
    ''' </summary>
    Public Function EnsureDialog6100() As Boolean
        Try
            If Dialog6100 IsNot Nothing Then
                If Dialog6100.m_b오류발생 Then
                    Dialog6100.Dispose()
                    Dialog6100 = Nothing
                Else
                    Dialog6100.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog6100.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog6100 = Nothing
        End Try
        If Dialog6100 Is Nothing Then
            Dialog6100 = New ProductMasterForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog6160Form slot. The function takes no parameters, so every caller gets the same
    ''' handling and the form cannot be configured through it.
    ''' </summary>
    Public Function EnsureDialog6160() As Boolean
        Try
            If Dialog6160 IsNot Nothing Then
                If Dialog6160.m_b오류발생 Then
                    Dialog6160.Dispose()
                    Dialog6160 = Nothing
                Else
                    Dialog6160.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog6160.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog6160 = Nothing
        End Try
        If Dialog6160 Is Nothing Then
            Dialog6160 = New Dialog6160Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog6200Form slot. If Show fails for a reason other than disposal, the catch disposes the
    ''' still-open form, removing its window, and a new one is made.
    ''' </summary>
    Public Function EnsureDialog6200() As Boolean
        Try
            If Dialog6200 IsNot Nothing Then
                If Dialog6200.m_b오류발생 Then
                    Dialog6200.Dispose()
                    Dialog6200 = Nothing
                Else
                    Dialog6200.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog6200.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog6200 = Nothing
        End Try
        If Dialog6200 Is Nothing Then
            Dialog6200 = New Dialog6200Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog6300Form slot. m_b오류발생 is read through the typed field, so Dialog6300Form must expose
    ''' it for this to compile.
    ''' </summary>
    Public Function EnsureDialog6300() As Boolean
        Try
            If Dialog6300 IsNot Nothing Then
                If Dialog6300.m_b오류발생 Then
                    Dialog6300.Dispose()
                    Dialog6300 = Nothing
                Else
                    Dialog6300.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog6300.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog6300 = Nothing
        End Try
        If Dialog6300 Is Nothing Then
            Dialog6300 = New Dialog6300Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog6400Form slot. Replacing the field leaves no reference to the disposed form in this
    ''' module, so it cannot be shown again through here.
    ''' </summary>
    Public Function EnsureDialog6400() As Boolean
        Try
            If Dialog6400 IsNot Nothing Then
                If Dialog6400.m_b오류발생 Then
                    Dialog6400.Dispose()
                    Dialog6400 = Nothing
                Else
                    Dialog6400.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog6400.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog6400 = Nothing
        End Try
        If Dialog6400 Is Nothing Then
            Dialog6400 = New Dialog6400Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' EmployeeMasterForm slot. The field is public, so other code can set or clear it, and this
    ''' function handles whatever it finds there by the same three cases: empty, flagged or
    ''' reusable.
    ''' </summary>
    Public Function EnsureDialog6500() As Boolean
        Try
            If Dialog6500 IsNot Nothing Then
                If Dialog6500.m_b오류발생 Then
                    Dialog6500.Dispose()
                    Dialog6500 = Nothing
                Else
                    Dialog6500.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog6500.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog6500 = Nothing
        End Try
        If Dialog6500 Is Nothing Then
            Dialog6500 = New EmployeeMasterForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' DatabaseSettingsForm slot. A flagged settings form is discarded and rebuilt rather than
    ''' shown again with its earlier contents.
    ''' </summary>
    Public Function EnsureDialog7010() As Boolean
        Try
            If Dialog7010 IsNot Nothing Then
                If Dialog7010.m_b오류발생 Then
                    Dialog7010.Dispose()
                    Dialog7010 = Nothing
                Else
                    Dialog7010.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog7010.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog7010 = Nothing
        End Try
        If Dialog7010 Is Nothing Then
            Dialog7010 = New DatabaseSettingsForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog7011Form slot. It is independent of the Dialog7010 slot, so rebuilding one never
    ''' disposes the other.
    ''' </summary>
    Public Function EnsureDialog7011() As Boolean
        Try
            If Dialog7011 IsNot Nothing Then
                If Dialog7011.m_b오류발생 Then
                    Dialog7011.Dispose()
                    Dialog7011 = Nothing
                Else
                    Dialog7011.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog7011.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog7011 = Nothing
        End Try
        If Dialog7011 Is Nothing Then
            Dialog7011 = New Dialog7011Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog8001Form slot. For a form the user closed while m_b오류발생 is True, Dispose on the
    ''' already disposed form is harmless, the field is cleared, and a new Dialog8001Form is built
    ''' without entering the catch.
    ''' </summary>
    Public Function EnsureDialog8001() As Boolean
        Try
            If Dialog8001 IsNot Nothing Then
                If Dialog8001.m_b오류발생 Then
                    Dialog8001.Dispose()
                    Dialog8001 = Nothing
                Else
                    Dialog8001.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog8001.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog8001 = Nothing
        End Try
        If Dialog8001 Is Nothing Then
            Dialog8001 = New Dialog8001Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog8002Form slot. Unlike the 2101 slot, TopMost and position are left alone, so the new
    ''' form opens wherever its own settings place it.
    ''' </summary>
    Public Function EnsureDialog8002() As Boolean
        Try
            If Dialog8002 IsNot Nothing Then
                If Dialog8002.m_b오류발생 Then
                    Dialog8002.Dispose()
                    Dialog8002 = Nothing
                Else
                    Dialog8002.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog8002.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog8002 = Nothing
        End Try
        If Dialog8002 Is Nothing Then
            Dialog8002 = New Dialog8002Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog8003Form slot. Because Show sits in the Else branch, one call either shows the form or
    ''' disposes it, never both.
    ''' </summary>
    Public Function EnsureDialog8003() As Boolean
        Try
            If Dialog8003 IsNot Nothing Then
                If Dialog8003.m_b오류발생 Then
                    Dialog8003.Dispose()
                    Dialog8003 = Nothing
                Else
                    Dialog8003.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog8003.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog8003 = Nothing
        End Try
        If Dialog8003 Is Nothing Then
            Dialog8003 = New Dialog8003Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dialog8004Form slot. It both checks m_b오류발생 and shows an existing form, while the 0093
    ''' function below only checks.
    ''' </summary>
    Public Function EnsureDialog8004() As Boolean
        Try
            If Dialog8004 IsNot Nothing Then
                If Dialog8004.m_b오류발생 Then
                    Dialog8004.Dispose()
                    Dialog8004 = Nothing
                Else
                    Dialog8004.Show()
                End If
            End If
        Catch ex As Exception
            Try
                Dialog8004.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog8004 = Nothing
        End Try
        If Dialog8004 Is Nothing Then
            Dialog8004 = New Dialog8004Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Variant for the Dialog0093Form slot. An existing instance is kept without calling Show, and
    ''' is disposed and rebuilt only when m_b오류발생 is True. AndAlso skips the m_b오류발생 read when the
    ''' field is Nothing, so an empty field goes straight to creation. Since Show is never called
    ''' here, a form hidden by dispose0093 comes back still hidden.
    ''' </summary>
    Public Function EnsureDialog0093() As Boolean
        Try
            If (Dialog0093 IsNot Nothing) AndAlso Dialog0093.m_b오류발생 Then
                Dialog0093.Dispose()
                Dialog0093 = Nothing
            End If
        Catch ex As Exception
            ' Reached if reading m_b오류발생 or calling Dispose throws. The retry and reset match
            ' those in the other Ensure functions.
            Try
                Dialog0093.Dispose()
            Catch exI As System.Exception
            End Try
            Dialog0093 = Nothing
        End Try
        If Dialog0093 Is Nothing Then
            Dialog0093 = New Dialog0093Form
        End If
        Return True
    End Function

    ''' <summary>
    ''' Hides the Dialog0093Form rather than disposing it and leaves it in the field, so
    ''' EnsureDialog0093 can hand out the same object again. Any exception raised while doing so is
    ''' swallowed.
    ''' </summary>
    Public Sub dispose0093()
        Try
            If Dialog0093 IsNot Nothing Then
                ' Clearing Owner first detaches the form from its owner, so while hidden it no
                ' longer minimizes, restores or closes along with that form.
                Dialog0093.Owner = Nothing
                Dialog0093.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub


End Module
