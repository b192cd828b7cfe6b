Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Reflection

' 테스트 도우미: 폼을 띄우고, 메시지 상자에 답하고, 사용자처럼 입력한다
Module Screen
    Public Messages As List(Of String) = New List(Of String)
    Public Answer As String = "Ok"
    Private boxTimer As Timer

    ' 폼을 띄운다. 메시지 상자는 타이머가 글을 모으고 Answer 버튼(Ok, Yes, No)으로 닫는다
    Public Function Open() As MileNo.frmMain
        Messages.Clear()
        Answer = "Ok"
        If boxTimer IsNot Nothing Then boxTimer.Dispose()
        boxTimer = New Timer With {.Interval = 50}
        AddHandler boxTimer.Tick, AddressOf AnswerBoxes
        boxTimer.Start()
        Dim form As MileNo.frmMain = New MileNo.frmMain()
        form.Show()
        Return form
    End Function

    Private Sub AnswerBoxes(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            box.GetType().GetMethod(Answer & "Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {Nothing, EventArgs.Empty})
        Next
    End Sub

    ' tblSupplier는 화면이 없어 SqlClient로 넣는다
    Public Sub AddSupplier(company As String, contact As String)
        Using connection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("MileNoDB").ConnectionString)
            Dim command As SqlCommand = New SqlCommand("INSERT INTO tblSupplier(companyName, contactName) VALUES (@company, @contact)", connection)
            command.Parameters.AddWithValue("@company", company)
            command.Parameters.AddWithValue("@contact", contact)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    ' 백신입고 화면에서 입고 한 건
    Public Sub Deliver(form As MileNo.frmMain, type As String, name As String, lot As String, Optional count As String = "5", Optional price As String = "1000")
        form.tbcLeft.SelectedTab = form.tp2Left
        form.cbInCompany.Text = "테스트상사"
        form.cbInContact.Text = "홍길동"
        form.cbInVacType.Text = type
        form.cbInVacName.Text = name
        form.txtInLot.Text = lot
        form.dtpEffective.Value = Date.Today.AddYears(1)
        form.txtInPrice.Text = price
        form.txtInCount.Text = count
        form.btnInIns.PerformClick()
    End Sub

    ' 예방접종 화면에서 종류, 백신명, 로트를 입력해 접종 한 건
    Public Sub Vaccinate(form As MileNo.frmMain, type As String, name As String, lot As String, person As String, Optional day As Date = Nothing)
        form.tbcLeft.SelectedTab = form.tp1Left
        form.dtpUse.Value = If(day = Nothing, Date.Today, day)
        form.txtOutPersonNum.Text = "900101-1234567"
        form.txtOutName.Text = person
        form.cbOutVacType.Text = type
        form.cbOutVacName.Text = name
        form.cbOutLot.Text = lot
        form.btnInsert.PerformClick()
    End Sub

    ' 백신재고 탭으로 가서 그 로트의 재고 (보이지 않으면 Nothing)
    Public Function Stock(form As MileNo.frmMain, lot As String) As Object
        form.tbcRight.SelectedTab = form.tp1Right
        form.tbcRight.SelectedTab = form.tp3Right
        Return Cell(form.dgvStock, 4, lot, 2)
    End Function

    ' key 열이 value인 첫 행의 column 값 (없으면 Nothing)
    Public Function Cell(grid As DataGridView, key As Integer, value As String, column As Integer) As Object
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) r.Cells(key).Value.ToString() = value)
        Return If(row Is Nothing, Nothing, row.Cells(column).Value)
    End Function

    ' 접종내역에서 그 사람의 행을 더블클릭한다
    Public Sub SelectVaccination(form As MileNo.frmMain, person As String)
        Dim row As DataGridViewRow = form.dgvOut.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(2).Value.ToString() = person)
        form.dgvOut.ClearSelection()
        row.Selected = True
        Raise(form.dgvOut, "OnCellContentDoubleClick", New DataGridViewCellEventArgs(2, row.Index))
    End Sub

    ' 컨트롤의 보호된 On... 메서드로 사용자의 이벤트를 일으킨다
    Public Sub Raise(control As Control, method As String, args As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {args})
    End Sub
End Module
