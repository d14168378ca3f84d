Partial Public Class TradeStatementForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed거래처코드 = New System.Windows.Forms.TextBox
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed전화 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed긴급전화 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btn인쇄 = New System.Windows.Forms.Button
        Me.btn미리보기 = New System.Windows.Forms.Button
        Me.btn닫기 = New System.Windows.Forms.Button
        Me.spread거래명세서 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래명세서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread거래명세서인쇄 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래명세서인쇄_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ed거래처코드)
        Me.Panel1.Controls.Add(Me.ed거래처명)
        Me.Panel1.Controls.Add(Me.ed전화)
        Me.Panel1.Controls.Add(Me.ed긴급전화)
        Me.Panel1.Controls.Add(Me.ed주소)
        Me.Panel1.Controls.Add(Me.btn인쇄)
        Me.Panel1.Controls.Add(Me.btn미리보기)
        Me.Panel1.Controls.Add(Me.btn닫기)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(650, 116)
        Me.Label5.Location = New System.Drawing.Point(8, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 16)
        Me.Label5.Text = "거래명세서"
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.Text = "거래처"
        Me.Label2.Location = New System.Drawing.Point(8, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.Text = "전화"
        Me.Label3.Location = New System.Drawing.Point(290, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.Text = "긴급전화"
        Me.Label4.Location = New System.Drawing.Point(8, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.Text = "주소"
        Me.ed거래처코드.Location = New System.Drawing.Point(70, 32)
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.ReadOnly = True
        Me.ed거래처코드.Size = New System.Drawing.Size(100, 21)
        Me.ed거래처명.Location = New System.Drawing.Point(176, 32)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.ReadOnly = True
        Me.ed거래처명.Size = New System.Drawing.Size(354, 21)
        Me.ed전화.Location = New System.Drawing.Point(70, 58)
        Me.ed전화.Name = "ed전화"
        Me.ed전화.ReadOnly = True
        Me.ed전화.Size = New System.Drawing.Size(210, 21)
        Me.ed긴급전화.Location = New System.Drawing.Point(352, 58)
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.ReadOnly = True
        Me.ed긴급전화.Size = New System.Drawing.Size(178, 21)
        Me.ed주소.Location = New System.Drawing.Point(70, 84)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.ReadOnly = True
        Me.ed주소.Size = New System.Drawing.Size(460, 21)
        Me.btn인쇄.Location = New System.Drawing.Point(548, 30)
        Me.btn인쇄.Name = "btn인쇄"
        Me.btn인쇄.Size = New System.Drawing.Size(90, 25)
        Me.btn인쇄.Text = "인쇄"
        Me.btn미리보기.Location = New System.Drawing.Point(548, 58)
        Me.btn미리보기.Name = "btn미리보기"
        Me.btn미리보기.Size = New System.Drawing.Size(90, 25)
        Me.btn미리보기.Text = "미리보기"
        Me.btn닫기.Location = New System.Drawing.Point(548, 86)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(90, 25)
        Me.btn닫기.Text = "닫기"
        '
        'spread거래명세서
        '
        Me.spread거래명세서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래명세서.Name = "spread거래명세서"
        Me.spread거래명세서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래명세서_Sheet1})
        Me.spread거래명세서_Sheet1.Reset()
        Me.spread거래명세서_Sheet1.SheetName = "Sheet1"
        Me.spread거래명세서_Sheet1.ColumnCount = 14
        Me.spread거래명세서_Sheet1.RowCount = 0
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "상품분류코드"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "상품분류명"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "상품제조사"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상품모델명"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "상품코드"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "상품명"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "상품규격"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "상품단위"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "금액"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "공급가액"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "수량합계"
        Me.spread거래명세서_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "비고"
        '
        'spread거래명세서인쇄
        '
        Me.spread거래명세서인쇄.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread거래명세서인쇄.Name = "spread거래명세서인쇄"
        Me.spread거래명세서인쇄.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래명세서인쇄_Sheet1})
        Me.spread거래명세서인쇄.Size = New System.Drawing.Size(650, 180)
        Me.spread거래명세서인쇄_Sheet1.Reset()
        Me.spread거래명세서인쇄_Sheet1.SheetName = "Sheet1"
        Me.spread거래명세서인쇄_Sheet1.ColumnCount = 22
        Me.spread거래명세서인쇄_Sheet1.RowCount = 45
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'TradeStatementForm
        '
        Me.ClientSize = New System.Drawing.Size(650, 480)
        Me.Controls.Add(Me.spread거래명세서)
        Me.Controls.Add(Me.spread거래명세서인쇄)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "TradeStatementForm"
        Me.Text = "2105-거래명세서 인쇄"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
