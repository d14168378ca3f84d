<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JournalEntryForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb거래처코드 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb전표종류 As System.Windows.Forms.ComboBox
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btn계정코드 As System.Windows.Forms.Button
    Friend WithEvents cb계정코드 As System.Windows.Forms.ComboBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents btnAppend As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(JournalEntryForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cb거래처코드 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnWrite = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cb전표종류 = New System.Windows.Forms.ComboBox
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.ed외상잔액 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btn계정코드 = New System.Windows.Forms.Button
        Me.cb계정코드 = New System.Windows.Forms.ComboBox
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed공급가액 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed부가세 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.btnAppend = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "거래일자:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(200, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "거래처:"
        '
        'cb거래처코드
        '
        Me.cb거래처코드.Location = New System.Drawing.Point(268, 40)
        Me.cb거래처코드.Name = "cb거래처코드"
        Me.cb거래처코드.Size = New System.Drawing.Size(212, 20)
        Me.cb거래처코드.TabIndex = 29
        Me.cb거래처코드.Text = "ComboBox4"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(20, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "전표번호:"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(548, 304)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.TabIndex = 39
        Me.btnWrite.Text = "기록"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(488, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "외상매입금:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(200, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "전표종류:"
        '
        'cb전표종류
        '
        Me.cb전표종류.ForeColor = System.Drawing.Color.Blue
        Me.cb전표종류.Items.AddRange(New Object() {"대체=5"})
        Me.cb전표종류.Location = New System.Drawing.Point(268, 12)
        Me.cb전표종류.Name = "cb전표종류"
        Me.cb전표종류.Size = New System.Drawing.Size(212, 20)
        Me.cb전표종류.TabIndex = 28
        Me.cb전표종류.Text = "ComboBox1"
        '
        'dt거래일자
        '
        Me.dt거래일자.Enabled = False
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(88, 12)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(100, 21)
        Me.dt거래일자.TabIndex = 26
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(632, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 40
        Me.btnCancel.Text = "취소"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(88, 40)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.TabIndex = 27
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox1"
        '
        'ed외상잔액
        '
        Me.ed외상잔액.Location = New System.Drawing.Point(592, 4)
        Me.ed외상잔액.Name = "ed외상잔액"
        Me.ed외상잔액.ReadOnly = True
        Me.ed외상잔액.Size = New System.Drawing.Size(116, 21)
        Me.ed외상잔액.TabIndex = 30
        Me.ed외상잔액.TabStop = False
        Me.ed외상잔액.Text = "TextBox1"
        Me.ed외상잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 232)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "적요:"
        '
        'btn계정코드
        '
        Me.btn계정코드.Location = New System.Drawing.Point(16, 28)
        Me.btn계정코드.Name = "btn계정코드"
        Me.btn계정코드.Size = New System.Drawing.Size(64, 22)
        Me.btn계정코드.TabIndex = 6
        Me.btn계정코드.Text = "계정(&D)"
        '
        'cb계정코드
        '
        Me.cb계정코드.AllowDrop = True
        Me.cb계정코드.Location = New System.Drawing.Point(80, 28)
        Me.cb계정코드.MaxDropDownItems = 16
        Me.cb계정코드.Name = "cb계정코드"
        Me.cb계정코드.Size = New System.Drawing.Size(192, 20)
        Me.cb계정코드.TabIndex = 7
        '
        'ed적요
        '
        Me.ed적요.Location = New System.Drawing.Point(72, 228)
        Me.ed적요.Multiline = True
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(636, 24)
        Me.ed적요.TabIndex = 21
        Me.ed적요.Text = "TextBox1"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(72, 260)
        Me.ed비고.Multiline = True
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(636, 24)
        Me.ed비고.TabIndex = 22
        Me.ed비고.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 264)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "비고:"
        '
        'ed공급가액
        '
        Me.ed공급가액.Location = New System.Drawing.Point(80, 52)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.TabIndex = 8
        Me.ed공급가액.Text = "TextBox1"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "공급가액:"
        '
        'ed부가세
        '
        Me.ed부가세.Location = New System.Drawing.Point(80, 76)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.TabIndex = 9
        Me.ed부가세.Text = "TextBox1"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "부가세:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(16, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "합계금액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(80, 100)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.TabIndex = 10
        Me.ed합계금액.Text = "TextBox1"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAppend
        '
        Me.btnAppend.Location = New System.Drawing.Point(464, 304)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.TabIndex = 38
        Me.btnAppend.Text = "추가"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn계정코드)
        Me.GroupBox1.Controls.Add(Me.cb계정코드)
        Me.GroupBox1.Controls.Add(Me.ed공급가액)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ed부가세)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ed합계금액)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 140)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "차변계정"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(372, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(336, 140)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "대변 계정"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "공급가액:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(92, 76)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 9
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(92, 52)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 8
        Me.TextBox2.Text = "TextBox1"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(24, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 22)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "계정(&C)"
        '
        'ComboBox1
        '
        Me.ComboBox1.AllowDrop = True
        Me.ComboBox1.Location = New System.Drawing.Point(88, 28)
        Me.ComboBox1.MaxDropDownItems = 16
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(192, 20)
        Me.ComboBox1.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(24, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "부가세:"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(24, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "합계금액:"
        '
        'TextBox3
        '
        Me.TextBox3.ForeColor = System.Drawing.Color.Blue
        Me.TextBox3.Location = New System.Drawing.Point(92, 100)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 10
        Me.TextBox3.Text = "TextBox1"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(488, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "외상매출금:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(488, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "카드외상매출금:"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(592, 24)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(116, 21)
        Me.TextBox4.TabIndex = 30
        Me.TextBox4.TabStop = False
        Me.TextBox4.Text = "TextBox1"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(592, 44)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(116, 21)
        Me.TextBox5.TabIndex = 30
        Me.TextBox5.TabStop = False
        Me.TextBox5.Text = "TextBox1"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'JournalEntryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(722, 347)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cb거래처코드)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cb전표종류)
        Me.Controls.Add(Me.dt거래일자)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ed전표번호)
        Me.Controls.Add(Me.ed외상잔액)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ed적요)
        Me.Controls.Add(Me.ed비고)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox5)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "JournalEntryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2115-대체전표 입력"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
