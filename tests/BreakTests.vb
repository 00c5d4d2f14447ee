''' <summary>
''' Tests the Break command on the test host. Each test loads the add-in through LoadedAddin, opens
''' a drawing from the test folder and drives the break page with menu clicks, view selections,
''' buttons and OK or Cancel. It then checks the resulting break lines, the gap and the stored
''' settings. calcBreakView, PrepareBreakView, PrepareBreakViewOriginal and
''' DeleteBreakLinesFromTable are also called directly with hand-made tables. Steps that may raise a
''' message run inside Dialogs.Answering, so a dialog cannot block the test, and an empty result
''' proves that none appeared.
''' </summary>
Public Class BreakTests

    ''' <summary>Clicks Break, selects the view on the page and runs the actions on the page.</summary>
    Private Shared Function OnBreakPage(ByVal loaded As LoadedAddin, ByVal viewName As String, ByVal ParamArray actions As Action(Of PropertyManagerPage2)()) As List(Of String)
        ' The whole sequence runs inside Dialogs.Answering, so a message raised by OK or by a
        ' button is recorded and closed. The returned list holds the text of every dialog shown,
        ' and callers assert that it is empty.
        Return Dialogs.Answering(
            Sub()
                ' ClickMenu returns False when the command did not run, as DeleteTests shows for
                ' an active part document.
                Assert.True(loaded.Host.ClickMenu("Break"))
                ' OpenPage is read again at each step, so every action works on whatever page is
                ' open at that moment.
                loaded.Host.OpenPage.SelectView(viewName)
                For Each act As Action(Of PropertyManagerPage2) In actions
                    act(loaded.Host.OpenPage)
                Next
            End Sub)
    End Function

    ''' <summary>
    ''' Each break line becomes "orientation start end style", with positions rounded to six
    ''' decimals in invariant culture. The strings are sorted, so comparisons do not depend on the
    ''' order in which the add-in inserted the lines. For example, a line of orientation 2 from
    ''' 0.0459166 to 0.2065833 with style 2 gives "2 0.045917 0.206583 2".
    ''' </summary>
    Private Shared Function Lines(ByVal view As View) As String()
        Return view.BreakLines.Select(Function(l) String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:0.######} {2:0.######} {3}", l.Orientation, l.GetPosition(0), l.GetPosition(1), l.Style)).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>
    ''' Column names come from the fixed list, but only as many as the first row has values, all
    ''' typed Double. Every later row must therefore have the same length as the first, or Rows.Add
    ''' fails.
    ''' </summary>
    Private Shared Function Table(ByVal ParamArray rows As Double()()) As DataTable
        Dim result As New DataTable
        For Each name As String In {"Startposition", "Endposition", "Style", "Orientation"}.Take(rows(0).Length)
            result.Columns.Add(name, GetType(Double))
        Next
        For Each row As Double() In rows
            result.Rows.Add(row.Cast(Of Object)().ToArray())
        Next
        Return result
    End Function

    <Fact>
    Public Sub OkBreaksAWideViewWithVerticalLinesInItsLongEmptyStretches()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("shaft.drawing")
        ' Picking item 2 of control 19 is what gives both lines style 2 and what is stored as the
        ' last selection checked below; without it, style 1 results (see the last test).
        Assert.Empty(OnBreakPage(loaded, "Front", Sub(page) page.PickItem(19, 2), Sub(page) page.Ok()))
        Dim view As View = drawing.FindView("Front")
        Assert.Equal({"2 0.045917 0.206583 2", "2 0.293417 0.454083 2"}, Lines(view))
        Assert.True(view.IsBroken)
        ' The gap is compared to nine decimal places.
        Assert.Equal(0.005, view.BreakLineGap, 9)
        Assert.Equal("2 False", LoadedAddin.Settings.shortComboBreakLineStyle_LastSelection & " " & LoadedAddin.Settings.bUseDefaultBreakLineStyle)
    End Sub

    <Fact>
    Public Sub AViewSelectedBeforeTheCommandIsTakenIntoThePage()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("views.drawing")
        ' The view is selected before Break is clicked, so the page must pick it up on opening:
        ' one item in selection box 10 and group 2 checked.
        drawing.Extension.SelectByID2("Tall", "DRAWINGVIEW", 0, 0, 0, False, 0, Nothing, 0)
        Assert.True(loaded.Host.ClickMenu("Break"))
        Dim page As PropertyManagerPage2 = loaded.Host.OpenPage
        Assert.Equal(1, page.Control(Of PropertyManagerPageSelectionbox)(10).ItemCount)
        Assert.True(page.Control(Of PropertyManagerPageGroup)(2).Checked)
        Assert.Equal("", LoadedAddin.Settings.sViewSelectedBeforePMPAlreadyActivated)
        page.Ok()
        ' The tall view gets a single line of orientation 1, while the wide views in the other
        ' tests get orientation 2.
        Assert.Equal({"1 0.0635 0.1865 1"}, Lines(drawing.FindView("Tall")))
    End Sub

    <Fact>
    Public Sub CalcBreakViewGivesTheGapsLargestFirstAndMergesPointsCloserThanAMillionth()
        Dim loaded As New LoadedAddin()
        Dim settings As New PMPSettings()
        settings.init(loaded.Open("views.drawing").FindView("Wide"), 51, 50, 2, 2, True, False, 5, False, 3)
        Dim points As New DataTable
        points.Columns.Add("X", GetType(Double))
        points.Columns.Add("Y", GetType(Double))
        ' The X values are unsorted, and 0.1 and 0.1000005 lie half a millionth apart, so they
        ' merge into one point. The distinct sorted X values 0, 0.1, 0.4 and 0.45 give gaps of
        ' 0.1, 0.3 and 0.05. Ordered largest first, that is 0.1–0.4, then 0–0.1, then 0.4–0.45.
        For Each x As Double In {0.4, 0.0, 0.1, 0.1000005, 0.45}
            points.Rows.Add(x, 1 - x)
        Next
        Dim gaps As DataTable = BroVAst_Calculation.calcBreakView(loaded.Host, 1, settings, Nothing, points)
        Assert.Equal({"0.1 0.4 3 1", "0 0.1 3 1", "0.4 0.45 3 1"}, gaps.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) CDbl(v).ToString(Globalization.CultureInfo.InvariantCulture)))))
        ' Both shared fields are written as a side effect. X spans 0 to 0.45, and Y = 1 − x spans
        ' 0.55 to 1, so each extent is 0.45.
        Assert.Equal(0.45, BroVAst_Bruchkantenansicht1.mdblDimX, 9)
        Assert.Equal(0.45, BroVAst_Bruchkantenansicht1.mdblDimY, 9)
    End Sub

    <Fact>
    Public Sub PrepareBreakViewTakesTheLeadingZonesThatPassAndShortensThemByOneDivisor()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("views.drawing")
        Dim view As View = drawing.FindView("Wide")
        Dim settings As New PMPSettings()
        settings.init(view, 51, 50, 2, 2, True, False, 5, False, 0)
        ' The four zones are 0.3, 0.05, 0.008 and 0.04 long and are not in position order.
        Dim zones As DataTable = Table({0.1, 0.4, 0, 1}, {0, 0.05, 0, 1}, {0.45, 0.458, 0, 1}, {0.46, 0.5, 0, 1})

        ' The shared extent field is set by hand here instead of through calcBreakView, and the
        ' two calls below differ only in this value.
        BroVAst_Bruchkantenansicht1.mdblDimX = 0.5
        Assert.Empty(Dialogs.Answering(Sub() BroVAst_Bruchkantenansicht1.PrepareBreakView(1, drawing, settings, Nothing, loaded.Host, zones, view.Position, view.GetOutline())))
        ' Removable 0.291 and 0.041 m; 0.2858 m must go: the divisor 8 is the first to remove more.
        Assert.Equal({"2 0.004563 0.045438 1", "2 0.120188 0.379813 1"}, Lines(view))

        ' The lines are cleared so that the second run's result is not mixed with the first.
        view.BreakLines.Clear()
        ' With the extent at 0.2, no zone passes, so exactly one message appears and no line is
        ' inserted.
        BroVAst_Bruchkantenansicht1.mdblDimX = 0.2
        Dim seen As List(Of String) = Dialogs.Answering(Sub() BroVAst_Bruchkantenansicht1.PrepareBreakView(1, drawing, settings, Nothing, loaded.Host, zones, view.Position, view.GetOutline()))
        Assert.Contains("No shortening with this settings!", seen.Single())
        Assert.Empty(view.BreakLines)
    End Sub

    <Fact>
    Public Sub PrepareBreakViewOriginalInsertsTheStoredBreaksWithTheirOrientationAndStyle()
        Dim loaded As New LoadedAddin()
        Dim view As View = loaded.Open("views.drawing").FindView("Wide")
        Dim settings As New PMPSettings()
        settings.init(view, 51, 50, 2, 2, True, False, 5, False, 0)
        ' The stored row (0.05, 0.1, 3, 2) comes back as one line of orientation 2 and style 3.
        ' Start, end, style and orientation are taken from the table as given.
        BroVAst_Bruchkantenansicht1.PrepareBreakViewOriginal(loaded.Host.ActiveDoc, settings, loaded.Host, Table({0.05, 0.1, 3, 2}), view.Position, view.GetOutline())
        Assert.Equal({"2 0.05 0.1 3"}, Lines(view))
    End Sub

    <Fact>
    Public Sub DeleteBreakLinesFromTableKeepsTheOtherOrientationOnACopy()
        Dim handler As New PMPageHandlerBreak()
        Dim original As DataTable = Table({0.1, 0.2, 1, 1}, {0.3, 0.4, 1, 2}, {0.5, 0.6, 1, 1})
        ' The source rows have orientations 1, 2 and 1. Argument 0 drops the orientation 1 rows,
        ' leaving the single orientation 2 row. Argument 1 drops the orientation 2 row, leaving
        ' the two orientation 1 rows.
        Assert.Equal({2.0}, handler.DeleteBreakLinesFromTable(original, 0).Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(3))))
        Assert.Equal({1.0, 1.0}, handler.DeleteBreakLinesFromTable(original, 1).Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(3))))
        ' The original table keeps all three rows, so the deletions work on copies.
        Assert.Equal(3, original.Rows.Count)
        ' An argument other than 0 or 1 gives Nothing, while a Nothing table gives an empty table
        ' rather than Nothing.
        Assert.Null(handler.DeleteBreakLinesFromTable(original, 2))
        Assert.Equal(0, handler.DeleteBreakLinesFromTable(Nothing, 0).Rows.Count)
    End Sub

    <Theory>
    <InlineData("Wide", True, False)>
    <InlineData("Tall", False, True)>
    <InlineData("Large", True, True)>
    Public Sub TheGroupsFollowTheViewsProportions(ByVal viewName As String, ByVal vertical As Boolean, ByVal horizontal As Boolean)
        Dim loaded As New LoadedAddin()
        loaded.Open("views.drawing")
        ' No actions are passed, so the page stays open for inspection.
        OnBreakPage(loaded, viewName)
        Dim page As PropertyManagerPage2 = loaded.Host.OpenPage
        Assert.Equal({vertical, horizontal}, {page.Control(Of PropertyManagerPageGroup)(1).Checked, page.Control(Of PropertyManagerPageGroup)(2).Checked})
    End Sub

    <Fact>
    Public Sub CancelGivesTheViewBackItsBreaksAndGap()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("views.drawing")
        Dim view As View = drawing.FindView("Broken")
        Dim before As String() = Lines(view)
        OnBreakPage(loaded, "Broken", Sub(page) page.Cancel())
        Assert.Equal(before, Lines(view))
        ' Button 11 recalculates and changes the view's lines. The later Cancel must restore both
        ' the two original lines and the 0.008 gap.
        OnBreakPage(loaded, "Broken", Sub(page) page.PressButton(11))
        Assert.NotEqual(before, Lines(view))
        Assert.Empty(Dialogs.Answering(Sub() loaded.Host.OpenPage.Cancel()))
        Assert.Equal(before, Lines(view))
        Assert.Equal(0.008, view.BreakLineGap, 9)
    End Sub

    <Fact>
    Public Sub CancelWithNoViewSelectedClosesThePage()
        Dim loaded As New LoadedAddin()
        loaded.Open("views.drawing")
        Assert.True(loaded.Host.ClickMenu("Break"))
        ' Cancel still closes the page after a recalculation with no view selected; OpenPage is
        ' Nothing afterwards.
        loaded.Host.OpenPage.PressButton(11)
        loaded.Host.OpenPage.Cancel()
        Assert.Null(loaded.Host.OpenPage)
    End Sub

    <Fact>
    Public Sub CancelAfterSwitchingToAnotherViewGivesThatViewBackItsBreaksAndGap()
        Dim loaded As New LoadedAddin()
        Dim second As View = loaded.Open("views.drawing").FindView("Second")
        Dim before As String() = Lines(second)
        Dim gap As Double = second.BreakLineGap
        ' The second run also recalculates Second before Cancel. In both runs, Second must end
        ' with its own lines and gap, not with those of the first view.
        OnBreakPage(loaded, "Broken", Sub(page) page.PressButton(11), Sub(page) page.SelectView("Second"), Sub(page) page.Cancel())
        Assert.Equal(before, Lines(second))
        OnBreakPage(loaded, "Broken", Sub(page) page.PressButton(11), Sub(page) page.SelectView("Second"), Sub(page) page.PressButton(11), Sub(page) page.Cancel())
        Assert.Equal(before, Lines(second))
        Assert.Equal(gap, second.BreakLineGap, 9)
    End Sub

    <Fact>
    Public Sub ReCalcShowsTheResultAndOkKeepsIt()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("shaft.drawing")
        Dim view As View = drawing.FindView("Front")
        OnBreakPage(loaded, "Front", Sub(page) page.PressButton(11))
        Dim preview As String() = Lines(view)
        Assert.Equal(2, preview.Length)
        ' One previewed line is moved by hand. OK must keep that position rather than recalculate.
        view.BreakLines(0).SetPosition(0.01, 0.02)
        Dim moved As String() = Lines(view)
        loaded.Host.OpenPage.Ok()
        Assert.Equal(moved, Lines(view))
    End Sub

    <Fact>
    Public Sub SelectingTheSameViewAgainReusesItsPoints()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("shaft.drawing")
        ' Front is selected again and recalculated without any dialog. The result matches the
        ' first test's positions but has style 1, because no style was picked.
        Dim seen As List(Of String) = OnBreakPage(loaded, "Front", Sub(page) page.PressButton(11), Sub(page) page.SelectView("Front"), Sub(page) page.PressButton(11), Sub(page) page.Ok())
        Assert.Empty(seen)
        Assert.Equal({"2 0.045917 0.206583 1", "2 0.293417 0.454083 1"}, Lines(drawing.FindView("Front")))
    End Sub

End Class
