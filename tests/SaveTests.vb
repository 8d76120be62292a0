''' <summary>
''' Checks that what is saved reloads as it was shown. Fields reads the conditions dialog's seven
''' inputs as text. Shown flattens the output tab into strings: kinds, the count of condition rows,
''' each chart cell formatted "0.######" and the priority row count. Conditions saved through
''' bt_output give a three-sheet workbook and must refill the dialog through bt_input in a new
''' session. Results saved through bt_reserve give five named sheets, and loading them through
''' bt_OldOutput on a fresh form must match Shown exactly. Answering Yes when closing with unsaved
''' results also writes five sheets.
''' </summary>
Public Class SaveTests
    Private Shared Function Fields(ByVal conditions As シミュレーション条件) As String()
        With conditions
            Return { .tb_term.Text, .tb_cycle.Text, .tb_budget.Text, .tb_spbudget.Text, .tb_spterm.Text, .tb_rate.Text, .rb_Important.Checked.ToString()}
        End With
    End Function

    ''' <summary>What the output tab shows: kinds, the conditions' rows, every chart cell, the priority rows.</summary>
    Private Shared Function Shown(ByVal form As MainForm) As String()
        Dim seen As New List(Of String)(form.List部材.Items.Cast(Of String)())
        seen.Add(CType(form.DG条件.DataSource, DataTable).Rows.Count.ToString())
        For Each chart In {form.Chart_Stay, form.Chart_Cost, form.Chart_repair}
            For row = 1 To chart.RowCount
                For column = 1 To chart.ColumnCount
                    seen.Add(Cell(chart, row, column).ToString("0.######"))
                Next
            Next
        Next
        seen.Add(CType(form.DG優先順位.DataSource, DataView).Count.ToString())
        Return seen.ToArray()
    End Function

    <Fact>
    Sub ConditionsSavedInOneSessionLoadBackInTheNext()
        Dim form = Loaded()
        Dim path = NewPath()
        UI.Click(form.bt_Condition, New Action(Of Form)(
            Sub(dialog)
                With CType(dialog, シミュレーション条件)
                    .tb_term.Text = "7"
                    .tb_cycle.Text = "3"
                    .tb_budget.Text = "500"
                    .tb_spbudget.Text = "20"
                    .tb_spterm.Text = "2"
                    .tb_rate.Text = "2.5"
                    .rb_Important.Checked = True
                    UI.Click(.bt_output, path, "OK")
                    .btCancel.PerformClick()
                End With
            End Sub))
        Assert.Equal({"保存しました。"}, UI.Messages)
        Assert.Equal({"Sheet1", "Sheet2", "Sheet3"}, SheetNames(path))
        UI.Close(form)

        form = Loaded()
        Dim shownBefore As String() = Nothing, shownAfter As String() = Nothing
        UI.Click(form.bt_Condition, New Action(Of Form)(
            Sub(dialog)
                Dim conditions = CType(dialog, シミュレーション条件)
                shownBefore = Fields(conditions)
                UI.Click(conditions.bt_input, path)
                shownAfter = Fields(conditions)
                conditions.btSelect.PerformClick()
            End Sub))
        Assert.Equal({"10", "1", "10000", "1000", "0", "4", "False"}, shownBefore)
        Assert.Equal({"7", "3", "500", "20", "2", "2.5", "True"}, shownAfter)
        Assert.Equal({"重要度型", "2.5％"}, {form.lb_Method.Text, form.lb_rate.Text})
        UI.Close(form)
    End Sub

    <Fact>
    Sub SavedResultsShowAsTheNewOnesDid()
        Dim form = Ready(1)
        RunAndShow(form)
        Dim path = NewPath()
        form.TabControl1.SelectedTab = form.TabPage1
        UI.Click(form.bt_reserve, path, "OK")
        Assert.Equal({"条件設定", "健全度分布", "費用分布", "補修政策達成度", "優先順位"}, SheetNames(path))
        Dim newOutput = Shown(form)
        UI.Close(form)
        Assert.Equal("保存しました。", UI.Messages.Last())

        form = UI.Start()
        form.TabControl1.SelectedTab = form.TabPage2
        UI.Click(form.bt_OldOutput, path)
        Assert.Equal(newOutput, Shown(form))
        UI.Close(form)
    End Sub

    <Fact>
    Sub ClosingWithUnsavedResultsOffersToSaveThem()
        Dim form = Ready(1)
        UI.Click(form.bt_Calculation, "OK")
        Dim path = NewPath()
        UI.Close(form, "Yes", path, "OK")
        Assert.Equal("シミュレーションの結果が保存されていません。保存しますか？", UI.Messages(1))
        Assert.Equal(5, SheetNames(path).Length)
    End Sub
End Class
