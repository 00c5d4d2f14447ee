Imports System.Windows.Forms

''' <summary>
''' Every test gets the add-in and the drawing from this constructor, and Dispose restores the
''' settings afterwards so that the value set here does not carry into other tests.
''' </summary>
Public Class ModelTests
    Implements IDisposable

    Private ReadOnly loaded As LoadedAddin
    Private ReadOnly drawing As DrawingDoc

    Public Sub New()
        loaded = New LoadedAddin()
        LoadedAddin.Settings("bInvestigateModelInsteadOfDrawingView") = True
        drawing = loaded.Open("models.drawing")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LoadedAddin.ResetSettings()
    End Sub

    ''' <summary>
    ''' Runs the Break command and selects the view. It presses OK only when selection box 10 holds
    ''' exactly one item, and otherwise cancels so the page is closed either way. The optional
    ''' answer handler is passed to Dialogs.Answering, whose returned list the tests count.
    ''' </summary>
    Private Function BreakWithOk(ByVal viewName As String, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Return Dialogs.Answering(
            Sub()
                loaded.Host.ClickMenu("Break")
                loaded.Host.OpenPage.SelectView(viewName)
                If loaded.Host.OpenPage.Control(Of PropertyManagerPageSelectionbox)(10).ItemCount = 1 Then loaded.Host.OpenPage.Ok() Else loaded.Host.OpenPage.Cancel()
            End Sub, answer)
    End Function

    ''' <summary>The view's break lines, sorted, their positions moved by shift.</summary>
    Private Function Lines(ByVal viewName As String, Optional ByVal shift As Double = 0) As String()
        ' Each break becomes "orientation pos0 pos1" in invariant culture with at most six
        ' decimals, so 0.0459166 becomes "0.045917". The strings are sorted, so the comparison
        ' ignores the order of the view's break lines.
        Return drawing.FindView(viewName).BreakLines.Select(Function(l) String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:0.######} {2:0.######}", l.Orientation, l.GetPosition(0) + shift, l.GetPosition(1) + shift)).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub APartViewAndAnAssemblyViewGetTheirBreaksFromTheModelsEdges()
        Assert.Empty(BreakWithOk("Part"))
        Assert.Equal({"2 0.045917 0.206583", "2 0.293417 0.454083"}, Lines("Part"))
        Assert.Empty(BreakWithOk("Assembly"))
        ' Single fails unless the assembly view got exactly one break, and both of its positions
        ' must lie between 0.01 and 0.45.
        Dim between As String = Lines("Assembly").Single()
        Assert.StartsWith("2 0.", between)
        Assert.InRange(CDbl(between.Split(" "c)(1)), 0.01, 0.45)
        Assert.InRange(CDbl(between.Split(" "c)(2)), 0.01, 0.45)
    End Sub

    <Fact>
    Public Sub AComponentMovedInXGivesThePartsBreaksMovedByTheOffsetTimesTheScale()
        Assert.Empty(BreakWithOk("Flat"))
        Assert.Empty(BreakWithOk("Shifted"))
        Assert.Equal(4, Lines("Flat").Length)
        ' Each Shifted position equals the Flat position plus 0.3 × 0.25 = 0.075, so 0.1 would
        ' become 0.175.
        Assert.Equal(Lines("Flat", 0.3 * 0.25), Lines("Shifted"))
    End Sub

    <Fact>
    Public Sub EdgeAnalysisTurnsALineIntoItsEndsAndACircleIntoFourPointsByItsAxis()
        ' Column 0 holds one line as two ends, 1 2 3 and 4 5 6. Rows 11 to 17 of column 1 hold a
        ' circle with centre 10 20 30, axis 0 0 1 and radius 5.
        Dim edges(17, 2) As Double
        Dim lineEnds As Double() = {1, 2, 3, 4, 5, 6}
        For row As Integer = 0 To 5
            edges(row, 0) = lineEnds(row)
        Next
        edges(8, 0) = 3001
        edges(8, 1) = 3002
        Dim circle As Double() = {10, 20, 30, 0, 0, 1, 5}
        For row As Integer = 0 To 6
            edges(11 + row, 1) = circle(row)
        Next
        BroVAst_Bruchkantenansicht1.mbFirstReDimCall = True
        Dim count As Long
        BroVAst_ModelAnalysis.EdgeAnalysis(edges, count)
        ' count gives how many point columns EdgeAnalysis filled, and each column is joined as "x
        ' y z".
        Dim points = Enumerable.Range(0, CInt(count)).Select(Function(i) String.Join(" ", BroVAst_Bruchkantenansicht1.madblPoints(0, i), BroVAst_Bruchkantenansicht1.madblPoints(1, i), BroVAst_Bruchkantenansicht1.madblPoints(2, i)))
        ' The line gives its two ends. The circle gives centre ± 5 in x and in y at z = 30, the
        ' plane across its z axis.
        Assert.Equal({"1 2 3", "4 5 6", "15 20 30", "5 20 30", "10 25 30", "10 15 30"}, points)
    End Sub

    <Fact>
    Public Sub TraverseComponentRecordsEveryPartOfANestedAssemblyWithItsConfiguration()
        Dim frame As ModelDoc2 = loaded.Host.Documents.Single(Function(d) d.GetTitle() = "Frame")
        ' Both arrays start with one slot. After the traversal they hold three entries, paired by
        ' index i.
        ReDim BroVAst_Bruchkantenansicht1.moAssyComps(0)
        ReDim BroVAst_Bruchkantenansicht1.msAssyCompsRefConfs(0)
        BroVAst_Bruchkantenansicht1.TraverseComponent(DirectCast(frame.GetActiveConfiguration(), Configuration).GetRootComponent(), 1)
        ' Block appears twice, once per configuration, and the Long one sits at x offset 0.9.
        Assert.Equal({"Block Default 0", "Block Long 0.9", "Shaft Default 0"},
                     BroVAst_Bruchkantenansicht1.moAssyComps.Select(Function(c, i) c.Model.GetTitle() & " " & BroVAst_Bruchkantenansicht1.msAssyCompsRefConfs(i) & " " & c.Offset(0)))
    End Sub

    <Fact>
    Public Sub ALightweightViewIsResolvedOnYesRefusedOnNoAndTheAnswerRemembered()
        ' The handler acts only on the resolve form: it sets the don't-show-again box and then
        ' clicks the named button. Any other form is left alone.
        Dim press As Func(Of String, Boolean, Action(Of Form)) =
            Function(button, dontShowAgain) Sub(form)
                                                 If TypeOf form Is frmChangeViewToResolved Then
                                                     DirectCast(form.Controls("chkDontShowAgain"), CheckBox).Checked = dontShowAgain
                                                     DirectCast(form.Controls.Find(button, True).Single(), Button).PerformClick()
                                                 End If
                                             End Sub
        ' Answering No leaves the view lightweight, with no break lines.
        Assert.Single(BreakWithOk("Light", press("cmdNo", False)))
        Assert.True(drawing.FindView("Light").IsLightweight())
        Assert.Empty(Lines("Light"))

        ' Answering Yes with don't-show-again checked resolves the view, and it then gets two
        ' lines.
        Assert.Single(BreakWithOk("Light", press("cmdYes", True)))
        Assert.False(drawing.FindView("Light").IsLightweight())
        Assert.Equal(2, Lines("Light").Length)

        ' With no handler, Light2 shows no dialog yet ends up resolved, so the remembered Yes is
        ' applied.
        Assert.Empty(BreakWithOk("Light2"))
        Assert.False(drawing.FindView("Light2").IsLightweight())
        Assert.Single(Lines("Light2"))
    End Sub

    <Fact>
    Public Sub TheDeletePageRefusesALightweightView()
        Dim seen As List(Of String) = Dialogs.Answering(
            Sub()
                loaded.Host.ClickMenu("Delete all Breaks")
                loaded.Host.OpenPage.SelectView("Light")
                ' The lightweight view never enters selection box 30, and Cancel then closes the
                ' page.
                Assert.Equal(0, loaded.Host.OpenPage.Control(Of PropertyManagerPageSelectionbox)(30).ItemCount)
                loaded.Host.OpenPage.Cancel()
            End Sub)
        Assert.Contains("SelView", seen.Single())
    End Sub

End Class
