' Records vaccine use and vaccine intake in a SQL Server database, and shows use history, intake
' history and current stock in three grids. The entry handlers pass a parameterized INSERT to
' CreateCommand or CreateCommand2. Those methods bind values straight from the form's controls,
' run the statement in a transaction and report the result by message box, and the grids are then
' reloaded. Cascading combo boxes narrow the choices (company to contact, vaccine type to name,
' name to lot), and each list is requeried when a selection is made. Double-clicking a use row
' switches the form from insert mode to delete mode, and the row key is kept in a hidden label
' until delete or cancel restores insert mode.
Imports System.Data.SqlClient

Public Class frmMain
    ''' <summary>
    ''' ViewTable here fills only the use grid; the intake and stock grids are filled when showTab
    ''' runs. Delete and cancel start disabled because no row has been selected yet.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tbcLeft.SelectedTab = tp1Left

        dtpUse.Value = Date.Today
        lblHidden.Visible = False
        btnDel.Enabled = False
        btnCancelSelect.Enabled = False

        ' Must run before any company can be chosen, since ReadContact filters on cbInCompany's
        ' text.
        ReadSupplier(GetConnectionString)

        tbcRight.SelectedTab = tp1Right
        ViewTable()
    End Sub
    ' 외부사용 등록
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        ' SQL Query
        Dim insert As String = "INSERT INTO v_use(useDate, userName, userPersonalNum, vacType, vacName, vacLot) VALUES (@useDate, @userName, @userPersonalNum, @vacType, @vacName, @vacLot)"
        ' CreateCommand catches errors from executing the statement and shows them itself, so the
        ' refresh and clear below run whether or not the insert succeeded.
        CreateCommand(insert, GetConnectionString)  ' 입력
        ViewTable() ' 리스트 갱신
        ' Clearing after the refresh also empties lblHidden, so no stale row key is left after an
        ' insert.
        OutClear()  ' 클리어
    End Sub

    ' 외부사용 데이터 입력
    Public Sub CreateCommand(queryString As String, connectionString As String)
        ' Values come from the use-entry controls, not from arguments, so queryString must name
        ' exactly @useDate, @userName, @userPersonalNum, @vacType, @vacName and @vacLot. The
        ' command is enlisted in a named transaction. On an execution error the message is shown
        ' and the transaction is rolled back, and the Using block disposes the connection whether
        ' the code leaves normally or through an exception.
        Using connection As SqlConnection = New SqlConnection(connectionString)
            connection.Open()
            Dim command As SqlCommand = connection.CreateCommand
            Dim transaction As SqlTransaction
            transaction = connection.BeginTransaction("UseTransaction")
            command.Connection = connection
            command.Transaction = transaction


            ' SqlDbType.Date keeps only the day part of the picker's DateTime value.
            command.Parameters.Add("@useDate", SqlDbType.Date).Value = dtpUse.Value
            command.Parameters.Add("@userName", SqlDbType.NChar).Value = txtOutName.Text
            command.Parameters.Add("@userPersonalNum", SqlDbType.NChar).Value = txtOutPersonNum.Text
            command.Parameters.Add("@vacType", SqlDbType.NChar).Value = cbOutVacType.Text
            command.Parameters.Add("@vacName", SqlDbType.NChar).Value = cbOutVacName.Text
            command.Parameters.Add("@vacLot", SqlDbType.NChar).Value = cbOutLot.Text

            Try
                command.CommandText = queryString
                command.ExecuteNonQuery()
                transaction.Commit()
                MsgBox("입력되었습니다.")

            Catch ex As Exception
                MsgBox(ex.Message, vbCritical, "오류")
                Try
                    transaction.Rollback()

                Catch ex2 As Exception
                    ' A failed rollback is shown as a second message; the first message has
                    ' already reported the execution error.
                    MsgBox(ex2.Message, vbCritical, "오류")
                End Try
            End Try

        End Using
    End Sub

    ' 외부사용 클리어
    Private Sub OutClear()
        ' Resets every use-entry field and the hidden row key, so after a clear the form holds no
        ' selected row.
        lblHidden.Text = ""
        dtpUse.Value = Date.Today
        txtOutName.Text = ""
        txtOutPersonNum.Text = ""
        cbOutVacType.Text = ""
        cbOutVacName.Text = ""
        cbOutLot.Text = ""
    End Sub

    ' 백신입고 신입 공급
    Private Sub btnInIns_Click(sender As Object, e As EventArgs) Handles btnInIns.Click
        ' The nine parameter names here must match the ones CreateCommand2 binds from the intake
        ' controls.
        Dim insert As String = "INSERT INTO v_supply(supplyDate, companyName, contactName, vacType, vacName, vacLot, vacEffective, vacPrice, vacWarehousing) VALUES (@supplyDate, @companyName, @contactName, @vacType, @vacName, @vacLot, @vacEffective, @vacPrice, @vacWarehousing)"
        CreateCommand2(insert, GetConnectionString)
        ' showTab reloads all three grids, including stock, not only the intake grid.
        showTab()
    End Sub
    ' 백신입고 데이터 입력
    Public Sub CreateCommand2(queryString As String, connectionString As String)
        ' Follows the same transaction, commit and rollback pattern as CreateCommand, but reads
        ' its values from the intake controls.
        Using connection As SqlConnection = New SqlConnection(connectionString)
            connection.Open()
            Dim command As SqlCommand = connection.CreateCommand
            Dim transaction As SqlTransaction
            transaction = connection.BeginTransaction("SupplyTransaction")
            command.Connection = connection
            command.Transaction = transaction

            command.Parameters.Add("@supplyDate", SqlDbType.Date).Value = dtpIn.Value
            command.Parameters.Add("@companyName", SqlDbType.NChar).Value = cbInCompany.Text
            command.Parameters.Add("@contactName", SqlDbType.NChar).Value = cbInContact.Text
            command.Parameters.Add("@vacType", SqlDbType.NChar).Value = cbInVacType.Text
            command.Parameters.Add("@vacName", SqlDbType.NChar).Value = cbInVacName.Text
            command.Parameters.Add("@vacLot", SqlDbType.NChar).Value = txtInLot.Text
            command.Parameters.Add("@vacEffective", SqlDbType.Date).Value = dtpEffective.Value
            ' Price and count are typed Int but are given the raw text box strings. They are
            ' converted when the command executes, so non-numeric text is reported in the Catch
            ' below and the transaction is rolled back.
            command.Parameters.Add("@vacPrice", SqlDbType.Int).Value = txtInPrice.Text
            command.Parameters.Add("@vacWarehousing", SqlDbType.Int).Value = txtInCount.Text

            Try
                command.CommandText = queryString
                command.ExecuteNonQuery()
                transaction.Commit()
                MsgBox("입력되었습니다.")

            Catch ex As Exception
                MsgBox(ex.Message, vbCritical, "오류")
                Try
                    transaction.Rollback()

                Catch ex2 As Exception
                    MsgBox(ex2.Message, vbCritical, "오류")
                End Try
            End Try

        End Using
    End Sub

    ' 백신입고 콤보박스 선택시 담당자 변경
    Private Sub cbInCompany_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbInCompany.SelectedIndexChanged
        ' Refills the contact list for the company just selected.
        ReadContact(GetConnectionString)
    End Sub

    ' 백신입고 콤보박스 선택시 백신명 리스트
    Private Sub cbInVacType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbInVacType.SelectedIndexChanged
        ReadInVacName(GetConnectionString)
    End Sub

    ' 외부사용 콤보박스 선택시 백신명 리스트
    Private Sub cbOutVacType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOutVacType.SelectedIndexChanged
        ReadOutVacName(GetConnectionString)
        ' Opens the name list as soon as it is filled; choosing a name then fires
        ' cbOutVacName_SelectedIndexChanged, which fills and opens the lot list.
        cbOutVacName.DroppedDown = True
    End Sub

    ' 외부사용 콤보박스 선택시 로트번호 리스트
    Private Sub cbOutVacName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOutVacName.SelectedIndexChanged
        ReadOutVacLot(GetConnectionString)
        cbOutLot.DroppedDown = True
    End Sub

    ' 외부사용 콤보박스 로트번호 리스트
    Public Sub ReadOutVacLot(connectionString As String)
        ' Only lots with nonzero stock are listed, the same filter the stock grid uses.
        Dim output As String = "SELECT vacLot FROM tblVaccine where vacName = @vacName and vacStock <> 0"

        Using connection As SqlConnection = New SqlConnection(connectionString)
            Dim command As SqlCommand = New SqlCommand(output, connection)
            ' Trim removes surrounding spaces from the combo text, so the match is on the bare
            ' name.
            command.Parameters.Add("@vacName", SqlDbType.NVarChar).Value = Trim(cbOutVacName.Text)
            connection.Open()
            ' The reader is closed in Finally even if filling the list throws, and the Using then
            ' disposes the connection.
            Dim vacReader As SqlDataReader = command.ExecuteReader()

            Try
                cbOutLot.Items.Clear()
                While vacReader.Read()
                    cbOutLot.Items.Add(vacReader(0))
                End While

            Finally
                vacReader.Close()
            End Try
        End Using
    End Sub

    ' 외부사용 콤보박스 백신명 리스트
    Public Sub ReadOutVacName(connectionString As String)
        Dim output As String = "SELECT vacName FROM tblVaccine where vacType = @vacType"

        Using connection As SqlConnection = New SqlConnection(connectionString)
            Dim command As SqlCommand = New SqlCommand(output, connection)
            command.Parameters.Add("@vacType", SqlDbType.NVarChar).Value = Trim(cbOutVacType.Text)
            connection.Open()
            Dim vacReader As SqlDataReader = command.ExecuteReader()

            Try
                cbOutVacName.Items.Clear()
                While vacReader.Read()
                    cbOutVacName.Items.Add(vacReader(0))
                End While
                ' 콤보박스 중복제거
                ' With zero or one item the bound is -1 or 0, so the loop does not run.
                For i = cbOutVacName.Items.Count - 1 To 1 Step -1
                    ' Each item is compared only with the one before it, so only consecutive
                    ' repeats are removed. For [A, A, B], i=2 compares B with A and keeps it, then
                    ' i=1 compares A with A and removes it, giving [A, B]. For [A, B, A] all three
                    ' items stay.
                    If cbOutVacName.Items.Item(i - 1) = cbOutVacName.Items.Item(i) Then
                        cbOutVacName.Items.RemoveAt(i)
                    End If
                Next

            Finally
                vacReader.Close()
            End Try
        End Using

    End Sub

    ' 백신입고 콤보박스 백신명 리스트
    Public Sub ReadInVacName(connectionString As String)
        Dim output As String = "SELECT vacName FROM tblVaccine where vacType = @vacType"

        Using connection As SqlConnection = New SqlConnection(connectionString)
            Dim command As SqlCommand = New SqlCommand(output, connection)
            command.Parameters.Add("@vacType", SqlDbType.NVarChar).Value = Trim(cbInVacType.Text)
            connection.Open()
            Dim vacReader As SqlDataReader = command.ExecuteReader()

            Try
                ' Unlike the use-side list, these names are not de-duplicated, so the list gets
                ' one item per matching tblVaccine row, repeats included.
                cbInVacName.Items.Clear()
                While vacReader.Read()
                    cbInVacName.Items.Add(vacReader(0))
                End While

            Finally
                vacReader.Close()
            End Try
        End Using
    End Sub

    ' 백신입고 콤보박스 담당자 변경
    Public Sub ReadContact(connectionString As String)
        Dim output As String = "SELECT contactName FROM tblSupplier where companyName = @companyName"

        Using connection As SqlConnection = New SqlConnection(connectionString)
            Dim command As SqlCommand = New SqlCommand(output, connection)
            command.Parameters.Add("@companyName", SqlDbType.NVarChar).Value = Trim(cbInCompany.Text)
            connection.Open()
            Dim vacReader As SqlDataReader = command.ExecuteReader()

            Try
                cbInContact.Items.Clear()
                While vacReader.Read()
                    cbInContact.Items.Add(vacReader(0))
                End While

            Finally
                vacReader.Close()
            End Try
        End Using
    End Sub

    ' 백신입고 콤보박스'공급처' 리스트
    Public Sub ReadSupplier(connectionString As String)
        ' Every supplier row becomes one company item, with no filter or ORDER BY, so items keep
        ' the order the server returns.
        Dim output As String = "SELECT companyName FROM tblSupplier;"

        Using connection As SqlConnection = New SqlConnection(connectionString)
            Dim command As SqlCommand = New SqlCommand(output, connection)
            connection.Open()
            Dim vacReader As SqlDataReader = command.ExecuteReader()

            Try
                cbInCompany.Items.Clear()

                While vacReader.Read()
                    cbInCompany.Items.Add(vacReader(0))
                End While

            Finally
                vacReader.Close()
            End Try
        End Using
    End Sub

    ' connectionString
    Private Function GetConnectionString() As String
        ' Reads the MileNoDB entry from the application configuration on every call; each query
        ' method fetches it again rather than caching it.
        Return ConfigurationManager.ConnectionStrings("MileNoDB").ConnectionString
    End Function

    ' tap control 변경시 오른쪽tab도 변경
    Private Sub tbcLeft_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbcLeft.SelectedIndexChanged
        ' Matches on the selected page's TabIndex property, not its position in the tab control. A
        ' value of 0 shows tp1Right, 1 shows tp2Right, and any other value leaves the right side
        ' unchanged. Changing the right tab then fires tbcRight_SelectedIndexChanged.
        If tbcLeft.SelectedTab.TabIndex = 0 Then
            tbcRight.SelectedTab = tp1Right
        End If

        If tbcLeft.SelectedTab.TabIndex = 1 Then
            tbcRight.SelectedTab = tp2Right
        End If

    End Sub

    Private Sub tbcRight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbcRight.SelectedIndexChanged
        ' Any change of right tab reloads all three grids from the database.
        showTab()
    End Sub

    Private Sub showTab()
        ViewTable()
        ViewTable2()
        ViewTable3()
    End Sub

    ''' <summary>
    ''' Column indexes below follow the SELECT order. Column 0 holds useNum, which is hidden but
    ''' still read by the double-click handler as the row key. Adding or reordering selected columns
    ''' shifts every index here and in dgvOut_CellContentDoubleClick.
    ''' </summary>
    Private Sub ViewTable()
        Dim db = New CDB(GetConnectionString)

        Dim dt As DataTable
        Dim sql = "select useNum, useDate, userName, userPersonalNum, vacType, vacName, vacLot from v_use order by useDate DESC"
        dt = db.GetDataTable(sql)
        dgvOut.DataSource = dt

        dgvOut.Columns(0).Visible = False
        dgvOut.Columns(1).HeaderText = "  접종일"
        dgvOut.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvOut.Columns(2).HeaderText = "이름"
        dgvOut.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvOut.Columns(3).HeaderText = "주민번호"
        dgvOut.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvOut.Columns(4).HeaderText = "접종 종류"
        dgvOut.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvOut.Columns(5).HeaderText = "백신명"
        dgvOut.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvOut.Columns(6).HeaderText = "로트번호"
        dgvOut.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvOut.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue  ' 색설정
    End Sub

    Private Sub ViewTable2()
        Dim db = New CDB(GetConnectionString)

        Dim dt As DataTable
        ' The intake grid has no key column, so index 0 is the date, and no delete path reads from
        ' it.
        Dim sql = "select supplyDate, vacType, vacName, companyName, contactName, vacWarehousing from v_Supply order by supplyDate DESC"
        dt = db.GetDataTable(sql)
        dgvIn.DataSource = dt

        dgvIn.Columns(0).HeaderText = "  입고일"
        dgvIn.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvIn.Columns(1).HeaderText = "접종 종류"
        dgvIn.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvIn.Columns(2).HeaderText = "백신명"
        dgvIn.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvIn.Columns(3).HeaderText = "공급회사"
        dgvIn.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvIn.Columns(4).HeaderText = "담당자"
        dgvIn.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvIn.Columns(5).HeaderText = "수량"
        dgvIn.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvIn.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue  ' 색설정
    End Sub

    Private Sub ViewTable3()
        Dim db = New CDB(GetConnectionString)

        Dim dt As DataTable
        ' Widths are fixed per column position rather than auto-sized, so they follow the SELECT
        ' order.
        Dim sql = "select vacType, vacName, vacStock, vacEffective, vacLot from tblVaccine where vacStock <> 0"
        dt = db.GetDataTable(sql)
        dgvStock.DataSource = dt

        dgvStock.Columns(0).Width = 200
        dgvStock.Columns(1).Width = 200
        dgvStock.Columns(2).Width = 70
        dgvStock.Columns(3).Width = 115
        dgvStock.Columns(4).Width = 190
        dgvStock.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue  ' 색설정
    End Sub

    ' v_Use삭제
    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        ' The delete runs only on Yes, but the reset below runs either way, so answering No also
        ' clears the selection and returns to insert mode.
        If MsgBox("삭제하시겠습니까?", vbYesNo) = MsgBoxResult.Yes Then
            Dim delete As String = "Delete v_use where useNum = @useNum"

            Using connection As SqlConnection = New SqlConnection(GetConnectionString)
                connection.Open()
                Dim command As SqlCommand = connection.CreateCommand
                Dim transaction As SqlTransaction
                transaction = connection.BeginTransaction("UseTransaction")
                command.Connection = connection
                command.Transaction = transaction
                ' Only the double-click handler fills lblHidden with a value and enables btnDel,
                ' so when this runs the label holds the useNum of the loaded row.
                command.Parameters.Add("@useNum", SqlDbType.Int).Value = CInt(lblHidden.Text)

                Try
                    command.CommandText = delete
                    command.ExecuteNonQuery()
                    transaction.Commit()
                    MsgBox("삭제되었습니다.")

                Catch ex As Exception
                    MsgBox(ex.Message, vbCritical, "오류")
                    Try
                        transaction.Rollback()

                    Catch ex2 As Exception
                        MsgBox(ex2.Message, vbCritical, "오류")
                    End Try
                End Try
            End Using
        End If
        ' The same reset as btnCancelSelect_Click: clear the fields, reload the use grid and
        ' restore insert mode.
        OutClear()
        ViewTable()
        btnDel.Enabled = False
        btnCancelSelect.Enabled = False
        btnInsert.Enabled = True
    End Sub
    ' 데이터 그리드 클릭
    Private Sub dgvOut_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvOut.CellContentDoubleClick
        ' Values come from SelectedRows(0), not from e.RowIndex, and each cell is read at the same
        ' position ViewTable selects, with Cells(0) holding useNum.
        lblHidden.Text = dgvOut.SelectedRows(0).Cells(0).Value
        dtpUse.Value = dgvOut.SelectedRows(0).Cells(1).Value
        txtOutName.Text = dgvOut.SelectedRows(0).Cells(2).Value
        txtOutPersonNum.Text = dgvOut.SelectedRows(0).Cells(3).Value
        cbOutVacType.Text = dgvOut.SelectedRows(0).Cells(4).Value
        cbOutVacName.Text = dgvOut.SelectedRows(0).Cells(5).Value
        cbOutLot.Text = dgvOut.SelectedRows(0).Cells(6).Value
        ' Switches to delete mode; insert stays disabled until delete or cancel re-enables it.
        btnDel.Enabled = True
        btnCancelSelect.Enabled = True
        btnInsert.Enabled = False
    End Sub

    ''' <summary>
    ''' Drops the loaded row without touching the database and restores insert mode.
    ''' </summary>
    Private Sub btnCancelSelect_Click(sender As Object, e As EventArgs) Handles btnCancelSelect.Click
        OutClear()
        ViewTable()
        btnDel.Enabled = False
        btnCancelSelect.Enabled = False
        btnInsert.Enabled = True
    End Sub
    ' Enter 키 입력시 다음포커스 전환
    Private Sub txtOutPersonNum_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOutPersonNum.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' Enter moves from the personal number box to the name box, and the name handler then
            ' opens the vaccine type list, carrying keyboard entry into the combo cascade.
            txtOutName.Focus()
        End If
    End Sub

    ' Enter 키 입력시 다음포커스 전환
    Private Sub txtOutName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOutName.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            cbOutVacType.DroppedDown = True
        End If
    End Sub
End Class
