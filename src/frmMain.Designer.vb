<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.msVaccine = New System.Windows.Forms.MenuStrip()
        Me.panLeft = New System.Windows.Forms.Panel()
        Me.tbcLeft = New System.Windows.Forms.TabControl()
        Me.tp1Left = New System.Windows.Forms.TabPage()
        Me.cbOutLot = New System.Windows.Forms.ComboBox()
        Me.btnCancelSelect = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.lblHidden = New System.Windows.Forms.Label()
        Me.cbOutVacType = New System.Windows.Forms.ComboBox()
        Me.cbOutVacName = New System.Windows.Forms.ComboBox()
        Me.lblOutVacName = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtOutName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.lblOutLot = New System.Windows.Forms.Label()
        Me.dtpUse = New System.Windows.Forms.DateTimePicker()
        Me.lblOutVacType = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtOutPersonNum = New System.Windows.Forms.TextBox()
        Me.tp2Left = New System.Windows.Forms.TabPage()
        Me.lblInEffective = New System.Windows.Forms.Label()
        Me.dtpEffective = New System.Windows.Forms.DateTimePicker()
        Me.cbInContact = New System.Windows.Forms.ComboBox()
        Me.cbInCompany = New System.Windows.Forms.ComboBox()
        Me.lblInCompany = New System.Windows.Forms.Label()
        Me.lblInLot = New System.Windows.Forms.Label()
        Me.txtInLot = New System.Windows.Forms.TextBox()
        Me.cbInVacName = New System.Windows.Forms.ComboBox()
        Me.btnInEdit = New System.Windows.Forms.Button()
        Me.cbInVacType = New System.Windows.Forms.ComboBox()
        Me.lblInVacType = New System.Windows.Forms.Label()
        Me.lblIndate = New System.Windows.Forms.Label()
        Me.btnInIns = New System.Windows.Forms.Button()
        Me.lblInCount = New System.Windows.Forms.Label()
        Me.txtInCount = New System.Windows.Forms.TextBox()
        Me.lblInPrice = New System.Windows.Forms.Label()
        Me.txtInPrice = New System.Windows.Forms.TextBox()
        Me.dtpIn = New System.Windows.Forms.DateTimePicker()
        Me.lblInVacName = New System.Windows.Forms.Label()
        Me.lblInContact = New System.Windows.Forms.Label()
        Me.panRight = New System.Windows.Forms.Panel()
        Me.tbcRight = New System.Windows.Forms.TabControl()
        Me.tp1Right = New System.Windows.Forms.TabPage()
        Me.dgvOut = New System.Windows.Forms.DataGridView()
        Me.tp2Right = New System.Windows.Forms.TabPage()
        Me.dgvIn = New System.Windows.Forms.DataGridView()
        Me.tp3Right = New System.Windows.Forms.TabPage()
        Me.dgvStock = New System.Windows.Forms.DataGridView()
        Me.panLeft.SuspendLayout()
        Me.tbcLeft.SuspendLayout()
        Me.tp1Left.SuspendLayout()
        Me.tp2Left.SuspendLayout()
        Me.panRight.SuspendLayout()
        Me.tbcRight.SuspendLayout()
        Me.tp1Right.SuspendLayout()
        CType(Me.dgvOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp2Right.SuspendLayout()
        CType(Me.dgvIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp3Right.SuspendLayout()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msVaccine
        '
        Me.msVaccine.Location = New System.Drawing.Point(0, 0)
        Me.msVaccine.Name = "msVaccine"
        Me.msVaccine.Size = New System.Drawing.Size(1269, 24)
        Me.msVaccine.TabIndex = 1
        Me.msVaccine.Text = "MenuStrip1"
        '
        'panLeft
        '
        Me.panLeft.Controls.Add(Me.tbcLeft)
        Me.panLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panLeft.Location = New System.Drawing.Point(0, 24)
        Me.panLeft.Name = "panLeft"
        Me.panLeft.Size = New System.Drawing.Size(429, 917)
        Me.panLeft.TabIndex = 2
        '
        'tbcLeft
        '
        Me.tbcLeft.Controls.Add(Me.tp1Left)
        Me.tbcLeft.Controls.Add(Me.tp2Left)
        Me.tbcLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcLeft.Location = New System.Drawing.Point(0, 0)
        Me.tbcLeft.Name = "tbcLeft"
        Me.tbcLeft.SelectedIndex = 0
        Me.tbcLeft.Size = New System.Drawing.Size(429, 917)
        Me.tbcLeft.TabIndex = 0
        '
        'tp1Left
        '
        Me.tp1Left.Controls.Add(Me.cbOutLot)
        Me.tp1Left.Controls.Add(Me.btnCancelSelect)
        Me.tp1Left.Controls.Add(Me.btnDel)
        Me.tp1Left.Controls.Add(Me.lblHidden)
        Me.tp1Left.Controls.Add(Me.cbOutVacType)
        Me.tp1Left.Controls.Add(Me.cbOutVacName)
        Me.tp1Left.Controls.Add(Me.lblOutVacName)
        Me.tp1Left.Controls.Add(Me.Label7)
        Me.tp1Left.Controls.Add(Me.txtOutName)
        Me.tp1Left.Controls.Add(Me.Label4)
        Me.tp1Left.Controls.Add(Me.btnInsert)
        Me.tp1Left.Controls.Add(Me.lblOutLot)
        Me.tp1Left.Controls.Add(Me.dtpUse)
        Me.tp1Left.Controls.Add(Me.lblOutVacType)
        Me.tp1Left.Controls.Add(Me.Label10)
        Me.tp1Left.Controls.Add(Me.txtOutPersonNum)
        Me.tp1Left.Location = New System.Drawing.Point(4, 22)
        Me.tp1Left.Name = "tp1Left"
        Me.tp1Left.Padding = New System.Windows.Forms.Padding(3)
        Me.tp1Left.Size = New System.Drawing.Size(421, 891)
        Me.tp1Left.TabIndex = 0
        Me.tp1Left.Text = "예방접종"
        Me.tp1Left.UseVisualStyleBackColor = True
        '
        'cbOutLot
        '
        Me.cbOutLot.FormattingEnabled = True
        Me.cbOutLot.Location = New System.Drawing.Point(149, 251)
        Me.cbOutLot.Name = "cbOutLot"
        Me.cbOutLot.Size = New System.Drawing.Size(198, 20)
        Me.cbOutLot.TabIndex = 71
        '
        'btnCancelSelect
        '
        Me.btnCancelSelect.Location = New System.Drawing.Point(272, 350)
        Me.btnCancelSelect.Name = "btnCancelSelect"
        Me.btnCancelSelect.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelSelect.TabIndex = 75
        Me.btnCancelSelect.Text = "선택취소"
        Me.btnCancelSelect.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(174, 350)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(75, 23)
        Me.btnDel.TabIndex = 74
        Me.btnDel.Text = "삭제"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'lblHidden
        '
        Me.lblHidden.AutoSize = True
        Me.lblHidden.Location = New System.Drawing.Point(147, 24)
        Me.lblHidden.Name = "lblHidden"
        Me.lblHidden.Size = New System.Drawing.Size(93, 12)
        Me.lblHidden.TabIndex = 64
        Me.lblHidden.Text = "Hidden Number"
        '
        'cbOutVacType
        '
        Me.cbOutVacType.FormattingEnabled = True
        Me.cbOutVacType.Items.AddRange(New Object() {"BCG(경피용)", "HepB(유전자재조합0.5)", "HepB(유전자재조합1.0)", "DTaP", "Td", "Tdap", "IPV", "DTaP-IPV", "Hib", "DTaP-IPV/Hib", "PCV(단백결합-프리베나13)", "PCV(단백결합-신플로릭스)", "PPSV(다당질)", "Rota(로타텍)", "Rota(로타릭스)", "MMR", "수두", "HepA", "JE(불활성화-쥐뇌조직 유래0.5)", "JE(불활성화-쥐뇌조직 유래1.0)", "JE(불활성화-베로세포 유래0.4)", "JE(불활성화-베로세포 유래0.7)", "JE(약독화 생백신)", "HPV(가다실)", "HPV(서바릭스)", "인플루엔자(3가-0.25)", "인플루엔자(3가-0.5)", "인플루엔자(4가)", "Meningococcus"})
        Me.cbOutVacType.Location = New System.Drawing.Point(147, 173)
        Me.cbOutVacType.Name = "cbOutVacType"
        Me.cbOutVacType.Size = New System.Drawing.Size(200, 20)
        Me.cbOutVacType.TabIndex = 69
        '
        'cbOutVacName
        '
        Me.cbOutVacName.FormattingEnabled = True
        Me.cbOutVacName.Location = New System.Drawing.Point(147, 212)
        Me.cbOutVacName.Name = "cbOutVacName"
        Me.cbOutVacName.Size = New System.Drawing.Size(200, 20)
        Me.cbOutVacName.TabIndex = 70
        '
        'lblOutVacName
        '
        Me.lblOutVacName.AutoSize = True
        Me.lblOutVacName.Location = New System.Drawing.Point(61, 215)
        Me.lblOutVacName.Name = "lblOutVacName"
        Me.lblOutVacName.Size = New System.Drawing.Size(41, 12)
        Me.lblOutVacName.TabIndex = 63
        Me.lblOutVacName.Text = "백신명"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(61, 138)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "이름"
        '
        'txtOutName
        '
        Me.txtOutName.Location = New System.Drawing.Point(147, 135)
        Me.txtOutName.Name = "txtOutName"
        Me.txtOutName.Size = New System.Drawing.Size(200, 21)
        Me.txtOutName.TabIndex = 68
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(61, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "날짜"
        '
        'btnInsert
        '
        Me.btnInsert.Location = New System.Drawing.Point(147, 295)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(200, 23)
        Me.btnInsert.TabIndex = 72
        Me.btnInsert.Text = "입력"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'lblOutLot
        '
        Me.lblOutLot.AutoSize = True
        Me.lblOutLot.Location = New System.Drawing.Point(61, 254)
        Me.lblOutLot.Name = "lblOutLot"
        Me.lblOutLot.Size = New System.Drawing.Size(53, 12)
        Me.lblOutLot.TabIndex = 60
        Me.lblOutLot.Text = "로트번호"
        '
        'dtpUse
        '
        Me.dtpUse.Location = New System.Drawing.Point(147, 60)
        Me.dtpUse.Name = "dtpUse"
        Me.dtpUse.Size = New System.Drawing.Size(200, 21)
        Me.dtpUse.TabIndex = 66
        '
        'lblOutVacType
        '
        Me.lblOutVacType.AutoSize = True
        Me.lblOutVacType.Location = New System.Drawing.Point(61, 176)
        Me.lblOutVacType.Name = "lblOutVacType"
        Me.lblOutVacType.Size = New System.Drawing.Size(53, 12)
        Me.lblOutVacType.TabIndex = 58
        Me.lblOutVacType.Text = "백신종류"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(61, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "주민등록번호"
        '
        'txtOutPersonNum
        '
        Me.txtOutPersonNum.Location = New System.Drawing.Point(147, 97)
        Me.txtOutPersonNum.Name = "txtOutPersonNum"
        Me.txtOutPersonNum.Size = New System.Drawing.Size(200, 21)
        Me.txtOutPersonNum.TabIndex = 67
        '
        'tp2Left
        '
        Me.tp2Left.Controls.Add(Me.lblInEffective)
        Me.tp2Left.Controls.Add(Me.dtpEffective)
        Me.tp2Left.Controls.Add(Me.cbInContact)
        Me.tp2Left.Controls.Add(Me.cbInCompany)
        Me.tp2Left.Controls.Add(Me.lblInCompany)
        Me.tp2Left.Controls.Add(Me.lblInLot)
        Me.tp2Left.Controls.Add(Me.txtInLot)
        Me.tp2Left.Controls.Add(Me.cbInVacName)
        Me.tp2Left.Controls.Add(Me.btnInEdit)
        Me.tp2Left.Controls.Add(Me.cbInVacType)
        Me.tp2Left.Controls.Add(Me.lblInVacType)
        Me.tp2Left.Controls.Add(Me.lblIndate)
        Me.tp2Left.Controls.Add(Me.btnInIns)
        Me.tp2Left.Controls.Add(Me.lblInCount)
        Me.tp2Left.Controls.Add(Me.txtInCount)
        Me.tp2Left.Controls.Add(Me.lblInPrice)
        Me.tp2Left.Controls.Add(Me.txtInPrice)
        Me.tp2Left.Controls.Add(Me.dtpIn)
        Me.tp2Left.Controls.Add(Me.lblInVacName)
        Me.tp2Left.Controls.Add(Me.lblInContact)
        Me.tp2Left.Location = New System.Drawing.Point(4, 22)
        Me.tp2Left.Name = "tp2Left"
        Me.tp2Left.Padding = New System.Windows.Forms.Padding(3)
        Me.tp2Left.Size = New System.Drawing.Size(421, 891)
        Me.tp2Left.TabIndex = 1
        Me.tp2Left.Text = "백신입고"
        Me.tp2Left.UseVisualStyleBackColor = True
        '
        'lblInEffective
        '
        Me.lblInEffective.AutoSize = True
        Me.lblInEffective.Location = New System.Drawing.Point(67, 289)
        Me.lblInEffective.Name = "lblInEffective"
        Me.lblInEffective.Size = New System.Drawing.Size(53, 12)
        Me.lblInEffective.TabIndex = 78
        Me.lblInEffective.Text = "유효기한"
        '
        'dtpEffective
        '
        Me.dtpEffective.Location = New System.Drawing.Point(136, 283)
        Me.dtpEffective.Name = "dtpEffective"
        Me.dtpEffective.Size = New System.Drawing.Size(200, 21)
        Me.dtpEffective.TabIndex = 79
        '
        'cbInContact
        '
        Me.cbInContact.FormattingEnabled = True
        Me.cbInContact.Location = New System.Drawing.Point(136, 135)
        Me.cbInContact.Name = "cbInContact"
        Me.cbInContact.Size = New System.Drawing.Size(200, 20)
        Me.cbInContact.TabIndex = 43
        '
        'cbInCompany
        '
        Me.cbInCompany.FormattingEnabled = True
        Me.cbInCompany.Location = New System.Drawing.Point(136, 97)
        Me.cbInCompany.Name = "cbInCompany"
        Me.cbInCompany.Size = New System.Drawing.Size(200, 20)
        Me.cbInCompany.TabIndex = 42
        '
        'lblInCompany
        '
        Me.lblInCompany.AutoSize = True
        Me.lblInCompany.Location = New System.Drawing.Point(67, 100)
        Me.lblInCompany.Name = "lblInCompany"
        Me.lblInCompany.Size = New System.Drawing.Size(41, 12)
        Me.lblInCompany.TabIndex = 41
        Me.lblInCompany.Text = "공급처"
        '
        'lblInLot
        '
        Me.lblInLot.AutoSize = True
        Me.lblInLot.Location = New System.Drawing.Point(67, 248)
        Me.lblInLot.Name = "lblInLot"
        Me.lblInLot.Size = New System.Drawing.Size(53, 12)
        Me.lblInLot.TabIndex = 39
        Me.lblInLot.Text = "로트번호"
        '
        'txtInLot
        '
        Me.txtInLot.Location = New System.Drawing.Point(136, 245)
        Me.txtInLot.Name = "txtInLot"
        Me.txtInLot.Size = New System.Drawing.Size(200, 21)
        Me.txtInLot.TabIndex = 38
        '
        'cbInVacName
        '
        Me.cbInVacName.FormattingEnabled = True
        Me.cbInVacName.Location = New System.Drawing.Point(136, 209)
        Me.cbInVacName.Name = "cbInVacName"
        Me.cbInVacName.Size = New System.Drawing.Size(200, 20)
        Me.cbInVacName.TabIndex = 37
        '
        'btnInEdit
        '
        Me.btnInEdit.Location = New System.Drawing.Point(149, 409)
        Me.btnInEdit.Name = "btnInEdit"
        Me.btnInEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnInEdit.TabIndex = 36
        Me.btnInEdit.Text = "수정"
        Me.btnInEdit.UseVisualStyleBackColor = True
        '
        'cbInVacType
        '
        Me.cbInVacType.FormattingEnabled = True
        Me.cbInVacType.Items.AddRange(New Object() {"BCG(경피용)", "HepB(유전자재조합0.5)", "HepB(유전자재조합1.0)", "DTaP", "Td", "Tdap", "IPV", "DTaP-IPV", "Hib", "DTaP-IPV/Hib", "PCV(단백결합-프리베나13)", "PCV(단백결합-신플로릭스)", "PPSV(다당질)", "Rota(로타텍)", "Rota(로타릭스)", "MMR", "수두", "HepA", "JE(불활성화-쥐뇌조직 유래0.5)", "JE(불활성화-쥐뇌조직 유래1.0)", "JE(불활성화-베로세포 유래0.4)", "JE(불활성화-베로세포 유래0.7)", "JE(약독화 생백신)", "HPV(가다실)", "HPV(서바릭스)", "인플루엔자(3가-0.25)", "인플루엔자(3가-0.5)", "인플루엔자(4가)", "Meningococcus"})
        Me.cbInVacType.Location = New System.Drawing.Point(136, 172)
        Me.cbInVacType.Name = "cbInVacType"
        Me.cbInVacType.Size = New System.Drawing.Size(200, 20)
        Me.cbInVacType.TabIndex = 35
        '
        'lblInVacType
        '
        Me.lblInVacType.AutoSize = True
        Me.lblInVacType.Location = New System.Drawing.Point(67, 175)
        Me.lblInVacType.Name = "lblInVacType"
        Me.lblInVacType.Size = New System.Drawing.Size(53, 12)
        Me.lblInVacType.TabIndex = 34
        Me.lblInVacType.Text = "백신종류"
        '
        'lblIndate
        '
        Me.lblIndate.AutoSize = True
        Me.lblIndate.Location = New System.Drawing.Point(67, 66)
        Me.lblIndate.Name = "lblIndate"
        Me.lblIndate.Size = New System.Drawing.Size(41, 12)
        Me.lblIndate.TabIndex = 33
        Me.lblIndate.Text = "공급일"
        '
        'btnInIns
        '
        Me.btnInIns.Location = New System.Drawing.Point(230, 409)
        Me.btnInIns.Name = "btnInIns"
        Me.btnInIns.Size = New System.Drawing.Size(75, 23)
        Me.btnInIns.TabIndex = 32
        Me.btnInIns.Text = "입력"
        Me.btnInIns.UseVisualStyleBackColor = True
        '
        'lblInCount
        '
        Me.lblInCount.AutoSize = True
        Me.lblInCount.Location = New System.Drawing.Point(67, 360)
        Me.lblInCount.Name = "lblInCount"
        Me.lblInCount.Size = New System.Drawing.Size(41, 12)
        Me.lblInCount.TabIndex = 31
        Me.lblInCount.Text = "입고량"
        '
        'txtInCount
        '
        Me.txtInCount.Location = New System.Drawing.Point(136, 357)
        Me.txtInCount.Name = "txtInCount"
        Me.txtInCount.Size = New System.Drawing.Size(200, 21)
        Me.txtInCount.TabIndex = 30
        '
        'lblInPrice
        '
        Me.lblInPrice.AutoSize = True
        Me.lblInPrice.Location = New System.Drawing.Point(67, 323)
        Me.lblInPrice.Name = "lblInPrice"
        Me.lblInPrice.Size = New System.Drawing.Size(29, 12)
        Me.lblInPrice.TabIndex = 29
        Me.lblInPrice.Text = "단가"
        '
        'txtInPrice
        '
        Me.txtInPrice.Location = New System.Drawing.Point(136, 320)
        Me.txtInPrice.Name = "txtInPrice"
        Me.txtInPrice.Size = New System.Drawing.Size(200, 21)
        Me.txtInPrice.TabIndex = 28
        '
        'dtpIn
        '
        Me.dtpIn.Location = New System.Drawing.Point(136, 60)
        Me.dtpIn.Name = "dtpIn"
        Me.dtpIn.Size = New System.Drawing.Size(200, 21)
        Me.dtpIn.TabIndex = 27
        '
        'lblInVacName
        '
        Me.lblInVacName.AutoSize = True
        Me.lblInVacName.Location = New System.Drawing.Point(67, 212)
        Me.lblInVacName.Name = "lblInVacName"
        Me.lblInVacName.Size = New System.Drawing.Size(41, 12)
        Me.lblInVacName.TabIndex = 26
        Me.lblInVacName.Text = "백신명"
        '
        'lblInContact
        '
        Me.lblInContact.AutoSize = True
        Me.lblInContact.Location = New System.Drawing.Point(67, 138)
        Me.lblInContact.Name = "lblInContact"
        Me.lblInContact.Size = New System.Drawing.Size(41, 12)
        Me.lblInContact.TabIndex = 25
        Me.lblInContact.Text = "담당자"
        '
        'panRight
        '
        Me.panRight.Controls.Add(Me.tbcRight)
        Me.panRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRight.Location = New System.Drawing.Point(429, 24)
        Me.panRight.Name = "panRight"
        Me.panRight.Size = New System.Drawing.Size(840, 917)
        Me.panRight.TabIndex = 3
        '
        'tbcRight
        '
        Me.tbcRight.Controls.Add(Me.tp1Right)
        Me.tbcRight.Controls.Add(Me.tp2Right)
        Me.tbcRight.Controls.Add(Me.tp3Right)
        Me.tbcRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcRight.Location = New System.Drawing.Point(0, 0)
        Me.tbcRight.Name = "tbcRight"
        Me.tbcRight.SelectedIndex = 0
        Me.tbcRight.Size = New System.Drawing.Size(840, 917)
        Me.tbcRight.TabIndex = 0
        '
        'tp1Right
        '
        Me.tp1Right.Controls.Add(Me.dgvOut)
        Me.tp1Right.Location = New System.Drawing.Point(4, 22)
        Me.tp1Right.Name = "tp1Right"
        Me.tp1Right.Padding = New System.Windows.Forms.Padding(3)
        Me.tp1Right.Size = New System.Drawing.Size(832, 891)
        Me.tp1Right.TabIndex = 0
        Me.tp1Right.Text = "접종내역"
        Me.tp1Right.UseVisualStyleBackColor = True
        '
        'dgvOut
        '
        Me.dgvOut.AllowUserToAddRows = False
        Me.dgvOut.AllowUserToDeleteRows = False
        Me.dgvOut.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOut.Location = New System.Drawing.Point(3, 3)
        Me.dgvOut.Name = "dgvOut"
        Me.dgvOut.ReadOnly = True
        Me.dgvOut.RowTemplate.Height = 23
        Me.dgvOut.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOut.Size = New System.Drawing.Size(826, 885)
        Me.dgvOut.TabIndex = 0
        '
        'tp2Right
        '
        Me.tp2Right.Controls.Add(Me.dgvIn)
        Me.tp2Right.Location = New System.Drawing.Point(4, 22)
        Me.tp2Right.Name = "tp2Right"
        Me.tp2Right.Padding = New System.Windows.Forms.Padding(3)
        Me.tp2Right.Size = New System.Drawing.Size(832, 891)
        Me.tp2Right.TabIndex = 1
        Me.tp2Right.Text = "입고내역"
        Me.tp2Right.UseVisualStyleBackColor = True
        '
        'dgvIn
        '
        Me.dgvIn.AllowUserToAddRows = False
        Me.dgvIn.AllowUserToDeleteRows = False
        Me.dgvIn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvIn.Location = New System.Drawing.Point(3, 3)
        Me.dgvIn.Name = "dgvIn"
        Me.dgvIn.ReadOnly = True
        Me.dgvIn.RowTemplate.Height = 23
        Me.dgvIn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIn.Size = New System.Drawing.Size(826, 885)
        Me.dgvIn.TabIndex = 0
        '
        'tp3Right
        '
        Me.tp3Right.Controls.Add(Me.dgvStock)
        Me.tp3Right.Location = New System.Drawing.Point(4, 22)
        Me.tp3Right.Name = "tp3Right"
        Me.tp3Right.Padding = New System.Windows.Forms.Padding(3)
        Me.tp3Right.Size = New System.Drawing.Size(832, 891)
        Me.tp3Right.TabIndex = 2
        Me.tp3Right.Text = "백신재고"
        Me.tp3Right.UseVisualStyleBackColor = True
        '
        'dgvStock
        '
        Me.dgvStock.AllowUserToAddRows = False
        Me.dgvStock.AllowUserToDeleteRows = False
        Me.dgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvStock.Location = New System.Drawing.Point(3, 3)
        Me.dgvStock.Name = "dgvStock"
        Me.dgvStock.ReadOnly = True
        Me.dgvStock.RowTemplate.Height = 23
        Me.dgvStock.Size = New System.Drawing.Size(826, 885)
        Me.dgvStock.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1269, 941)
        Me.Controls.Add(Me.panRight)
        Me.Controls.Add(Me.panLeft)
        Me.Controls.Add(Me.msVaccine)
        Me.MainMenuStrip = Me.msVaccine
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "샘플의원"
        Me.panLeft.ResumeLayout(False)
        Me.tbcLeft.ResumeLayout(False)
        Me.tp1Left.ResumeLayout(False)
        Me.tp1Left.PerformLayout()
        Me.tp2Left.ResumeLayout(False)
        Me.tp2Left.PerformLayout()
        Me.panRight.ResumeLayout(False)
        Me.tbcRight.ResumeLayout(False)
        Me.tp1Right.ResumeLayout(False)
        CType(Me.dgvOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp2Right.ResumeLayout(False)
        CType(Me.dgvIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp3Right.ResumeLayout(False)
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents msVaccine As MenuStrip
    Friend WithEvents panLeft As Panel
    Friend WithEvents tbcLeft As TabControl
    Friend WithEvents tp1Left As TabPage
    Friend WithEvents btnCancelSelect As Button
    Friend WithEvents btnDel As Button
    Friend WithEvents lblHidden As Label
    Friend WithEvents cbOutVacType As ComboBox
    Friend WithEvents cbOutVacName As ComboBox
    Friend WithEvents lblOutVacName As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtOutName As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btnInsert As Button
    Friend WithEvents lblOutLot As Label
    Friend WithEvents dtpUse As DateTimePicker
    Friend WithEvents lblOutVacType As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtOutPersonNum As TextBox
    Friend WithEvents tp2Left As TabPage
    Friend WithEvents panRight As Panel
    Friend WithEvents tbcRight As TabControl
    Friend WithEvents tp1Right As TabPage
    Friend WithEvents dgvOut As DataGridView
    Friend WithEvents tp2Right As TabPage
    Friend WithEvents dgvIn As DataGridView
    Friend WithEvents tp3Right As TabPage
    Friend WithEvents lblInLot As Label
    Friend WithEvents txtInLot As TextBox
    Friend WithEvents cbInVacName As ComboBox
    Friend WithEvents btnInEdit As Button
    Friend WithEvents cbInVacType As ComboBox
    Friend WithEvents lblInVacType As Label
    Friend WithEvents lblIndate As Label
    Friend WithEvents btnInIns As Button
    Friend WithEvents lblInCount As Label
    Friend WithEvents txtInCount As TextBox
    Friend WithEvents lblInPrice As Label
    Friend WithEvents txtInPrice As TextBox
    Friend WithEvents dtpIn As DateTimePicker
    Friend WithEvents lblInVacName As Label
    Friend WithEvents lblInContact As Label
    Friend WithEvents cbInContact As ComboBox
    Friend WithEvents cbInCompany As ComboBox
    Friend WithEvents lblInCompany As Label
    Friend WithEvents lblInEffective As Label
    Friend WithEvents dtpEffective As DateTimePicker
    Friend WithEvents dgvStock As DataGridView
    Friend WithEvents cbOutLot As ComboBox
End Class
