<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DanawaSalesImportForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chk운반비추가 As System.Windows.Forms.CheckBox
    Friend WithEvents btn기존자료삭제하기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk부가세포함단가 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chk기존자료갱신 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed운반비단가 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DanawaSalesImportForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk기존자료갱신 = New System.Windows.Forms.CheckBox
        Me.btn파일선택 = New Infragistics.Win.Misc.UltraButton
        Me.ed엑셀파일 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btn실행 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.chk부가세포함단가 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chk운반비추가 = New System.Windows.Forms.CheckBox
        Me.ed운반비단가 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn기존자료삭제하기 = New Infragistics.Win.Misc.UltraButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.ed엑셀파일, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "엑셀파일:"
        '
        'chk기존자료갱신
        '
        Me.chk기존자료갱신.Location = New System.Drawing.Point(84, 52)
        Me.chk기존자료갱신.Name = "chk기존자료갱신"
        Me.chk기존자료갱신.Size = New System.Drawing.Size(136, 24)
        Me.chk기존자료갱신.TabIndex = 4
        Me.chk기존자료갱신.Text = "기존자료 갱신하기"
        '
        'btn파일선택
        '
        Me.btn파일선택.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn파일선택.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn파일선택.Location = New System.Drawing.Point(496, 24)
        Me.btn파일선택.Name = "btn파일선택"
        Me.btn파일선택.Size = New System.Drawing.Size(28, 24)
        Me.btn파일선택.TabIndex = 3
        Me.btn파일선택.Text = "..."
        '
        'ed엑셀파일
        '
        Me.ed엑셀파일.Location = New System.Drawing.Point(84, 24)
        Me.ed엑셀파일.Name = "ed엑셀파일"
        Me.ed엑셀파일.Size = New System.Drawing.Size(408, 21)
        Me.ed엑셀파일.TabIndex = 2
        Me.ed엑셀파일.Text = "UltraTextEditor1"
        '
        'btn실행
        '
        Me.btn실행.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn실행.Location = New System.Drawing.Point(328, 232)
        Me.btn실행.Name = "btn실행"
        Me.btn실행.Size = New System.Drawing.Size(75, 24)
        Me.btn실행.TabIndex = 9
        Me.btn실행.Text = "실행"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn취소.Location = New System.Drawing.Point(416, 232)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(75, 24)
        Me.btn취소.TabIndex = 10
        Me.btn취소.Text = "취소"
        '
        'chk부가세포함단가
        '
        Me.chk부가세포함단가.Checked = True
        Me.chk부가세포함단가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk부가세포함단가.ForeColor = System.Drawing.Color.Red
        Me.chk부가세포함단가.Location = New System.Drawing.Point(244, 52)
        Me.chk부가세포함단가.Name = "chk부가세포함단가"
        Me.chk부가세포함단가.Size = New System.Drawing.Size(140, 24)
        Me.chk부가세포함단가.TabIndex = 5
        Me.chk부가세포함단가.Text = "매출단가 세액포함"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(80, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(412, 64)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "<기존자료 갱신하기>를 체크하면 이미 기록된 상품은 정보가 갱신되고 신규상품은 추가됩니다." & _
            " 그러나 다나와 매출전표에서 삭제된 상품은 가져오기에서 적용되지 않습니다. 즉, 삭제된 상품은 이전 가져오기에서 등록된 경우 삭제되지 않고 남게됩니다."
        '
        'chk운반비추가
        '
        Me.chk운반비추가.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk운반비추가.Location = New System.Drawing.Point(80, 152)
        Me.chk운반비추가.Name = "chk운반비추가"
        Me.chk운반비추가.Size = New System.Drawing.Size(92, 20)
        Me.chk운반비추가.TabIndex = 6
        Me.chk운반비추가.Text = "운반비 추가"
        '
        'ed운반비단가
        '
        Me.ed운반비단가.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ed운반비단가.Location = New System.Drawing.Point(260, 152)
        Me.ed운반비단가.Name = "ed운반비단가"
        Me.ed운반비단가.Size = New System.Drawing.Size(88, 21)
        Me.ed운반비단가.TabIndex = 7
        Me.ed운반비단가.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(180, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "운반비 단가:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(76, 180)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(420, 36)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "선불 운반비를 매출전표에 자동으로 추가하려면 [운반비 추가]를 체크하십시오."
        '
        'btn기존자료삭제하기
        '
        Me.btn기존자료삭제하기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn기존자료삭제하기.Location = New System.Drawing.Point(76, 232)
        Me.btn기존자료삭제하기.Name = "btn기존자료삭제하기"
        Me.btn기존자료삭제하기.Size = New System.Drawing.Size(148, 24)
        Me.btn기존자료삭제하기.TabIndex = 8
        Me.btn기존자료삭제하기.Text = "기존자료 삭제하기"
        Me.ToolTip1.SetToolTip(Me.btn기존자료삭제하기, "이미 가져온 다나와 매출자료를 삭제합니다.")
        '
        'DanawaSalesImportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(548, 273)
        Me.Controls.Add(Me.chk운반비추가)
        Me.Controls.Add(Me.ed운반비단가)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ed엑셀파일)
        Me.Controls.Add(Me.btn파일선택)
        Me.Controls.Add(Me.chk기존자료갱신)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn실행)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.chk부가세포함단가)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn기존자료삭제하기)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2924"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2924-다나와 매출자료 가져오기"
        CType(Me.ed엑셀파일, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn파일선택 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed엑셀파일 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btn실행 As Infragistics.Win.Misc.UltraButton
End Class
