''' <summary>
''' Tests steps 1 and 2 of the main form as a user would do them: bt_InputStrategy loads the policy
''' sheet and bt_InputRankState loads the condition sheet, each from a workbook that Xls builds from
''' comma-separated rows. Each test passes UI.Click the file path to open and, where a message is
''' expected, the reply to it. A good load moves on a step, enabling the next button and filling
''' DG表示. A bad load leaves the form on the same step, with its text in UI.Messages. Field reads
''' private form state: kinds, their counts and JMAX, the pi table and Nindex, which must not grow
''' when the same sheet is loaded again.
''' </summary>
Public Class LoadTests
    <Fact>
    Sub PolicySheetIsShownAndOpensStep2()
        Dim form = UI.Start()
        UI.Click(form.bt_InputStrategy, Xls(Policy))
        Assert.Equal(5, CType(form.DG表示.DataSource, DataView).Count)
        Assert.True(form.bt_InputRankState.Enabled)
        Assert.False(form.bt_Condition.Enabled)
        UI.Close(form)
    End Sub

    <Fact>
    Sub PolicyWorkbookWithoutSheet1ShowsTheErrorAndStaysAtStep1()
        Dim path = NewPath()
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook
        book.CreateSheet("Other")
        Using file = IO.File.Create(path)
            book.Write(file)
        End Using
        Dim form = UI.Start()
        UI.Click(form.bt_InputStrategy, path, "OK")
        Assert.Contains("Sheet1", UI.Messages.Single())
        Assert.True(form.bt_InputStrategy.Enabled)
        Assert.False(form.bt_InputRankState.Enabled)
        UI.Close(form)
    End Sub

    <Fact>
    Sub ConditionSheetDerivesKindsCountsStatesAndTransitions()
        Dim form = UI.Start()
        UI.Click(form.bt_InputStrategy, Xls(Policy))
        UI.Click(form.bt_InputRankState, Xls(Condition))
        Dim info = Field(form, "部材種情報")
        Assert.Equal({"桁", "床版"}, info.name)
        Assert.Equal({3, 2}, info.Amount)
        Assert.Equal({2, 1}, info.JMAX)
        Dim pi As Double(,,) = Field(form, "pi")
        Assert.Equal(0.5, pi(0, 1, 2))
        Assert.Equal(0.2, pi(1, 0, 1))
        Assert.Equal(4, CInt(Field(form, "Nindex")))
        Assert.Equal(5, CType(form.DG表示.DataSource, DataView).Count)
        Assert.True(form.bt_Condition.Enabled)
        Assert.Empty(UI.Messages)
        UI.Close(form)
    End Sub

    <Fact>
    Sub ConditionSheetNamingAMissingPolicyStaysAtStep2()
        Dim form = UI.Start()
        UI.Click(form.bt_InputStrategy, Xls(Policy))
        UI.Click(form.bt_InputRankState, Xls("部材,健全度,最悪,政策", "桁,1,1,A", "桁,2,2,C"), "OK")
        UI.Click(form.bt_InputRankState, Xls("部材,健全度,最悪,政策", "桁,1,1,C", "桁,2,2,C"), "OK")
        Assert.Equal({"Cの政策が見当たりません", "政策が足りません．"}, UI.Messages)
        Assert.False(form.bt_Condition.Enabled)
        Assert.True(form.bt_InputRankState.Enabled)
        UI.Close(form)
    End Sub

    <Fact>
    Sub LoadingTheConditionSheetAgainKeepsTheMembers()
        Dim form = UI.Start()
        UI.Click(form.bt_InputStrategy, Xls(Policy))
        Dim path = Xls(Sheets.Condition)
        UI.Click(form.bt_InputRankState, path)
        UI.Click(form.bt_InputRankState, path)
        Assert.Equal(4, CInt(Field(form, "Nindex")))
        Assert.Equal(5, CType(form.DG表示.DataSource, DataView).Count)
        UI.Close(form)
    End Sub
End Class
