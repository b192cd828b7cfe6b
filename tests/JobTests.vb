<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' shared/JOBS.md의 작업마다 한 테스트, 그 뒤에 작업이 기대는 규칙들
Public Class JobTests
    ' 1. 시작
    <Fact>
    Public Sub StartShowsTodaySuppliersAndNewestVaccinationsFirst()
        AddSupplier("시작상사", "김시작")
        Using first As MileNo.frmMain = Open()
            Vaccinate(first, "BCG(경피용)", "비씨지", "S-1", "지난주", Date.Today.AddDays(-7))
            Vaccinate(first, "BCG(경피용)", "비씨지", "S-1", "오늘")
        End Using

        Using form As MileNo.frmMain = Open()
            Assert.Equal("샘플의원", form.Text)
            Assert.Same(form.tp1Left, form.tbcLeft.SelectedTab)
            Assert.Same(form.tp1Right, form.tbcRight.SelectedTab)
            Assert.Equal(Date.Today, form.dtpUse.Value.Date)
            Assert.False(form.btnDel.Enabled)
            Assert.False(form.btnCancelSelect.Enabled)
            Assert.Contains("시작상사", form.cbInCompany.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.False(form.dgvOut.Columns(0).Visible)
            Dim dates = form.dgvOut.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDate(r.Cells(1).Value)).ToList()
            Assert.Equal(dates.OrderByDescending(Function(d) d), dates)
            Assert.Equal(Date.Today, dates(0))
        End Using
    End Sub

    ' 2. 접종 등록
    <Fact>
    Public Sub RegisteringVaccinationStoresItAndTakesOneFromTheLot()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "DTaP", "디티에이피", "R-1", "5")
            Messages.Clear()
            Vaccinate(form, "DTaP", "디티에이피", "R-1", "접종자")

            Assert.Equal({"입력되었습니다."}, Messages)
            Assert.Equal("R-1", Cell(form.dgvOut, 2, "접종자", 6))
            Assert.Equal("", form.txtOutName.Text)
            Assert.Equal("", form.cbOutLot.Text)
            Assert.Equal(4, Stock(form, "R-1"))
        End Using
    End Sub

    ' 3. 예방접종의 백신명 목록: 이웃한 중복만 빠진다
    <Fact>
    Public Sub ChoosingTypeListsItsNamesWithoutNeighbouringRepeats()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "Td", "티디가", "N-1")
            Deliver(form, "Td", "티디가", "N-2")
            Deliver(form, "Td", "티디나", "N-3")
            Deliver(form, "Td", "티디가", "N-4")
            form.tbcLeft.SelectedTab = form.tp1Left
            form.cbOutVacType.SelectedItem = "Td"

            Assert.Equal({"티디가", "티디나", "티디가"}, form.cbOutVacName.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.True(form.cbOutVacName.DroppedDown)
        End Using
    End Sub

    ' 4. 예방접종의 로트 목록
    <Fact>
    Public Sub ChoosingNameListsItsLots()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "Tdap", "티댑", "L-1")
            Deliver(form, "Tdap", "티댑", "L-2")
            form.tbcLeft.SelectedTab = form.tp1Left
            form.cbOutVacType.SelectedItem = "Tdap"
            form.cbOutVacName.SelectedItem = "티댑"

            Assert.Equal({"L-1", "L-2"}, form.cbOutLot.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.True(form.cbOutLot.DroppedDown)
        End Using
    End Sub

    ' 5. 접종 선택
    <Fact>
    Public Sub DoubleClickingVaccinationFillsFieldsAndEntersDeleteMode()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "IPV", "아이피브이", "D-1")
            Vaccinate(form, "IPV", "아이피브이", "D-1", "선택자")
            SelectVaccination(form, "선택자")

            Assert.Equal("선택자", form.txtOutName.Text)
            Assert.Equal("아이피브이", form.cbOutVacName.Text)
            Assert.Equal("D-1", form.cbOutLot.Text)
            Assert.NotEqual("", form.lblHidden.Text)
            Assert.True(form.btnDel.Enabled)
            Assert.True(form.btnCancelSelect.Enabled)
            Assert.False(form.btnInsert.Enabled)
        End Using
    End Sub

    ' 6. 선택한 접종 삭제
    <Fact>
    Public Sub DeletingSelectedVaccinationGivesTheStockBack()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "DTaP-IPV", "디티아이", "X-1", "3")
            Vaccinate(form, "DTaP-IPV", "디티아이", "X-1", "삭제자")
            SelectVaccination(form, "삭제자")
            Messages.Clear()
            Answer = "Yes"
            form.btnDel.PerformClick()

            Assert.Equal({"삭제하시겠습니까?", "삭제되었습니다."}, Messages)
            Assert.Null(Cell(form.dgvOut, 2, "삭제자", 6))
            Assert.Equal(3, Stock(form, "X-1"))
        End Using
    End Sub

    ' 7. 선택 취소
    <Fact>
    Public Sub CancellingSelectionClearsFieldsAndReturnsToInsertMode()
        Using form As MileNo.frmMain = Open()
            Vaccinate(form, "Hib", "히브", "C-1", "취소자")
            SelectVaccination(form, "취소자")
            form.btnCancelSelect.PerformClick()

            Assert.Equal("", form.txtOutName.Text)
            Assert.Equal("", form.lblHidden.Text)
            Assert.False(form.btnDel.Enabled)
            Assert.False(form.btnCancelSelect.Enabled)
            Assert.True(form.btnInsert.Enabled)
        End Using
    End Sub

    ' 8. 입고 등록
    <Fact>
    Public Sub RegisteringDeliveryStoresItAndAddsTheLot()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "MMR", "엠엠알", "M-1", "12")

            Assert.Equal({"입력되었습니다."}, Messages)
            Assert.Equal(12, Cell(form.dgvIn, 2, "엠엠알", 5))
            Assert.Equal(12, Stock(form, "M-1"))
        End Using
    End Sub

    ' 9. 공급처의 담당자 목록
    <Fact>
    Public Sub ChoosingSupplierListsItsContacts()
        AddSupplier("담당상사", "이담당")
        AddSupplier("담당상사", "박담당")
        Using form As MileNo.frmMain = Open()
            form.tbcLeft.SelectedTab = form.tp2Left
            form.cbInCompany.SelectedItem = "담당상사"

            Assert.Equal({"이담당", "박담당"}, form.cbInContact.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        End Using
    End Sub

    ' 10. 백신입고의 백신명 목록
    <Fact>
    Public Sub ChoosingTypeOnDeliveryListsItsNames()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "HepA", "에이형간염", "H-1")
            form.cbInVacType.SelectedItem = "MMR"
            form.cbInVacType.SelectedItem = "HepA"

            Assert.Equal({"에이형간염"}, form.cbInVacName.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        End Using
    End Sub

    ' 11. 왼쪽 탭을 오른쪽 탭이 따라간다
    <Fact>
    Public Sub LeftTabsChooseTheirHistory()
        Using form As MileNo.frmMain = Open()
            form.tbcLeft.SelectedTab = form.tp2Left
            Assert.Same(form.tp2Right, form.tbcRight.SelectedTab)
            form.tbcLeft.SelectedTab = form.tp1Left
            Assert.Same(form.tp1Right, form.tbcRight.SelectedTab)
        End Using
    End Sub

    ' 12. 내역과 재고
    <Fact>
    Public Sub ChangingRightTabReloadsHistoriesAndStock()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "수두", "수두백신", "V-1", "7")
            form.tbcRight.SelectedTab = form.tp3Right

            Assert.Equal({"  입고일", "접종 종류", "백신명", "공급회사", "담당자", "수량"}, form.dgvIn.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
            Dim dates = form.dgvIn.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDate(r.Cells(0).Value)).ToList()
            Assert.Equal(dates.OrderByDescending(Function(d) d), dates)
            Assert.Equal(7, Cell(form.dgvStock, 4, "V-1", 2))
            Assert.DoesNotContain(form.dgvStock.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells(2).Value) = 0)
        End Using
    End Sub

    ' 13. Enter로 다음 칸
    <Fact>
    Public Sub EnterMovesToNameThenOpensTypes()
        Using form As MileNo.frmMain = Open()
            Raise(form.txtOutPersonNum, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Same(form.txtOutName, form.ActiveControl)
            Raise(form.txtOutName, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.True(form.cbOutVacType.DroppedDown)
        End Using
    End Sub

    ' 규칙: 있는 로트에 입고하면 더하고, 재고가 0인 로트는 로트 목록과 재고 탭에서 빠진다
    <Fact>
    Public Sub LotAtZeroLeavesLotListAndStockGrid()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "HPV(가다실)", "가다실", "Z-1", "1")
            Deliver(form, "HPV(가다실)", "가다실", "Z-1", "1")
            Deliver(form, "HPV(가다실)", "가다실", "Z-2", "1")
            Assert.Equal(2, Stock(form, "Z-1"))
            Vaccinate(form, "HPV(가다실)", "가다실", "Z-1", "영하나")
            Vaccinate(form, "HPV(가다실)", "가다실", "Z-1", "영둘")

            Assert.Null(Stock(form, "Z-1"))
        End Using
        Using form As MileNo.frmMain = Open()
            form.cbOutVacType.SelectedItem = "HPV(가다실)"
            form.cbOutVacName.SelectedItem = "가다실"
            Assert.Equal({"Z-2"}, form.cbOutLot.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        End Using
    End Sub

    ' 규칙: 숫자가 아니거나 빈 단가, 입고량은 오류를 보이고 아무것도 저장하지 않는다
    <Fact>
    Public Sub NonNumericOrEmptyPriceOrCountStoresNothing()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "PPSV(다당질)", "다당질", "E-1", "5", "abc")
            Deliver(form, "PPSV(다당질)", "다당질", "E-2", "", "1000")

            Assert.Equal(2, Messages.Count)
            Assert.DoesNotContain("입력되었습니다.", Messages)
            Assert.Null(Cell(form.dgvIn, 2, "다당질", 5))
            Assert.Null(Stock(form, "E-1"))
        End Using
    End Sub

    ' 규칙: 삭제에 아니오라고 답하면 지우지 않고 선택만 푼다
    <Fact>
    Public Sub AnsweringNoToDeleteKeepsTheVaccination()
        Using form As MileNo.frmMain = Open()
            Deliver(form, "JE(약독화 생백신)", "일본뇌염", "J-1", "2")
            Vaccinate(form, "JE(약독화 생백신)", "일본뇌염", "J-1", "남는이")
            SelectVaccination(form, "남는이")
            Answer = "No"
            form.btnDel.PerformClick()

            Assert.Equal("J-1", Cell(form.dgvOut, 2, "남는이", 6))
            Assert.Equal(1, Stock(form, "J-1"))
            Assert.True(form.btnInsert.Enabled)
            Assert.Equal("", form.txtOutName.Text)
        End Using
    End Sub
End Class
