''' <summary>Steps 1 to 3 on the steady sheets, and the run and output steps, as a user clicks them.</summary>
Friend Module Steps
    ''' <summary>
    ''' Finishes steps 1 and 2 with the steady policy sheet and the shared condition sheet, so
    ''' bt_Condition is the next button to use.
    ''' </summary>
    Friend Function Loaded() As MainForm
        Dim form = UI.Start()
        UI.Click(form.bt_InputStrategy, Xls(Steady))
        UI.Click(form.bt_InputRankState, Xls(Sheets.Condition))
        Return form
    End Function

    Friend Function Ready(ByVal budget As Integer, Optional ByVal method As String = "LCC") As MainForm
        Dim form = Loaded()
        SetConditions(form, budget, method)
        Return form
    End Function

    ''' <summary>The given years (ten unless said), two trials, the given budget (万円) and ranking, then 決定.</summary>
    Friend Sub SetConditions(ByVal form As MainForm, ByVal budget As Integer, ByVal method As String, Optional ByVal term As Integer = 10)
        ' The action is given the conditions dialog that the click opens. Both radio buttons are
        ' set from method, so a method other than "LCC" or "重要度" leaves neither checked.
        UI.Click(form.bt_Condition, New Action(Of Form)(
            Sub(dialog)
                Dim conditions = CType(dialog, シミュレーション条件)
                conditions.tb_term.Text = term.ToString()
                conditions.tb_cycle.Text = "2"
                conditions.tb_budget.Text = budget.ToString()
                conditions.rb_Important.Checked = (method = "重要度")
                conditions.rb_LCC.Checked = (method = "LCC")
                conditions.btSelect.PerformClick()
            End Sub))
    End Sub

    ''' <summary>Runs the simulation and shows its results on the 出力機能 tab.</summary>
    Friend Sub RunAndShow(ByVal form As MainForm, ByVal ParamArray answers() As Object)
        ' The trailing "OK" answers the completion message ("計算が終了しました"). Any earlier answers go
        ' first, so RunAndShow(form, "OK") first confirms the prompt about unsaved previous
        ' results and then dismisses the completion message.
        UI.Click(form.bt_Calculation, answers.Concat({"OK"}).ToArray())
        ' bt_NewOutput sits on TabPage2, and every test selects a button's page before clicking
        ' it, as a user must.
        form.TabControl1.SelectedTab = form.TabPage2
        UI.Click(form.bt_NewOutput)
    End Sub

    ''' <summary>
    ''' Data reads whichever cell Row and Column point at, so both are set first (1-based). The
    ''' chart is left pointing at that cell.
    ''' </summary>
    Friend Function Cell(ByVal chart As AxMSChart20Lib.AxMSChart, ByVal row As Integer, ByVal column As Integer) As Double
        chart.Row = row
        chart.Column = column
        Return chart.Data
    End Function

    ''' <summary>Kind and state (1-based) of each repair in the first trial's rows the priority table shows.</summary>
    Friend Function Repairs(ByVal form As MainForm) As String()
        ' Keeps the DataView's order, so callers can compare the ranking itself. Each entry joins
        ' the kind name and the state, for example "桁" and 3 give "桁3".
        Return CType(form.DG優先順位.DataSource, DataView).Cast(Of DataRowView).
            Where(Function(row) CInt(row("シミュレーション回数")) = 1).
            Select(Function(row) row("部材名").ToString() & row("健全度").ToString()).ToArray()
    End Function
End Module

