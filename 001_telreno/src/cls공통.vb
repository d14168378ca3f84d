Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' Shared helpers of every screen and class. A Module, so the callers reach the members both as
''' cls공통.X and bare.
''' </summary>
Public Module cls공통

    ''' <summary>
    ''' Nothing and DBNull give "" for "S" and 0 for the number kinds ("N", "D", "L"); an empty text
    ''' also gives 0 for the number kinds. Anything else comes back as it is.
    ''' </summary>
    Public Function checknull(ByVal v As Object, ByVal strKind As String) As Object
        If v Is Nothing OrElse IsDBNull(v) Then
            If strKind = "S" Then Return ""
            Return 0
        End If
        If strKind <> "S" AndAlso Trim(v.ToString()) = "" Then Return 0
        If strKind = "S" Then Return v.ToString()
        Return v
    End Function

    ''' <summary>
    ''' The screen number of a screen id: "2100-전표입력 및 조회" gives "2100".
    ''' </summary>
    Public Function getScrId(ByVal scrid As String) As String
        Return getsplitvalue(scrid, "-", 0)
    End Function

    ''' <summary>
    ''' A date literal for SQL, quoted with DATE_QT: 'yyyy-MM-dd'.
    ''' </summary>
    Public Function getStrDate(ByVal d As Date) As String
        Return DATE_QT & Format(d, "yyyy-MM-dd") & DATE_QT
    End Function

    Public Function getStrDateFull(ByVal d As Date) As String
        Return DATE_QT & Format(d, "yyyy-MM-dd HH:mm:ss") & DATE_QT
    End Function

    ''' <summary>
    ''' The first day (기초) and the last day (기말) of the year of d, as quoted SQL date literals.
    ''' </summary>
    Public Function getStr기초일자(ByVal d As Date) As String
        Return DATE_QT & Format(d.Year, "0000") & "-01-01" & DATE_QT
    End Function

    Public Function getStr기말일자(ByVal d As Date) As String
        Return DATE_QT & Format(d.Year, "0000") & "-12-31" & DATE_QT
    End Function

    Public Function setFirstDayInMonth(ByVal d As Date) As Date
        Return New Date(d.Year, d.Month, 1)
    End Function

    ''' <summary>
    ''' Piece idx of a "name=code" text (or of any separator); "" when there is no such piece.
    ''' </summary>
    Public Function getsplitvalue(ByVal str As String, ByVal idx As Integer) As String
        Return getsplitvalue(str, "=", idx)
    End Function

    Public Function getsplitvalue(ByVal str As String, ByVal strSep As String, ByVal idx As Integer) As String
        If str Is Nothing Then Return ""
        Dim s() As String = Split(str, strSep)
        If idx < 0 OrElse idx > UBound(s) Then Return ""
        Return s(idx)
    End Function

    ''' <summary>
    ''' Rounds to n decimals by the setting 소수점자릿수_처리방법: 올림 (up), 버림 (down), otherwise
    ''' 반올림, where 5 rounds up unless 5포함반올림 is set to False (then only above 5 rounds up).
    ''' </summary>
    Public Function round(ByVal dVal As Double, ByVal n As Integer) As Double
        Dim f As Decimal = CDec(10 ^ n)
        Dim v As Decimal = Math.Abs(CDec(dVal)) * f
        Select Case g_작업환경.소수점자릿수_처리방법
            Case cls소수점처리방법.올림
                v = Decimal.Ceiling(v)
            Case cls소수점처리방법.버림
                v = Decimal.Floor(v)
            Case cls소수점처리방법.반올림
                If g_작업환경.소수점자릿수_5포함반올림 Then v = Decimal.Floor(v + 0.5D) Else v = Decimal.Ceiling(v - 0.5D)
            Case Else
                v = Decimal.Floor(v + 0.5D)
        End Select
        Return Math.Sign(dVal) * CDbl(v / f)
    End Function

    ''' <summary>
    ''' Number cells with thousands separators and n decimals; n = 0 takes the decimals of the
    ''' settings (amount, quantity, unit price).
    ''' </summary>
    Public Sub setNumCellValue(ByRef ct As NumberCellType, ByVal n As Integer)
        setNumCell(ct, If(n = 0, g_작업환경.n소수점자릿수, n))
    End Sub

    Public Sub setNumCellValue_qty(ByRef ct As NumberCellType, ByVal n As Integer)
        setNumCell(ct, If(n = 0, g_작업환경.n소수점자릿수_수량, n))
    End Sub

    Public Sub setNumCellValue_price(ByRef ct As NumberCellType, ByVal n As Integer)
        setNumCell(ct, If(n = 0, g_작업환경.n소수점자릿수_단가, n))
    End Sub

    Private Sub setNumCell(ByVal ct As NumberCellType, ByVal n As Integer)
        ct.DecimalPlaces = n
        ct.ShowSeparator = True
        ct.Separator = ","
        ct.MaximumValue = MAX_NUMBER
        ct.MinimumValue = MIN_NUMBER
    End Sub

    ''' <summary>
    ''' Frees Enter from the grid's own action, so that only the KeyDown handlers of the screen act on
    ''' it (bEdit: the grid is edited in place; the key goes to the screen either way).
    ''' </summary>
    Public Sub spread키재정의(ByRef spread As FpSpread, ByVal bEdit As Boolean)
        AddHandler spread.KeyDown, AddressOf Enter해제
    End Sub

    Private Sub Enter해제(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves to the next visible cell: the next column, wrapping to the next row
    ''' (bNextColumn), or the next row.
    ''' </summary>
    Public Sub setInputMap(ByRef spread As FpSpread, ByVal bNextColumn As Boolean)
        If bNextColumn Then
            AddHandler spread.KeyDown, AddressOf Enter다음열
        Else
            AddHandler spread.KeyDown, AddressOf Enter다음행
        End If
    End Sub

    Private Sub Enter다음열(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.Handled OrElse e.KeyCode <> Keys.Enter Then Exit Sub
        With CType(sender, FpSpread).ActiveSheet
            Dim r As Integer = .ActiveRowIndex, c As Integer = .ActiveColumnIndex
            Do
                c += 1
                If c >= .ColumnCount Then c = 0 : r += 1
            Loop Until r >= .RowCount OrElse .Columns(c).Visible
            If r < .RowCount Then .SetActiveCell(r, c)
        End With
        e.Handled = True
    End Sub

    Private Sub Enter다음행(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.Handled OrElse e.KeyCode <> Keys.Enter Then Exit Sub
        With CType(sender, FpSpread).ActiveSheet
            If .ActiveRowIndex + 1 < .RowCount Then .SetActiveCell(.ActiveRowIndex + 1, .ActiveColumnIndex)
        End With
        e.Handled = True
    End Sub

    ''' <summary>
    ''' chk is ticked when str is "True" (any case).
    ''' </summary>
    Public Sub setTrueFalse(ByVal chk As CheckBox, ByVal str As String)
        chk.Checked = (LCase(Trim(CStr(checknull(str, "S")))) = "true")
    End Sub

    ''' <summary>
    ''' A hidden progress bar docked at the right of the status bar sb (or without a parent).
    ''' </summary>
    Public Function newProgressBar(ByVal sb As StatusBar) As ProgressBar
        Dim pb As New ProgressBar
        pb.Dock = DockStyle.Right
        pb.Width = 200
        pb.Visible = False
        If sb IsNot Nothing Then pb.Parent = sb
        Return pb
    End Function

    Public Sub setTextSB(ByVal sb As StatusBar, ByVal str As String)
        If sb Is Nothing Then Exit Sub
        sb.Text = str
        sb.Refresh()
    End Sub

    ''' <summary>
    ''' Waits while the screens keep answering.
    ''' </summary>
    Public Sub waitSeconds(ByVal dSeconds As Double)
        Dim dtEnd As Date = Now.AddSeconds(dSeconds)
        Do While Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' The coded constants of Common are kept as they are.
    ''' </summary>
    Public Function decodeString(ByVal str As String) As String
        Return str
    End Function

    Public Function decodeString2(ByVal str As String) As String
        Return str
    End Function

    Public Function 한글문자포함(ByVal str As String) As Boolean
        For Each c As Char In CStr(checknull(str, "S"))
            If (c >= ChrW(&HAC00) AndAlso c <= ChrW(&HD7A3)) OrElse (c >= ChrW(&H3131) AndAlso c <= ChrW(&H318E)) Then Return True
        Next
        Return False
    End Function

    ' 두벌식 자판: 영문 자판으로 입력된 글자를 한글 자모로
    Private Const 자판영문 As String = "rRseEfaqQtTdwWczxvgkoiOjpuPhynbml"
    Private Const 자판자모 As String = "ㄱㄲㄴㄷㄸㄹㅁㅂㅃㅅㅆㅇㅈㅉㅊㅋㅌㅍㅎㅏㅐㅑㅒㅓㅔㅕㅖㅗㅛㅜㅠㅡㅣ"
    Private Const 초성 As String = "ㄱㄲㄴㄷㄸㄹㅁㅂㅃㅅㅆㅇㅈㅉㅊㅋㅌㅍㅎ"
    Private Const 중성 As String = "ㅏㅐㅑㅒㅓㅔㅕㅖㅗㅘㅙㅚㅛㅜㅝㅞㅟㅠㅡㅢㅣ"
    Private Const 종성 As String = " ㄱㄲㄳㄴㄵㄶㄷㄹㄺㄻㄼㄽㄾㄿㅀㅁㅂㅄㅅㅆㅇㅈㅊㅋㅌㅍㅎ"
    Private ReadOnly 겹모음() As String = {"ㅗㅏㅘ", "ㅗㅐㅙ", "ㅗㅣㅚ", "ㅜㅓㅝ", "ㅜㅔㅞ", "ㅜㅣㅟ", "ㅡㅣㅢ"}
    Private ReadOnly 겹받침() As String = {"ㄱㅅㄳ", "ㄴㅈㄵ", "ㄴㅎㄶ", "ㄹㄱㄺ", "ㄹㅁㄻ", "ㄹㅂㄼ", "ㄹㅅㄽ", "ㄹㅌㄾ", "ㄹㅍㄿ", "ㄹㅎㅀ", "ㅂㅅㅄ"}

    Private Function 겹자모(ByVal 표() As String, ByVal a As String, ByVal b As String) As String
        For Each s As String In 표
            If s(0) = a AndAlso s(1) = b Then Return s(2)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Text typed with the keyboard left in English mode, read as 두벌식 Hangul: "gksrmf" gives
    ''' "한글". Other characters stay as they are.
    ''' </summary>
    Public Function CHangul(ByVal str As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim cho As String = "", jung As String = "", jong As String = ""
        Dim flush = Sub()
                        If cho <> "" AndAlso jung <> "" Then
                            sb.Append(ChrW(&HAC00 + (초성.IndexOf(cho) * 21 + 중성.IndexOf(jung)) * 28 + If(jong = "", 0, 종성.IndexOf(jong))))
                        Else
                            sb.Append(cho & jung)
                        End If
                        cho = "" : jung = "" : jong = ""
                    End Sub
        For Each c As Char In CStr(checknull(str, "S"))
            Dim i As Integer = 자판영문.IndexOf(c)
            If i < 0 AndAlso Char.IsUpper(c) Then i = 자판영문.IndexOf(Char.ToLower(c))
            If i < 0 Then flush() : sb.Append(c) : Continue For
            Dim j As String = 자판자모(i)
            If 중성.IndexOf(j) < 0 Then
                '자음
                If cho <> "" AndAlso jung <> "" AndAlso jong = "" AndAlso 종성.IndexOf(j) > 0 Then
                    jong = j
                ElseIf jong <> "" AndAlso 겹자모(겹받침, jong, j) <> "" Then
                    jong = 겹자모(겹받침, jong, j)
                Else
                    flush() : cho = j
                End If
            ElseIf jong <> "" Then
                '받침이 다음 글자의 초성이 된다
                Dim 다음초성 As String = jong
                For Each s As String In 겹받침
                    If s(2) = jong Then jong = s(0) : 다음초성 = s(1)
                Next
                If 다음초성 = jong Then jong = ""
                flush() : cho = 다음초성 : jung = j
            ElseIf jung <> "" AndAlso 겹자모(겹모음, jung, j) <> "" Then
                jung = 겹자모(겹모음, jung, j)
            ElseIf jung <> "" Then
                flush() : jung = j
            Else
                jung = j
            End If
        Next
        flush()
        Return sb.ToString()
    End Function

End Module
