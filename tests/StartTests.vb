''' <summary>
''' Checks that a freshly started main window shows its title and enables only the first button,
''' strategy input.
''' </summary>
Public Class StartTests
    <Fact>
    Sub OnlyTheFirstStepIsOpenAtStart()
        Dim form = UI.Start()
        Assert.Equal("予算シミュレーション", form.Text)
        Assert.True(form.bt_InputStrategy.Enabled)
        Assert.False(form.bt_InputRankState.Enabled)
        Assert.False(form.bt_Condition.Enabled)
        Assert.False(form.bt_Calculation.Enabled)
        Assert.False(form.bt_reserve.Enabled)
        ' With no answers given, any question the window asks while closing is dismissed.
        UI.Close(form)
    End Sub
End Class
