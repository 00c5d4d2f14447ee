''' <summary>
''' Tests the Delete all Breaks page and the enable callbacks of the menu commands. Cancel after
''' selecting views leaves every break line in place. OK removes the lines only of the selected
''' views and unbreaks them, while the unselected Tall view keeps its line.
''' </summary>
Public Class DeleteTests

    <Fact>
    Public Sub OkDeletesEveryBreakLineOfTheSelectedViewsAndCancelNone()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("views.drawing")
        Assert.True(loaded.Host.ClickMenu("Delete all Breaks"))
        loaded.Host.OpenPage.SelectView("Broken")
        loaded.Host.OpenPage.SelectView("Second")
        loaded.Host.OpenPage.Cancel()
        Assert.Equal({2, 1, 1}, {"Broken", "Second", "Tall"}.Select(Function(name) drawing.FindView(name).BreakLines.Count))

        Assert.True(loaded.Host.ClickMenu("Delete all Breaks"))
        loaded.Host.OpenPage.SelectView("Broken")
        loaded.Host.OpenPage.SelectView("Second")
        Assert.Empty(Dialogs.Answering(Sub() loaded.Host.OpenPage.Ok()))
        Assert.Equal({0, 0, 1}, {"Broken", "Second", "Tall"}.Select(Function(name) drawing.FindView(name).BreakLines.Count))
        Assert.False(drawing.FindView("Broken").IsBroken)
    End Sub

    <Fact>
    Public Sub BreakAndDeleteAreEnabledOnlyWhileADrawingIsActive()
        Dim loaded As New LoadedAddin()
        ' The enable callbacks return 0 or 1. Without an active drawing, Break and Delete give 0,
        ' while Options and About give 1.
        Assert.Equal({0, 0, 1, 1}, {loaded.Addin.MenuEntryEnable(), loaded.Addin.MenuEntryEnable(), loaded.Addin.MenuEntryOptionsEnable(), loaded.Addin.MenuEntryAlwaysEnable()})
        loaded.Open("views.drawing")
        Assert.Equal(1, loaded.Addin.MenuEntryEnable())
        ' Once a part document is active, Break and Delete no longer run, while Options and About
        ' stay enabled.
        loaded.Host.ActivateDoc(loaded.Host.Documents.OfType(Of PartDoc)().First())
        Assert.False(loaded.Host.ClickMenu("Delete all Breaks"))
        Assert.False(loaded.Host.ClickMenu("Break"))
        Assert.Equal({1, 1}, {loaded.Addin.MenuEntryOptionsEnable(), loaded.Addin.MenuEntryAlwaysEnable()})
    End Sub

End Class