Public Class RunTests
    <Fact>
    Sub DecideCopiesTheFieldsAndRanksAndCancelKeepsThem()
        Dim form = Loaded()
        Dim defaults As String() = Nothing
        UI.Click(form.bt_Condition, New Action(Of Form)(
            Sub(dialog)
                Dim conditions = CType(dialog, シミュレーション条件)
                With conditions
                    defaults = { .tb_term.Text, .tb_cycle.Text, .tb_budget.Text, .tb_spbudget.Text, .tb_spterm.Text, .tb_rate.Text, .rb_LCC.Checked.ToString()}
                    .tb_term.Text = "7"
                    .tb_budget.Text = "1"
                    .rb_Important.Checked = True
                    .btSelect.PerformClick()
                End With
            End Sub))
        ' These are the dialog's starting values, read before anything was typed: term 10, cycle
        ' 1, budget 10000, spbudget 1000, spterm 0, rate 4, with LCC checked.
        Assert.Equal({"10", "1", "10000", "1000", "0", "4", "True"}, defaults)
        Assert.Equal({"7年", "1万円", "重要度型"}, {form.lb_term.Text, form.lb_budget.Text, form.lb_Method.Text})
        Assert.True(form.bt_Calculation.Enabled)
        Dim members = CType(Field(form, "elem"), MySpace.buzai())
        Assert.Equal({3.0, 2.0, 3.0}, {members(0).LCC(0), members(1).LCC(1), members(4).LCC(1)})

        Dim answer = DialogResult.OK
        ' The second visit blanks tb_cycle, so 決定 cannot close the dialog and its DialogResult
        ' stays None. Cancel then keeps the term of 7 set on the first visit, in both
        ' DefinitionModule.Term and lb_term.
        UI.Click(form.bt_Condition, New Action(Of Form)(
            Sub(dialog)
                With CType(dialog, シミュレーション条件)
                    .tb_term.Text = "3"
                    .tb_cycle.Text = ""
                    UI.Click(.bt_output)
                    .btSelect.PerformClick()
                    answer = .DialogResult
                    .btCancel.PerformClick()
                End With
            End Sub))
        Assert.Equal(DialogResult.None, answer)
        ' Two messages are raised during the second visit: one from bt_output and one from 決定 with
        ' a blank field.
        Assert.Equal(2, UI.Messages.Count)
        Assert.Equal(7, DefinitionModule.Term)
        Assert.Equal("7年", form.lb_term.Text)
        UI.Close(form)
    End Sub

    <Fact>
    Sub RunFillsTheTablesAndAsksBeforeRunningAgain()
        Dim form = Ready(1)
        UI.Click(form.bt_Calculation, "OK")
        Assert.Equal({"計算が終了しました"}, UI.Messages)
        Assert.True(form.bt_reserve.Enabled)
        Assert.True(form.bt_NewOutput.Enabled)
        Dim costs = CType(Field(form, "tb費用分布"), DataTable)
        ' Two trials are run: 20 cost rows fit ten years for each, and the 22 state rows below fit
        ' eleven, the start plus ten years. In row 10, 全体 equals 400 for 桁 plus 50 for 床版.
        Assert.Equal(20, costs.Rows.Count)
        Assert.Equal({450, 400, 50, 0}, {costs.Rows(10)("全体"), costs.Rows(10)("桁"), costs.Rows(10)("床版"), costs.Rows(11)("全体")})
        Dim states = CType(Field(form, "tb健全度分布"), DataTable)
        Assert.Equal(22, states.Rows.Count)
        Assert.Equal({1, 3, 2}, {states.Rows(0)("桁3"), states.Rows(1)("桁1"), states.Rows(1)("床版1")})
        Assert.Equal(6, CType(Field(form, "tb優先順位"), DataTable).Rows.Count)

        ' Messages(0) is the completion message, so the re-run prompt is Messages(1). Answering
        ' Cancel must leave the very same cost table in place.
        UI.Click(form.bt_Calculation, "Cancel")
        Assert.Equal("前回の結果が保存されていません。シミュレーションを続けてよろしいですか？", UI.Messages(1))
        Assert.Same(costs, Field(form, "tb費用分布"))
        UI.Close(form)
    End Sub

    <Fact>
    Sub NewOutputShowsTheRunWhenTheBudgetFundsEveryRepair()
        Dim form = Ready(1)
        RunAndShow(form)
        Assert.Equal({"桁", "床版"}, form.List部材.Items.Cast(Of String)())
        Assert.Same(Field(form, "tb条件"), form.DG条件.DataSource)
        Assert.Equal("経年的健全度分布(桁)", form.Chart_Stay.Title.Text)
        Assert.Equal({3, 11}, {form.Chart_Stay.ColumnCount, form.Chart_Stay.RowCount})
        Assert.Equal(1 / 3, Cell(form.Chart_Stay, 1, 1), 6)
        Assert.Equal(1.0, Cell(form.Chart_Stay, 2, 1))
        Assert.Equal({40.0, 5.0}, {Cell(form.Chart_Cost, 1, 1), Cell(form.Chart_Cost, 1, 2)})
        ' With budget 1, the first row of Chart_repair reads 100, 3, 0. With budget 0 in the next
        ' test it reads 0, 0, 3, the three repairs moving from the second column to the third.
        Assert.Equal({100.0, 3, 0, 100.0}, {Cell(form.Chart_repair, 1, 1), Cell(form.Chart_repair, 1, 2), Cell(form.Chart_repair, 1, 3), Cell(form.Chart_repair, 2, 1)})
        Assert.Equal(6, CType(form.DG優先順位.DataSource, DataView).Count)
        Assert.True(form.Chart_Stay.Visible)
        UI.Close(form)
    End Sub

    <Fact>
    Sub ABudgetThatFundsNoRepairLeavesEveryCandidate()
        Dim form = Ready(0)
        RunAndShow(form)
        Assert.Equal({0.0, 0, 3}, {Cell(form.Chart_repair, 1, 1), Cell(form.Chart_repair, 1, 2), Cell(form.Chart_repair, 1, 3)})
        Assert.Equal(0.0, Cell(form.Chart_Cost, 1, 1))
        Assert.Equal(1 / 3, Cell(form.Chart_Stay, 11, 1), 6)
        Assert.Equal(0, CType(form.DG優先順位.DataSource, DataView).Count)
        UI.Close(form)
    End Sub

    <Fact>
    Sub ImportanceAndLccRankTheRepairsDifferently()
        Dim form = Ready(1, "重要度")
        RunAndShow(form)
        Assert.Equal({"桁3", "床版2", "桁2"}, Repairs(form))
        UI.Close(form)
        form = Ready(1, "重要度")
        ' Deciding again on the same form replaces the ranking. Only the method differs from the
        ' first run, and 床版2 and 桁2 swap places.
        SetConditions(form, 1, "LCC")
        RunAndShow(form)
        Assert.Equal({"桁3", "桁2", "床版2"}, Repairs(form))
        UI.Close(form)
    End Sub

    <Fact>
    Sub KindChoiceAndYearButtonsBrowseTheResults()
        Dim form = Ready(1)
        RunAndShow(form)
        form.List部材.SelectedIndex = 1
        UI.Click(form.bt_Select)
        Assert.Equal("経年的健全度分布(床版)", form.Chart_Stay.Title.Text)
        Assert.Equal({0.5, 1.0}, {Cell(form.Chart_Stay, 1, 1), Cell(form.Chart_Stay, 2, 1)})

        form.TabControl2.SelectedTab = form.Tab優先順位
        ' The view is captured once and its Count changes as the year buttons are clicked, so the
        ' year filter is applied to this same DataView rather than to a new one.
        Dim shown = CType(form.DG優先順位.DataSource, DataView)
        Assert.False(form.年数down.Enabled)
        For clicks = 1 To 4
            UI.Click(form.年数up)
        Next
        ' From 1年目, four clicks reach 5年目, where 年数up turns off and the year shows no repairs.
        ' Four clicks back restore 1年目 with all six repairs.
        Assert.Equal({"5年目", "False", "True", "0"}, {form.lb_number.Text, form.年数up.Enabled.ToString(), form.年数down.Enabled.ToString(), shown.Count.ToString()})
        For clicks = 1 To 4
            UI.Click(form.年数down)
        Next
        Assert.Equal({"1年目", "True", "False", "6"}, {form.lb_number.Text, form.年数up.Enabled.ToString(), form.年数down.Enabled.ToString(), shown.Count.ToString()})

        For clicks = 1 To 4
            UI.Click(form.年数up)
        Next
        form.TabControl1.SelectedTab = form.TabPage1
        ' Deciding new conditions disables bt_NewOutput until the next run. After that run with a
        ' five-year term, browsing is back at 1年目 and Chart_repair has one row per year, 5.
        SetConditions(form, 1, "LCC", 5)
        Assert.False(form.bt_NewOutput.Enabled)
        RunAndShow(form, "OK")
        Assert.Equal({"1年目", "True", "False", "5"}, {form.lb_number.Text, form.年数up.Enabled.ToString(), form.年数down.Enabled.ToString(), form.Chart_repair.RowCount.ToString()})
        UI.Close(form)
    End Sub

    <Fact>
    Sub TwoMembersOfTwoKindsLoadRunAndShowTheAchievementChart()
        Dim form = UI.Start()
        UI.Click(form.bt_InputStrategy, Xls(Steady))
        ' With one member of each kind, Amount is 1 for each, and the repair chart's first row
        ' reads 100, 2, 0.
        UI.Click(form.bt_InputRankState, Xls("部材,健全度,最悪,政策", "桁,3,3,A", "床版,2,2,B"))
        Dim info = Field(form, "部材種情報")
        Assert.Equal({"桁", "床版"}, info.name)
        Assert.Equal({1, 1}, info.Amount)
        SetConditions(form, 1, "LCC")
        RunAndShow(form)
        Assert.Equal({100.0, 2, 0}, {Cell(form.Chart_repair, 1, 1), Cell(form.Chart_repair, 1, 2), Cell(form.Chart_repair, 1, 3)})
        UI.Close(form)
    End Sub
End Class
