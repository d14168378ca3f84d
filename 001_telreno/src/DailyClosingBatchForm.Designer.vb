<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DailyClosingBatchForm
#Region "Windows 폼 디자이너에서 생성한 코드 "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DailyClosingBatchForm))
		Me.Label1 = New System.Windows.Forms.Label
		Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
		Me.StatusInfoBar = New System.Windows.Forms.StatusBar
		Me.btn일괄처리 = New Infragistics.Win.Misc.UltraButton
		Me.btn취소 = New Infragistics.Win.Misc.UltraButton
		Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(184, 112)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(72, 20)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "시작 일자:"
		'
		'dt시작일자
		'
		Me.dt시작일자.Location = New System.Drawing.Point(260, 108)
		Me.dt시작일자.Name = "dt시작일자"
		Me.dt시작일자.TabIndex = 1
		'
		'StatusInfoBar
		'
		Me.StatusInfoBar.Location = New System.Drawing.Point(0, 225)
		Me.StatusInfoBar.Name = "StatusInfoBar"
		Me.StatusInfoBar.Size = New System.Drawing.Size(494, 22)
		Me.StatusInfoBar.SizingGrip = False
		Me.StatusInfoBar.TabIndex = 4
		'
		'btn일괄처리
		'
		Me.btn일괄처리.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
		Me.btn일괄처리.Location = New System.Drawing.Point(284, 188)
		Me.btn일괄처리.Name = "btn일괄처리"
		Me.btn일괄처리.Size = New System.Drawing.Size(75, 24)
		Me.btn일괄처리.TabIndex = 5
		Me.btn일괄처리.Text = "일괄처리"
		'
		'btn취소
		'
		Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
		Me.btn취소.Location = New System.Drawing.Point(384, 188)
		Me.btn취소.Name = "btn취소"
		Me.btn취소.Size = New System.Drawing.Size(75, 24)
		Me.btn취소.TabIndex = 5
		Me.btn취소.Text = "닫기"
		'
		'dt종료일자
		'
		Me.dt종료일자.Location = New System.Drawing.Point(260, 140)
		Me.dt종료일자.Name = "dt종료일자"
		Me.dt종료일자.TabIndex = 1
		Me.dt종료일자.Value = New Date(2005, 12, 31, 0, 0, 0, 0)
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(184, 144)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(72, 20)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "종료 일자:"
		'
		'Label3
		'
		Me.Label3.ForeColor = System.Drawing.Color.Blue
		Me.Label3.Location = New System.Drawing.Point(84, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(392, 76)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "일마감 작업은 입력된 전표를 집계하여 일계 및 누계를 계산하는 작업입니다. 그러므로 당일시재, 상품현재고 및 거래처현외상잔액을 조회하기 전에 일마감작업이 선행되어야 합니다. 일마" & _
		"감작업은 해당일의 전표가 모두 입력된 후에 수행하며, 과거일의 전표가 추가되거나 수정된 경우에도 해당일의 일마감작업이 필요합니다."
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(128, 116)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 6
		Me.PictureBox1.TabStop = False
		'
		'PictureBox2
		'
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(24, 24)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(40, 40)
		Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox2.TabIndex = 6
		Me.PictureBox2.TabStop = False
		'
		'DailyClosingBatchForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(494, 247)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.btn일괄처리)
		Me.Controls.Add(Me.StatusInfoBar)
		Me.Controls.Add(Me.dt시작일자)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.btn취소)
		Me.Controls.Add(Me.dt종료일자)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.PictureBox2)
		Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "DailyClosingBatchForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "3005-일마감 일괄처리"
		Me.ResumeLayout(False)

	End Sub
	'Windows 폼 디자이너에 필요합니다.
	Private components As System.ComponentModel.IContainer

	'참고: 다음 프로시저는 Windows 폼 디자이너에 필요합니다.
	'수정하려면 Windows 폼 디자이너를 사용하십시오.
	'코드 편집기를 사용하여 수정하지 마십시오.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
	Friend WithEvents StatusInfoBar As System.Windows.Forms.StatusBar
	Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
	Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn일괄처리 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

#End Region
End Class
