''' <summary>
''' Handles the events of the PropertyManager page that breaks a drawing view. Init and init2 hand
''' over the application, the pages and the controls; AfterActivation binds the controls and loads
''' saved values; OnSubmitSelection takes a view and preselects the break directions from its
''' proportions. The control events set mbSettingsChanged, and Refresh and AfterClose read it to
''' decide whether BreakView must run again. BreakView reads the view's points from the model or
''' from the view and places computed break lines through BroVAst_Calculation and
''' BroVAst_Bruchkantenansicht1, while the lines saved at the first preview are restored on cancel.
''' DeleteObjects resets the shared state after close.
''' </summary>
Public Class PMPageHandlerBreak
    Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5

#Region "Declarations"
    Dim iSwApp As SolidWorks.Interop.sldworks.SldWorks
    Dim moView As SolidWorks.Interop.sldworks.View
    Dim userAddin As SwAddin

    Dim iComboBreakLineStyleItem As Integer

    ''' <summary>
    ''' Control objects of the page supplied by init2 and indexed by the page's control ID
    ''' constants; AfterActivation, OnSubmitSelection, OnSelectionboxListChanged and GetSettings all
    ''' read from it.
    ''' </summary>
    Dim moControls() As Object
    Dim moPMPage As SolidWorks.Interop.sldworks.PropertyManagerPage2

    Dim PMPgroupSelection, PMPGroupVertical, PMPGroupHorizontal, PMPGroupOptions, PMPGroupPreview As SolidWorks.Interop.sldworks.PropertyManagerPageGroup

    ''' <summary>
    ''' Direction choices computed by OnSubmitSelection from the view's proportions; AfterActivation
    ''' copies them into the groups on activations after the first, and DeleteObjects resets them to
    ''' False.
    ''' </summary>
    Public mbGroupCheckedVert As Boolean
    Public mbGroupCheckedHor As Boolean

    ''' <summary>
    ''' Set by OnClose from the close reason and read by AfterClose to choose between creating the
    ''' break view and giving back the original lines.
    ''' </summary>
    Dim mbOKbeforeClose As Boolean = False
    Dim PMPBreakSelection As SolidWorks.Interop.sldworks.PropertyManagerPageSelectionbox
    Dim PMPSliderViewFactorVert As SolidWorks.Interop.sldworks.PropertyManagerPageSlider
    Dim PMPsliderGapVert As SolidWorks.Interop.sldworks.PropertyManagerPageSlider
    Dim PMPSliderViewFactorHor As SolidWorks.Interop.sldworks.PropertyManagerPageSlider
    Dim PMPsliderGapHor As SolidWorks.Interop.sldworks.PropertyManagerPageSlider
    Dim PMPNumberBoxBreakLineGap As SolidWorks.Interop.sldworks.PropertyManagerPageNumberbox
    Dim PMPCheckboxUseDefaultBreakLineStyle As SolidWorks.Interop.sldworks.PropertyManagerPageCheckbox
    Dim PMPComboBreakLineStyle As SolidWorks.Interop.sldworks.PropertyManagerPageCombobox
    Dim PMPcmdRefresh As SolidWorks.Interop.sldworks.PropertyManagerPageButton
    ''' <summary>
    ''' Becomes True at the end of the first AfterActivation; until then OnSubmitSelection neither
    ''' reads settings nor sets group checks, because the control fields are not yet bound.
    ''' </summary>
    Public mbPMPAlreadyActivated As Boolean = False
    ''' <summary>
    ''' Filled by BreakView only when the progress bar setting is on.
    ''' </summary>
    Public moProgressBar As SolidWorks.Interop.sldworks.UserProgressBar

    ''' <summary>
    ''' Snapshot of the page's values built by GetSettings; AfterClose uses its view and directions,
    ''' and DeleteObjects releases it.
    ''' </summary>
    Dim moPMPSettings As PMPSettings
    Dim moPMPageBreak As SolidWorks.Interop.sldworks.PropertyManagerPage2
    ''' <summary>
    ''' mbInvestigated tells BreakView that model point data for the current view already exists,
    ''' and mbThisViewInvestigated tells it that the view's own geometry was read earlier; both
    ''' become True when the last broken view is selected again.
    ''' </summary>
    Public mbInvestigated As Boolean = False
    Public mbThisViewInvestigated As Boolean = False
    ''' <summary>
    ''' Starts True and is set by the slider, group, number box, checkbox, combo, listbox and
    ''' selection events. Refresh clears it after a preview and AfterActivation clears it on
    ''' activation, so on OK AfterClose recomputes only if something changed since the last preview.
    ''' </summary>
    Public mbSettingsChanged As Boolean = True

    ''' <summary>
    ''' Break lines the view had before the first preview, as rows of Startposition, Endposition,
    ''' Style and Orientation; used to restore them on cancel and to keep the other direction's
    ''' lines in BreakView.
    ''' </summary>
    Dim mtblOriginalBreakViews As New DataTable

    ''' <summary>
    ''' Guards the saving in Refresh, so only the first preview per view records the originals
    ''' together with the original gap in mdblOriginalBreakLineGap.
    ''' </summary>
    Dim mbOriginalBreakLinesSaved As Boolean
    Dim mdblOriginalBreakLineGap As Double
    ''' <summary>
    ''' Curve data from the model investigation; set to a fresh one-element array before each
    ''' investigation and to Nothing in view mode.
    ''' </summary>
    Public maAllCurveParams As Double(,)
    ''' <summary>
    ''' The X/Y points of the view last read, kept for the next computation of the same view.
    ''' </summary>
    Dim tblViewCoordinates As New DataTable
#End Region

#Region "PMP-Initialization-Functions"
    ''' <summary>
    ''' Stores the references for the later events; no return value is assigned, so the function
    ''' returns 0.
    ''' </summary>
    Public Function Init(ByVal sw As SolidWorks.Interop.sldworks.SldWorks, ByVal addin As SwAddin, ByRef PMPage As SolidWorks.Interop.sldworks.PropertyManagerPage2) As Integer
        iSwApp = sw
        userAddin = addin
        moPMPage = PMPage

    End Function

    ''' <summary>
    ''' Must run before the page is used: AfterActivation and the selection handlers read controls
    ''' from oControls, and the info messages go to oPMPageBreak.
    ''' </summary>
    Public Sub init2(ByRef oSelectionBox As SolidWorks.Interop.sldworks.PropertyManagerPageSelectionbox, ByRef oControls() As Object, ByRef oPMPageBreak As SolidWorks.Interop.sldworks.PropertyManagerPage2)
        PMPBreakSelection = oSelectionBox
        moControls = oControls
        moPMPageBreak = oPMPageBreak
    End Sub

#End Region
#Region "PMP-Functions"
    ''' <summary>
    ''' Takes one of three paths. On OK, it breaks the view with the closing settings if a direction
    ''' is chosen and something changed since the last preview. On cancel with saved originals, it
    ''' removes the preview lines and re-creates the original ones. On cancel after a refresh
    ''' without originals, it only removes the preview lines. Every path ends by clearing the
    ''' selection and the shared state.
    ''' </summary>
    Public Sub AfterClose() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.AfterClose
        Dim bRet As Boolean
        Dim i As Integer
        Dim swModDoc As SolidWorks.Interop.sldworks.ModelDoc2
        Dim swDrawingDoc As SolidWorks.Interop.sldworks.DrawingDoc
        Dim swSelMgr As SolidWorks.Interop.sldworks.SelectionMgr
        Dim oDrawingView As SolidWorks.Interop.sldworks.View
        swModDoc = iSwApp.ActiveDoc
        swDrawingDoc = swModDoc
        ' oDrawingView stays Nothing when no settings were built, which leads to the empty cancel
        ' branch below.
        If Not moPMPSettings Is Nothing Then oDrawingView = moPMPSettings.moDrawingView
        ' CommandInProgress stays set around the whole batch of API changes and is cleared before
        ' DeleteObjects.
        iSwApp.CommandInProgress = True
        If mbOKbeforeClose Then 'Bruchkantenansicht erstellen
            If moPMPSettings.mbBreakViewHorinzontal Or moPMPSettings.mbBreakViewVertical Then
                If mbSettingsChanged Then
                    BreakView(moPMPSettings)
                End If
            End If
        ElseIf oDrawingView Is Nothing Then
            ' Cancelled before a view was taken or previewed: there is nothing to give back.
        ElseIf Not mtblOriginalBreakViews Is Nothing Then 'Bruchkante löschen
            Dim dblViewPosition(1) As Double
            Dim dblViewBoundraries(3) As Double
            ' Position and outline are read before the preview lines are deleted and are passed to
            ' each PrepareBreakView call that re-creates original lines.
            dblViewPosition = oDrawingView.Position
            dblViewBoundraries = oDrawingView.GetOutline
            ' MoveSheet(True) shifts the sheet before the edits; the later MoveSheet call with
            ' FirstMove False shifts it back.
            MoveSheet(True, swDrawingDoc)
            bRet = BroVAst_Bruchkantenansicht1.DeleteBreakLines(swDrawingDoc, oDrawingView, 2, iSwApp)

            Dim tblOriginalBreakViewsW As DataTable
            Dim tblOriginalBreakViewsH As DataTable
            Dim dblGapOriginal As Double

            ' The saved lines are split on copies: the W table keeps the rows whose Orientation is
            ' not 1, and the H table keeps those whose Orientation is not 2.
            tblOriginalBreakViewsW = DeleteBreakLinesFromTable(mtblOriginalBreakViews, 0)
            tblOriginalBreakViewsH = DeleteBreakLinesFromTable(mtblOriginalBreakViews, 1)
            ' Empty tables are skipped; the trailing True is the same flag that BreakView passes
            ' when it re-adds saved originals.
            If Not tblOriginalBreakViewsH Is Nothing Then
                If tblOriginalBreakViewsH.Rows.Count > 0 Then
                    BroVAst_Bruchkantenansicht1.PrepareBreakView(BroVAst_Bruchkantenansicht1.mByteAlignment, swDrawingDoc, moPMPSettings, moPMPage, iSwApp, tblOriginalBreakViewsH, dblViewPosition, dblViewBoundraries, True)
                End If
            End If
            If Not tblOriginalBreakViewsW Is Nothing Then
                If tblOriginalBreakViewsW.Rows.Count > 0 Then
                    BroVAst_Bruchkantenansicht1.PrepareBreakView(BroVAst_Bruchkantenansicht1.mByteAlignment, swDrawingDoc, moPMPSettings, moPMPage, iSwApp, tblOriginalBreakViewsW, dblViewPosition, dblViewBoundraries, True)
                End If
            End If
            dblGapOriginal = mdblOriginalBreakLineGap
            ' A zero gap is replaced by 1e-9, so zero is never written to BreakLineGap; BreakView
            ' applies the same rule.
            If dblGapOriginal = 0 Then dblGapOriginal = 0.000000001
            oDrawingView.BreakLineGap = dblGapOriginal
            ' DrawingDoc.BreakView works on the selected view, so the view is selected alone
            ' first; a view that is already broken is left as it is.
            bRet = swModDoc.Extension.SelectByID2(oDrawingView.Name, "DRAWINGVIEW", 0, 0, 0, False, 8, Nothing, 0)
            If Not oDrawingView.IsBroken Then
                swDrawingDoc.BreakView()
            End If
            MoveSheet(, swDrawingDoc)
        ElseIf BroVAst_Bruchkantenansicht1.mbRefresh Then
            MoveSheet(True, swDrawingDoc)
            bRet = BroVAst_Bruchkantenansicht1.DeleteBreakLines(swDrawingDoc, oDrawingView, 2, iSwApp)
            MoveSheet(, swDrawingDoc)

        End If
        swModDoc = iSwApp.ActiveDoc
        swSelMgr = swModDoc.SelectionManager
        ' Counting down from the last index keeps the lower indices valid while items are
        ' deselected.
        For i = swSelMgr.GetSelectedObjectCount2(-1) To 1 Step -1
            swSelMgr.DeSelect2(i, -1)
        Next
        iSwApp.CommandInProgress = False
        ' DeleteObjects also clears sLastViewName, so the next page session never reuses this
        ' session's investigation.
        DeleteObjects()
    End Sub

    ''' <summary>
    ''' The first activation has no group references yet, so earlier check states are restored only
    ''' on later activations. This method relies on init2 having supplied moControls.
    ''' </summary>
    Public Sub AfterActivation() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.AfterActivation
        ' Activation starts from a clean state: only later control changes mark the settings as
        ' changed.
        mbSettingsChanged = False
        If mbPMPAlreadyActivated Then
            PMPGroupVertical.Checked = mbGroupCheckedVert
            PMPGroupHorizontal.Checked = mbGroupCheckedHor
        End If

        ' The control fields are rebound from moControls on every activation, after the check
        ' states above were applied through the previous activation's references.
        PMPSliderViewFactorVert = moControls(PMPsliderViewFactorVertID)
        PMPsliderGapVert = moControls(PMPsliderGapVertID)
        PMPSliderViewFactorHor = moControls(PMPsliderViewFactorHorID)
        PMPsliderGapHor = moControls(PMPsliderGapHorID)
        PMPNumberBoxBreakLineGap = moControls(PMPNumberBoxBreakLineGapID)
        PMPCheckboxUseDefaultBreakLineStyle = moControls(PMPCheckboxUseDefaultBreakLineStyleID)
        PMPComboBreakLineStyle = moControls(PMPComboBreakLineStyleID)
        PMPcmdRefresh = moControls(PMPcmdRefreshID)
        PMPgroupSelection = moControls(PMPGroupSelectionID)
        PMPGroupVertical = moControls(PMPGroupVerticalID)
        PMPGroupHorizontal = moControls(PMPGroupHorizontalID)
        PMPGroupOptions = moControls(PMPGroupOptionsID)
        PMPGroupPreview = moControls(PMPGroupPreviewID)

        ' Restores the last saved slider positions and line style; with the default style checkbox
        ' on, the combo shows the default style instead of the last selection.
        With My.Settings
            PMPSliderViewFactorVert.Position = .iSliderViewFactorVert_Position
            PMPsliderGapVert.Position = .iSliderGapVert_Position
            PMPSliderViewFactorHor.Position = .iSliderViewFactorHor_Position
            PMPsliderGapHor.Position = .iSliderGapHor_Position
            PMPCheckboxUseDefaultBreakLineStyle.Checked = .bUseDefaultBreakLineStyle
            If PMPCheckboxUseDefaultBreakLineStyle.Checked Then
                PMPComboBreakLineStyle.CurrentSelection = .shortDefaultBreakLineStyle
            Else
                PMPComboBreakLineStyle.CurrentSelection = .shortComboBreakLineStyle_LastSelection
            End If
        End With


        Dim swdoc As SolidWorks.Interop.sldworks.ModelDoc2
        swdoc = iSwApp.ActiveDoc
        Dim dblBreakLineGap As Double

        ' The document preference is scaled by 1000 into the number box unit, and BreakView
        ' divides by 1000 again; results below 0.1 are shown as 0. Example: 0.005 becomes 5, while
        ' 0.00005 becomes 0.05 and then 0.
        dblBreakLineGap = swdoc.GetUserPreferenceDoubleValue(11) * 1000

        If dblBreakLineGap < 0.1 Then
            dblBreakLineGap = 0
        End If

        PMPNumberBoxBreakLineGap.Value = dblBreakLineGap
        mbPMPAlreadyActivated = True
    End Sub

    Public Sub OnCheckboxCheck(ByVal id As Integer, ByVal status As Boolean) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnCheckboxCheck
        Select Case id
            ' Checking the default style forces the combo to the default style; unchecking leaves
            ' the combo as it is.
            Case PMPCheckboxUseDefaultBreakLineStyleID
                mbSettingsChanged = True
                If PMPCheckboxUseDefaultBreakLineStyle.Checked Then
                    PMPComboBreakLineStyle.CurrentSelection = My.Settings.shortDefaultBreakLineStyle
                End If
        End Select
    End Sub

    Public Sub OnClose(ByVal reason As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnClose
        ' Only OK captures the final settings, and GetSettings is called with bRefresh False so it
        ' also persists them when bSaveLastSettings is on; AfterClose reads both fields.
        If reason = SolidWorks.Interop.swconst.swPropertyManagerPageCloseReasons_e.swPropertyManagerPageClose_Okay Then
            mbOKbeforeClose = True
            moPMPSettings = GetSettings(False, moView)
        Else
            mbOKbeforeClose = False
        End If

    End Sub

    Public Sub OnComboboxEditChanged(ByVal id As Integer, ByVal text As String) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnComboboxEditChanged
    End Sub

    Public Function OnActiveXControlCreated(ByVal id As Integer, ByVal status As Boolean) As Integer Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnActiveXControlCreated
        Return -1
    End Function

#Region "Buttondrücke"
    Public Sub OnButtonPress(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnButtonPress
        Select Case id
            Case PMPcmdRefreshID
                ' mbRefresh records that a preview changed the view, so AfterClose removes the
                ' preview lines on cancel even when no originals were saved.
                BroVAst_Bruchkantenansicht1.mbRefresh = True
                Refresh()
        End Select

    End Sub

    ''' <summary>
    ''' Previews the break with the current control values. The settings are rebuilt only when they
    ''' changed, and they are not persisted; with no view selected, no direction checked or no
    ''' settings, nothing happens.
    ''' </summary>
    Sub Refresh()
        Dim bRet As Boolean

        If Not moView Is Nothing Then

            If mbSettingsChanged Then
                moPMPSettings = Nothing

                moPMPSettings = GetSettings(True, moView)

            End If
            If PMPGroupVertical.Checked Or PMPGroupHorizontal.Checked Then
                If moPMPSettings Is Nothing Then
                Else
                    ' Only the first preview for a view records its original lines and gap.
                    ' OnSubmitSelection resets the flag when another view is chosen, and
                    ' AfterClose restores these lines on cancel.
                    If Not mbOriginalBreakLinesSaved Then
                        mtblOriginalBreakViews = SaveBreakLines(moView)
                        mdblOriginalBreakLineGap = moView.BreakLineGap
                        mbOriginalBreakLinesSaved = True
                    End If

                    BreakView(moPMPSettings)

                    Dim swModDoc As SolidWorks.Interop.sldworks.ModelDoc2
                    Dim swDrawingDoc As SolidWorks.Interop.sldworks.DrawingDoc

                    swModDoc = iSwApp.ActiveDoc
                    swDrawingDoc = swModDoc
                    ' The view is selected again in the document after the break; clearing
                    ' mbSettingsChanged afterwards lets AfterClose skip the recomputation on OK
                    ' when nothing changed since.
                    bRet = swModDoc.Extension.SelectByID2(moView.Name, "DRAWINGVIEW", 0, 0, 0, False, 8, Nothing, 0)
                    mbSettingsChanged = False
                End If
            End If


        End If

    End Sub
#End Region

    Public Sub OnComboboxSelectionChanged(ByVal id As Integer, ByVal item As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnComboboxSelectionChanged
        Select Case id
            Case PMPComboBreakLineStyleID
                mbSettingsChanged = True
                ' Choosing a style by hand turns off the default style checkbox.
                PMPCheckboxUseDefaultBreakLineStyle.Checked = False
        End Select
    End Sub

    Public Sub OnGroupCheck(ByVal id As Integer, ByVal status As Boolean) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnGroupCheck
        Select Case id
            ' Only the two direction groups mark a change here.
            Case PMPGroupVerticalID
                mbSettingsChanged = True
            Case PMPGroupHorizontalID
                mbSettingsChanged = True
        End Select
    End Sub

    Public Sub OnGroupExpand(ByVal id As Integer, ByVal status As Boolean) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnGroupExpand
    End Sub

    Public Function OnHelp() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnHelp
        ShowHelp(iSwApp)
        Return True
    End Function

    ''' <summary>
    ''' Refresh runs and no value is assigned, so the function returns False.
    ''' </summary>
    Public Function OnPreview() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPreview
        Refresh()
    End Function

    ''' <summary>
    ''' Accepts only a drawing view in the break selection box, and returns False for other boxes,
    ''' other selection types, Nothing and detail views. An accepted view becomes moView, its break
    ''' directions are preselected from its unbroken size, and mbSettingsChanged is set so the next
    ''' preview or OK recomputes.
    ''' </summary>
    Public Function OnSubmitSelection(ByVal Id As Integer, ByVal Selection As Object, ByVal SelType As Integer, ByRef ItemText As String) As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSubmitSelection
        Select Case Id
            Case PMPBreakSelectionID
                Dim swModDoc As SolidWorks.Interop.sldworks.ModelDoc2
                Dim swSelMgr As SolidWorks.Interop.sldworks.SelectionMgr
                Dim swDrawingDoc As SolidWorks.Interop.sldworks.DrawingDoc
                swDrawingDoc = iSwApp.ActiveDoc
                swModDoc = swDrawingDoc
                swSelMgr = swModDoc.SelectionManager
                Dim i As Integer
                Dim dblWidthOfView, dblHeightOfView, dblWidthOfSheet, dblHeightOfSheet As Double
                Dim lViewSheet As Long
                Dim bChangeViewToResolved As Boolean
                Dim bRet As Boolean
                Dim dblViewOutline() As Double

                Select Case SelType
                    Case SolidWorks.Interop.swconst.swSelectType_e.swSelVIEWS
                        Dim swSheet As SolidWorks.Interop.sldworks.Sheet
                        Dim swView As SolidWorks.Interop.sldworks.View
                        If Not Selection Is Nothing Then
                            swView = Selection
                            moView = swView
                            If mbPMPAlreadyActivated Then
                                ' Settings are read only after activation, when GetSettings finds
                                ' its control fields bound.
                                moPMPSettings = GetSettings(True, swView)
                            End If
                        Else
                            Return False
                        End If

                        Select Case swView.Type
                            Case SolidWorks.Interop.swconst.swDrawingViewTypes_e.swDrawingDetailView
                                Return False
                            Case Else
                                ' A view picked before the page is active is remembered by name in
                                ' the settings, and the document selection is cleared from the
                                ' highest index down.
                                If Not mbPMPAlreadyActivated Then
                                    My.Settings.sViewSelectedBeforePMPAlreadyActivated = swView.GetName2
                                    My.Settings.Save()
                                    For i = swSelMgr.GetSelectedObjectCount2(-1) To 1 Step -1
                                        swSelMgr.DeSelect2(i, -1)
                                    Next
                                End If

                                ' When the model is investigated, a lightweight view must be
                                ' resolved. If the dialog's answer is anything other than OK, the
                                ' selection is rejected and the stored name is cleared. When the
                                ' dialog is not shown, the answer stored last time decides.
                                If My.Settings.bInvestigateModelInsteadOfDrawingView Then
                                    If swView.IsLightweight Then
                                        If My.Settings.bChangeViewToResolvedModeShowDialog Then
                                            Dim frmInstance As New frmChangeViewToResolved
                                            frmInstance.ShowDialog()
                                            If frmInstance.DialogResult = Windows.Forms.DialogResult.OK Then
                                                bChangeViewToResolved = True
                                            ElseIf frmInstance.DialogResult = Windows.Forms.DialogResult.Cancel Then
                                                bChangeViewToResolved = False
                                            Else
                                                bChangeViewToResolved = False
                                            End If
                                            My.Settings.bChangeViewToResolvedMode = bChangeViewToResolved

                                            If frmInstance.chkDontShowAgain.Checked Then
                                                My.Settings.bChangeViewToResolvedModeShowDialog = False
                                            End If
                                            My.Settings.Save()
                                            frmInstance = Nothing
                                        Else
                                            bChangeViewToResolved = My.Settings.bChangeViewToResolvedMode
                                        End If
                                        If bChangeViewToResolved Then
                                            swView.SetLightweightToResolved()
                                            OnSubmitSelection = True
                                        Else
                                            OnSubmitSelection = False
                                            My.Settings.sViewSelectedBeforePMPAlreadyActivated = ""
                                            My.Settings.Save()
                                            For i = swSelMgr.GetSelectedObjectCount2(-1) To 1 Step -1
                                                swSelMgr.DeSelect2(i, -1)
                                            Next
                                            Exit Function
                                        End If
                                    End If
                                End If

                                ' The outline is measured with the view unbroken: the view is
                                ' selected, the sheet shifted and the view unbroken; then the
                                ' outline is read, the view selected and broken again, and the
                                ' sheet shifted back. The outline elements are xmin, ymin, xmax
                                ' and ymax.
                                ReDim dblViewOutline(3)
                                bRet = swModDoc.Extension.SelectByID2(swView.Name, "DRAWINGVIEW", 0, 0, 0, False, 8, Nothing, 1)
                                MoveSheet(True, swDrawingDoc)
                                swDrawingDoc.UnBreakView()
                                dblViewOutline = swView.GetOutline
                                bRet = swModDoc.Extension.SelectByID2(swView.Name, "DRAWINGVIEW", 0, 0, 0, False, 8, Nothing, 1)
                                swDrawingDoc.BreakView()
                                MoveSheet(, swDrawingDoc)
                                dblWidthOfView = dblViewOutline(2) - dblViewOutline(0)
                                dblHeightOfView = dblViewOutline(3) - dblViewOutline(1)
                                swSheet = swView.Sheet
                                ' GetSize returns the sheet width and height through its ByRef
                                ' arguments.
                                lViewSheet = swSheet.GetSize(dblWidthOfSheet, dblHeightOfSheet)

                                ' These locals shadow the fields of the same names, so the fields
                                ' bound in AfterActivation are not changed here.
                                Dim PMPGroupVertical, PMPGroupHorizontal As SolidWorks.Interop.sldworks.PropertyManagerPageGroup

                                PMPGroupVertical = moControls(PMPGroupVerticalID)
                                PMPGroupHorizontal = moControls(PMPGroupHorizontalID)
                                ' The ratio setting is converted to Integer with rounding to even,
                                ' so for example 2.5 becomes 2.
                                Dim iViewRatio As Integer = My.Settings.dblViewRatio

                                Try
                                    ' A tall view (width/height ≤ 1/ratio) gets only the
                                    ' horizontal group, a wide one (≥ ratio) only the vertical
                                    ' group, and anything in between gets neither. Example with
                                    ' ratio 3: 300×50 gives 6 ≥ 3, so vertical; 50×300 gives 0.17
                                    ' ≤ 0.33, so horizontal; 100×60 gives 1.67, so none.
                                    If (dblWidthOfView / dblHeightOfView) <= (1 / iViewRatio) Then
                                        mbGroupCheckedVert = False
                                        mbGroupCheckedHor = True
                                    ElseIf (dblWidthOfView / dblHeightOfView) >= iViewRatio Then
                                        mbGroupCheckedVert = True
                                        mbGroupCheckedHor = False
                                    Else
                                        mbGroupCheckedVert = False
                                        mbGroupCheckedHor = False
                                    End If

                                    Dim dblSheetFactor As Double = My.Settings.dblRatioViewOnSheet
                                    ' A view larger than the sheet factor in both width and height
                                    ' gets both groups, whatever its shape. Example with factor
                                    ' 0.8 on a 0.42×0.297 sheet: a 0.4×0.25 view exceeds 0.336 and
                                    ' 0.2376, so both groups are checked.
                                    If ((dblWidthOfView > (dblSheetFactor * dblWidthOfSheet)) And (dblHeightOfView > (dblSheetFactor * dblHeightOfSheet))) Then
                                        mbGroupCheckedVert = True
                                        mbGroupCheckedHor = True
                                    End If

                                Catch ex As Exception

                                End Try
                                ' Before activation the flags are only stored.
                                If mbPMPAlreadyActivated Then
                                    PMPGroupVertical.Checked = mbGroupCheckedVert
                                    PMPGroupHorizontal.Checked = mbGroupCheckedHor

                                End If

                                ' Reselecting the last broken view reuses its investigation. For
                                ' any other view, the saved originals are dropped, so that the
                                ' next preview saves this view's own, and it has no preview yet.
                                If swView.Name = My.Settings.sLastViewName Then
                                    mbInvestigated = True
                                    mbThisViewInvestigated = True
                                Else
                                    mbInvestigated = False
                                    mbThisViewInvestigated = False
                                    mtblOriginalBreakViews = Nothing
                                    mbOriginalBreakLinesSaved = False
                                    BroVAst_Bruchkantenansicht1.mbRefresh = False
                                End If
                                moView = swView

                                bRet = moPMPageBreak.SetMessage3(My.Resources.LanguageRes.PMPBreak_InfoMessageDuringSelection_Text, 4, 0, My.Resources.LanguageRes.PMPBreak_InfoMessage_Title)
                                mbSettingsChanged = True
                                Return True
                        End Select
                    Case Else
                        Return False
                End Select

            Case Else
        End Select
    End Function

    Public Function OnTabClicked(ByVal Id As Integer) As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnTabClicked
    End Function

#Region "Textbox-Handlers"

    Public Function OnKeystroke(ByVal Wparam As Integer, ByVal Message As Integer, ByVal Lparam As Integer, ByVal Id As Integer) As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnKeystroke
    End Function

#End Region

    ''' <summary>
    ''' Any listbox change marks the settings as changed and forgets that a preview was shown.
    ''' </summary>
    Public Sub OnListboxSelectionChanged(ByVal id As Integer, ByVal item As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnListboxSelectionChanged
        mbSettingsChanged = True
        BroVAst_Bruchkantenansicht1.mbRefresh = False

    End Sub

    Public Function OnNextPage() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnNextPage
        Return True
    End Function

    Public Sub OnNumberboxChanged(ByVal id As Integer, ByVal val As Double) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnNumberboxChanged
        Select Case id
            Case PMPNumberBoxBreakLineGapID
                ' A negative gap is reset to 0 on the control, and the change is still marked.
                If val < 0 Then
                    PMPNumberBoxBreakLineGap.Value = 0
                End If
                mbSettingsChanged = True
        End Select
    End Sub

    Public Sub OnOptionCheck(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnOptionCheck
    End Sub

    Public Function OnPreviousPage() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPreviousPage
        Return True
    End Function

    Public Sub OnSelectionboxCalloutCreated(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxCalloutCreated
    End Sub

    Public Sub OnSelectionboxCalloutDestroyed(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxCalloutDestroyed
    End Sub

    Public Sub OnSelectionboxFocusChanged(ByVal Id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxFocusChanged
    End Sub

    Public Sub OnSelectionboxListChanged(ByVal id As Integer, ByVal item As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxListChanged
        ' When the break selection box reports item 0, the view is dropped: both direction groups
        ' are unchecked, and the page shows its initial info message instead of the one set by
        ' OnSubmitSelection.
        If id = PMPBreakSelectionID Then
            If item = 0 Then
                Dim PMPGroupVertical, PMPGroupHorizontal As SolidWorks.Interop.sldworks.PropertyManagerPageGroup

                PMPGroupVertical = moControls(PMPGroupVerticalID)
                PMPGroupVertical.Checked = False
                PMPGroupHorizontal = moControls(PMPGroupHorizontalID)
                PMPGroupHorizontal.Checked = False
                moView = Nothing
                Dim bRet As Boolean
                bRet = moPMPageBreak.SetMessage3(My.Resources.LanguageRes.PMPBreak_InfoMessage_Text, 4, 0, My.Resources.LanguageRes.PMPBreak_InfoMessage_Title)
            End If
        End If
    End Sub

    Public Sub OnTextboxChanged(ByVal id As Integer, ByVal text As String) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnTextboxChanged
    End Sub

#Region "Standard-N/A-Funktionen"

    Public Sub OnPopupMenuItem(ByVal Id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPopupMenuItem
    End Sub

    Public Sub OnPopupMenuItemUpdate(ByVal Id As Integer, ByRef retval As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPopupMenuItemUpdate
    End Sub

    Public Sub OnSliderPositionChanged(ByVal Id As Integer, ByVal Value As Double) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSliderPositionChanged
        ' Each of the four sliders marks a change both while it moves and when tracking ends.
        Select Case Id
            Case PMPsliderViewFactorVertID
                mbSettingsChanged = True
            Case PMPsliderGapVertID
                mbSettingsChanged = True
            Case PMPsliderViewFactorHorID
                mbSettingsChanged = True
            Case PMPsliderGapHorID
                mbSettingsChanged = True
        End Select
    End Sub


    Public Sub OnSliderTrackingCompleted(ByVal Id As Integer, ByVal Value As Double) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSliderTrackingCompleted
        Select Case Id
            Case PMPsliderViewFactorVertID
                mbSettingsChanged = True
            Case PMPsliderGapVertID
                mbSettingsChanged = True
            Case PMPsliderViewFactorHorID
                mbSettingsChanged = True
            Case PMPsliderGapHorID
                mbSettingsChanged = True
        End Select
    End Sub

    Public Sub OnUndo() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnUndo
    End Sub

    Public Sub OnWhatsNew() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnWhatsNew
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Builds a PMPSettings from the bound controls, so AfterActivation must have run first. The
    ''' gap sliders are halved (position 10 gives 5), while the raw positions are saved, so
    ''' AfterActivation restores the same slider positions.
    ''' </summary>
    Public Function GetSettings(ByVal bRefresh As Boolean, ByRef oView As SolidWorks.Interop.sldworks.View) As PMPSettings
        Dim iSelect As Integer
        Dim swSelMgr As SolidWorks.Interop.sldworks.SelectionMgr

        GetSettings = New PMPSettings
        Dim swDoc As SolidWorks.Interop.sldworks.ModelDoc2
        swDoc = iSwApp.ActiveDoc
        PMPBreakSelection = moControls(PMPBreakSelectionID)
        If PMPBreakSelection.ItemCount = 1 Then
            swSelMgr = swDoc.SelectionManager
            iSelect = swSelMgr.GetSelectedObjectType3(1, -1)
        End If

        GetSettings.init(moView, PMPSliderViewFactorVert.Position,
                         PMPSliderViewFactorHor.Position,
                         PMPsliderGapVert.Position / 2, PMPsliderGapHor.Position / 2,
                         PMPGroupVertical.Checked, PMPGroupHorizontal.Checked,
                         PMPNumberBoxBreakLineGap.Value,
                         PMPCheckboxUseDefaultBreakLineStyle.Checked, PMPComboBreakLineStyle.CurrentSelection)

        ' Only a closing call (bRefresh False) persists the values, and only when
        ' bSaveLastSettings is on; previews never change the saved settings.
        If Not bRefresh Then
            If My.Settings.bSaveLastSettings Then
                With My.Settings
                    .iSliderGapVert_Position = PMPsliderGapVert.Position
                    .iSliderGapHor_Position = PMPsliderGapHor.Position
                    .iSliderViewFactorVert_Position = PMPSliderViewFactorVert.Position
                    .iSliderViewFactorHor_Position = PMPSliderViewFactorHor.Position
                    .bUseDefaultBreakLineStyle = PMPCheckboxUseDefaultBreakLineStyle.Checked
                    .shortComboBreakLineStyle_LastSelection = PMPComboBreakLineStyle.CurrentSelection
                    .Save()
                End With
            End If
        End If
    End Function

    ''' <summary>
    ''' Bruchkantenansicht erstellen
    ''' </summary>
    ''' <param name="oSettings">Einstellungen des Benutzers</param>
    Public Sub BreakView(ByVal oSettings As PMPSettings)
        ' Deletes the view's break lines, gathers its points, computes the new lines for each
        ' direction and places them, then sets the gap and breaks the view. mByteAlignment holds
        ' the direction: 0 for horizontal, 1 for vertical and 2 for both; with neither checked it
        ' keeps its previous value.
        Dim dblGap As Double
        Dim bRet As Boolean
        Dim swDrawingDoc As SolidWorks.Interop.sldworks.DrawingDoc
        Dim swModDoc As SolidWorks.Interop.sldworks.ModelDoc2
        Dim swDrawingView As SolidWorks.Interop.sldworks.View = Nothing
        Dim tblOriginalBreakViews As DataTable
        Dim tblOriginalBreakViewsW As DataTable
        Dim tblOriginalBreakViewsH As DataTable

        iSwApp.CommandInProgress = True

        swModDoc = iSwApp.ActiveDoc
        swDrawingDoc = swModDoc
        swDrawingView = oSettings.moDrawingView
        ' Recording the view name lets OnSubmitSelection recognise this view when it is selected
        ' again and reuse its points.
        My.Settings.sLastViewName = swDrawingView.Name
        BroVAst_Bruchkantenansicht1.mbFirstReDimCall = True

        If My.Settings.bShowProgressBar Then
            bRet = iSwApp.GetUserProgressBar(moProgressBar)
            bRet = moProgressBar.UpdateTitle("")
        End If
        ' Horizontal takes precedence over vertical, and both together give 2.
        If oSettings.mbBreakViewHorinzontal Then
            BroVAst_Bruchkantenansicht1.mByteAlignment = 0
        ElseIf oSettings.mbBreakViewVertical Then
            BroVAst_Bruchkantenansicht1.mByteAlignment = 1
        End If

        If oSettings.mbBreakViewHorinzontal And oSettings.mbBreakViewVertical Then
            BroVAst_Bruchkantenansicht1.mByteAlignment = 2
        End If

        tblOriginalBreakViewsW = New DataTable
        tblOriginalBreakViewsH = New DataTable


        ' For a single direction, the saved originals of that direction (rows with Orientation =
        ' alignment + 1) are dropped and the rest are re-created below; for 2 the function returns
        ' Nothing, so no originals remain.
        tblOriginalBreakViews = DeleteBreakLinesFromTable(Me.mtblOriginalBreakViews, BroVAst_Bruchkantenansicht1.mByteAlignment)


        MoveSheet(True, swDrawingDoc)
        bRet = BroVAst_Bruchkantenansicht1.DeleteBreakLines(swDrawingDoc, swDrawingView, 2, iSwApp)
        ' A failed deletion only shows a message, and the method continues.
        If bRet = False Then
            MsgBox("Es ist ein Fehler aufgetreten. Bitte versuchen Sie es erneut.")
        End If

        ' In view mode the investigation flag is always reset, so only mbThisViewInvestigated
        ' decides whether the view geometry is read again.
        If Not My.Settings.bInvestigateModelInsteadOfDrawingView Then
            mbInvestigated = False
        End If


        If mbInvestigated = False Then
            If swDrawingView Is Nothing Then
                Exit Sub
            End If
            If My.Settings.bInvestigateModelInsteadOfDrawingView Then
                ' The view is unbroken before the model is investigated.
                swDrawingDoc.UnBreakView()
                maAllCurveParams = New Double(0, 0) {}
                BroVAst_ModelAnalysis.InvestigateModel(iSwApp, maAllCurveParams, oSettings)
                BroVAst_ModelAnalysis.EdgeAnalysis(maAllCurveParams, BroVAst_Bruchkantenansicht1.mlDataset)
                ' The model points are brought into the view, into the same X/Y table that
                ' GetPointsFromView fills, and kept for the next computation of this view.
                Dim oMath As SolidWorks.Interop.sldworks.MathUtility = iSwApp.GetMathUtility()
                Dim oViewPoint As SolidWorks.Interop.sldworks.MathPoint
                tblViewCoordinates = New DataTable
                tblViewCoordinates.Columns.Add("X", GetType(Double))
                tblViewCoordinates.Columns.Add("Y", GetType(Double))
                For lPoint As Long = 0 To BroVAst_Bruchkantenansicht1.mlDataset - 1
                    oViewPoint = BroVAst_Tansformation.ModelToViewTranformation(iSwApp, swDrawingView, oMath.CreatePoint(New Double() {BroVAst_Bruchkantenansicht1.madblPoints(0, lPoint), BroVAst_Bruchkantenansicht1.madblPoints(1, lPoint), BroVAst_Bruchkantenansicht1.madblPoints(2, lPoint)}), False)
                    tblViewCoordinates.Rows.Add(oViewPoint.ArrayData(0), oViewPoint.ArrayData(1))
                Next
                mbInvestigated = True
            Else
                maAllCurveParams = Nothing
                BroVAst_Bruchkantenansicht1.madblBreakViewPositions = Nothing
                ' View geometry is read only once per view. When it was read before,
                ' tblViewCoordinates still holds its points.
                If Not mbThisViewInvestigated Then
                    BroVAst_Bruchkantenansicht1.maPointsInView = Nothing
                    ' GetPointsFromView also sets mlDataset to the number of points through its
                    ' ByRef argument.
                    tblViewCoordinates = GetPointsFromView(swDrawingView, BroVAst_Bruchkantenansicht1.maPointsInView, BroVAst_Bruchkantenansicht1.mlDataset, swDrawingDoc)
                    mbInvestigated = False
                End If
            End If
        End If

        Dim tblBreakViewsH As New DataTable
        Dim tblBreakViewsW As New DataTable
        Dim tblBreakViews As New DataTable

        Dim dblViewPosition2(1), dblViewBoundraries2(3) As Double

        ' Position and outline are taken after the old lines were deleted and are passed to every
        ' PrepareBreakView call below.
        dblViewPosition2 = swDrawingView.Position
        dblViewBoundraries2 = swDrawingView.GetOutline

        'Erstellung der Dateninhalte für BreakView

        If BroVAst_Bruchkantenansicht1.mByteAlignment <> 3 Then
            ' For both directions, the lines are deleted again and the model rebuilt. The vertical
            ' table (alignment 1) and the horizontal table (alignment 0) are then computed from
            ' the same points and placed horizontal first, which leaves mByteAlignment at 1.
            If BroVAst_Bruchkantenansicht1.mByteAlignment = 2 Then

                bRet = BroVAst_Bruchkantenansicht1.DeleteBreakLines(swDrawingDoc, swDrawingView, 2, iSwApp)
                bRet = swModDoc.EditRebuild3()

                BroVAst_Bruchkantenansicht1.mByteAlignment = 1
                tblBreakViewsW = BroVAst_Calculation.calcBreakView(iSwApp, BroVAst_Bruchkantenansicht1.mByteAlignment, oSettings, BroVAst_Bruchkantenansicht1.madblBreakViewPositions, tblViewCoordinates)

                BroVAst_Bruchkantenansicht1.mByteAlignment = 0
                tblBreakViewsH = BroVAst_Calculation.calcBreakView(iSwApp, BroVAst_Bruchkantenansicht1.mByteAlignment, oSettings, BroVAst_Bruchkantenansicht1.madblBreakViewPositions, tblViewCoordinates)

                BroVAst_Bruchkantenansicht1.mByteAlignment = 0

                BroVAst_Bruchkantenansicht1.PrepareBreakView(BroVAst_Bruchkantenansicht1.mByteAlignment, swDrawingDoc, oSettings, moPMPage, iSwApp, tblBreakViewsH, dblViewPosition2, dblViewBoundraries2)
                BroVAst_Bruchkantenansicht1.mByteAlignment = 1
                BroVAst_Bruchkantenansicht1.PrepareBreakView(BroVAst_Bruchkantenansicht1.mByteAlignment, swDrawingDoc, oSettings, moPMPage, iSwApp, tblBreakViewsW, dblViewPosition2, dblViewBoundraries2)
            Else
                ' For one direction, its lines are computed and placed, and then the saved
                ' originals of the other direction are re-created with the trailing True flag.
                tblBreakViews = BroVAst_Calculation.calcBreakView(iSwApp, BroVAst_Bruchkantenansicht1.mByteAlignment, oSettings, BroVAst_Bruchkantenansicht1.madblBreakViewPositions, tblViewCoordinates)
                BroVAst_Bruchkantenansicht1.PrepareBreakView(BroVAst_Bruchkantenansicht1.mByteAlignment, swDrawingDoc, oSettings, moPMPage, iSwApp, tblBreakViews, dblViewPosition2, dblViewBoundraries2)
                If Not tblOriginalBreakViews Is Nothing Then
                    BroVAst_Bruchkantenansicht1.PrepareBreakView(BroVAst_Bruchkantenansicht1.mByteAlignment, swDrawingDoc, oSettings, moPMPage, iSwApp, tblOriginalBreakViews, dblViewPosition2, dblViewBoundraries2, True)
                End If
            End If
        End If
        ' The number box value is divided by 1000, undoing the scaling in AfterActivation; for
        ' example 5 gives 0.005. Zero becomes 1e-9, so zero is never written.
        dblGap = oSettings.mdblBreakLineGap / 1000
        If dblGap = 0 Then dblGap = 0.000000001
        swDrawingView.BreakLineGap = dblGap
        bRet = swModDoc.Extension.SelectByID2(swDrawingView.Name, "DRAWINGVIEW", 0, 0, 0, False, 8, Nothing, 0)

        If Not swDrawingView.IsBroken Then
            swDrawingDoc.BreakView()

        End If
        ' Focus returns to the selection box with its first item current, and the document is
        ' rebuilt before the sheet is shifted back.
        bRet = PMPBreakSelection.GetSelectionFocus
        PMPBreakSelection.CurrentSelection = 0
        bRet = swModDoc.EditRebuild3()
        MoveSheet(, swDrawingDoc)

        iSwApp.CommandInProgress = False


    End Sub

    ''' <summary>
    ''' Pans the active view by 2 in X before an edit (FirstMove True) and by −2 after it, only when
    ''' bMoveSheetOnWork is on; every caller pairs the two calls. oDrawingDoc must be passed even
    ''' though it is optional, because ActiveView is read before the setting is checked.
    ''' </summary>
    Sub MoveSheet(Optional ByVal FirstMove As Boolean = False, Optional ByVal oDrawingDoc As SolidWorks.Interop.sldworks.DrawingDoc = Nothing)
        Dim bMoveSheet As Boolean = My.Settings.bMoveSheetOnWork
        Dim oActiveView As SolidWorks.Interop.sldworks.ModelView
        oActiveView = oDrawingDoc.ActiveView

        If bMoveSheet Then
            If FirstMove Then
                oActiveView.TranslateBy(2, 0)
            Else
                oActiveView.TranslateBy(-2, 0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns one row for each break line of the view, with its two positions, style and
    ''' orientation, or Nothing when the view has no break lines. AcceptChanges leaves every row in
    ''' the unchanged state.
    ''' </summary>
    Function SaveBreakLines(ByVal View As SolidWorks.Interop.sldworks.View) As DataTable
        Dim i As Integer
        Dim objectsBreakLine() As Object
        Dim BreakLine As SolidWorks.Interop.sldworks.BreakLine
        Dim UBreakLine As Integer
        Dim tblOrigSaved As New DataTable

        Dim dblOrigSavedRowDataStart As New DataColumn("Startposition", GetType(Double))
        Dim dblOrigSavedRowDataEnd As New DataColumn("Endposition", GetType(Double))
        Dim iOrigSavedRowStyle As New DataColumn("Style", GetType(Integer))
        Dim iOrigSavedRowOrientation As New DataColumn("Orientation", GetType(Integer))

        Dim dblBreakLinePosition(3) As Double
        Dim drSaveOriginalViews As DataRow

        objectsBreakLine = View.GetBreakLines
        If Not objectsBreakLine Is Nothing Then
            UBreakLine = UBound(objectsBreakLine)


            tblOrigSaved.Columns.Add(dblOrigSavedRowDataStart)
            tblOrigSaved.Columns.Add(dblOrigSavedRowDataEnd)
            tblOrigSaved.Columns.Add(iOrigSavedRowStyle)
            tblOrigSaved.Columns.Add(iOrigSavedRowOrientation)

            drSaveOriginalViews = tblOrigSaved.NewRow

            For i = 0 To UBreakLine
                BreakLine = objectsBreakLine(i)
                drSaveOriginalViews = tblOrigSaved.NewRow
                drSaveOriginalViews("Startposition") = BreakLine.GetPosition(0)
                drSaveOriginalViews("Endposition") = BreakLine.GetPosition(1)
                drSaveOriginalViews("Style") = BreakLine.Style
                drSaveOriginalViews("Orientation") = BreakLine.Orientation
                tblOrigSaved.Rows.Add(drSaveOriginalViews)

            Next
            tblOrigSaved.AcceptChanges()
            Return tblOrigSaved
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns a copy of the table without the rows whose Orientation (column 3) equals
    ''' iOrientationToDelete + 1; for example, 0 removes the Orientation 1 rows. The stored table is
    ''' never changed. Values above 1 give Nothing, and a Nothing table gives an empty table without
    ''' rows.
    ''' </summary>
    Function DeleteBreakLinesFromTable(ByVal tblOriginalBreakViews As DataTable, ByVal iOrientationToDelete As Integer) As DataTable
        If iOrientationToDelete <= 1 Then
            Dim tblOriginalBreakViewsWH As New DataTable
            Dim iRowCount, iRow As Integer
            Dim drRow As DataRow
            If Not tblOriginalBreakViews Is Nothing Then
                tblOriginalBreakViewsWH = tblOriginalBreakViews.Copy
            End If

            If Not tblOriginalBreakViewsWH Is Nothing Then
                iRowCount = tblOriginalBreakViewsWH.Rows.Count - 1
                ' Rows are visited from last to first, so removing one never shifts a row that is
                ' still to be visited.
                For iRow = 0 To iRowCount
                    drRow = tblOriginalBreakViewsWH.Rows(iRowCount - iRow)
                    If drRow(3) = iOrientationToDelete + 1 Then
                        tblOriginalBreakViewsWH.Rows.Remove(drRow)
                    End If
                Next
                Return tblOriginalBreakViewsWH
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' Resets all per-session state after the page closes: settings, view, point arrays in
    ''' BroVAst_Bruchkantenansicht1, saved originals and flags. Clearing sLastViewName means the
    ''' next session treats every view as new, and assigning Nothing to the Boolean flags sets them
    ''' to False.
    ''' </summary>
    Sub DeleteObjects()
        If Not moPMPSettings Is Nothing Then moPMPSettings.moDrawingView = Nothing
        moPMPSettings = Nothing
        moView = Nothing
        maAllCurveParams = Nothing

        My.Settings.sLastViewName = ""
        My.Settings.Save()
        BroVAst_Bruchkantenansicht1.madblBreakViewPositions = Nothing
        BroVAst_Bruchkantenansicht1.maPointsInView = Nothing
        mbInvestigated = False
        mbOriginalBreakLinesSaved = False
        mtblOriginalBreakViews = Nothing
        mbGroupCheckedHor = Nothing
        mbGroupCheckedVert = Nothing

    End Sub

    ''' <summary>
    ''' Collects the X and Y of every point of the view's polylines and curves, multiplied by the
    ''' view scale, and returns them as a table; lDataSet receives the row count. With
    ''' bAnalyzeAllGeometryWithHidden on, the display mode of this view and the tangent edge setting
    ''' of every view are saved, changed for the read, and restored afterwards by view name.
    ''' </summary>
    Public Function GetPointsFromView(ByVal oView As SolidWorks.Interop.sldworks.View, ByVal aPointsInView As Double(,), ByRef lDataSet As Long, ByVal oDrawingDoc As SolidWorks.Interop.sldworks.DrawingDoc) As DataTable
        Dim aPolyLinesAndCurves() As Double = Nothing
        Dim aViewTangentEdges(,) As String
        Dim bAnalyzeWithHidden, bDisplayEdgesInShadedMode, bFacettedHlrDisplay, bRet, bUseParentDisplayMode As Boolean
        Dim dblScale As Double
        Dim iIndex, iDisplayMode, iTangentEdges As Integer
        Dim lPointCount, lObjectIndex, lObjectCount, lArraySize As Long
        Dim lSplineDimension, lSplineCtrlPoints, lSplineKnots, lPoint As Long
        Dim lPointsInViewUBound As Long
        Dim drPoint As DataRow
        Dim oLoopView As SolidWorks.Interop.sldworks.View
        Dim shortCrossHatches As Short
        Dim tblPoints As New DataTable
        Dim colX As New DataColumn("X", GetType(Double))
        Dim colY As New DataColumn("Y", GetType(Double))
        tblPoints.Columns.Add(colX)
        tblPoints.Columns.Add(colY)

        dblScale = oView.ScaleDecimal
        aViewTangentEdges = Nothing
        bAnalyzeWithHidden = My.Settings.bAnalyzeAllGeometryWithHidden
        If bAnalyzeWithHidden Then
            iDisplayMode = oView.GetDisplayMode2
            bUseParentDisplayMode = oView.GetUseParentDisplayMode
            bFacettedHlrDisplay = oView.GetFacettedHlrDisplay
            bDisplayEdgesInShadedMode = oView.GetDisplayEdgesInShadedMode
            iTangentEdges = oView.GetDisplayTangentEdges2
            oLoopView = oDrawingDoc.GetFirstView
            iIndex = 0
            Do While Not oLoopView Is Nothing
                ' ReDim Preserve can only grow the last dimension, so each view is stored as a
                ' column, with its name in row 0 and its tangent edge value in row 1.
                ReDim Preserve aViewTangentEdges(1, iIndex)
                aViewTangentEdges(0, iIndex) = oLoopView.GetName2
                aViewTangentEdges(1, iIndex) = CStr(oLoopView.GetDisplayTangentEdges2)
                oLoopView = oLoopView.GetNextView
                iIndex = iIndex + 1
            Loop
            bRet = oView.SetDisplayMode3(False, 0, False, True)
        End If

        ' The cross-hatch argument is 0 when bCalcCrossHatches is on and 1 otherwise.
        If My.Settings.bCalcCrossHatches Then
            shortCrossHatches = 0
        Else
            shortCrossHatches = 1
        End If

        ' lObjectCount bounds the parse loop below, because the array holds the records back to
        ' back.
        lObjectCount = oView.GetPolyLinesAndCurvesCount(shortCrossHatches, lArraySize)
        aPolyLinesAndCurves = oView.GetPolyLinesAndCurves(shortCrossHatches)

        If bAnalyzeWithHidden Then
            oView.SetDisplayTangentEdges2(iTangentEdges)
            bRet = oView.SetDisplayMode3(bUseParentDisplayMode, iDisplayMode, bFacettedHlrDisplay, bDisplayEdgesInShadedMode)
            oLoopView = oDrawingDoc.GetFirstView
            iIndex = 0
            Do While Not oLoopView Is Nothing
                ' Each view is matched by name against the saved list and gets its own tangent
                ' edge setting back.
                For iIndex = 0 To UBound(aViewTangentEdges, 2)
                    If aViewTangentEdges(0, iIndex) = oLoopView.GetName2 Then
                        oLoopView.SetDisplayTangentEdges2(CInt(aViewTangentEdges(1, iIndex)))
                        Exit For
                    End If
                Next
                oLoopView = oLoopView.GetNextView
                iIndex = iIndex + 1
            Loop
        End If

        lObjectIndex = 0
        ' Each record starts with a type code. The point count sits at a fixed offset (8 for type
        ' 0, 20 for type 1, 25 for type 2) or after the spline data for type 3, and the points
        ' follow as X, Y, Z triples of which Z is dropped. Example: a type 0 record at index 10
        ' with count 2 at index 18 takes X from 19 and 22 and Y from 20 and 23; iIndex becomes 24,
        ' and Next moves it to 25, the start of the next record.
        For iIndex = 0 To UBound(aPolyLinesAndCurves)
            If aPointsInView Is Nothing Then
                lPointsInViewUBound = 0
            Else
                lPointsInViewUBound = UBound(aPointsInView, 2)
            End If

            Select Case aPolyLinesAndCurves(iIndex)
                Case 0
                    lPointCount = CLng(aPolyLinesAndCurves(iIndex + 8))
                    If lPointsInViewUBound <> 0 Then
                        lPointsInViewUBound = lPointsInViewUBound + 1
                    End If
                    For lPoint = 0 To lPointCount - 1
                        drPoint = tblPoints.NewRow
                        ' Coordinates are multiplied by the view scale: with scale 0.5, an X of
                        ' 0.2 gives 0.1.
                        drPoint("X") = aPolyLinesAndCurves(iIndex + 8 + lPoint * 3 + 1) * dblScale
                        drPoint("Y") = aPolyLinesAndCurves(iIndex + 8 + lPoint * 3 + 2) * dblScale
                        tblPoints.Rows.Add(drPoint)
                    Next
                    iIndex = iIndex + lPointCount * 3 + 8
                Case 1
                    lPointCount = CLng(aPolyLinesAndCurves(iIndex + 20))
                    If lPointsInViewUBound <> 0 Then
                        lPointsInViewUBound = lPointsInViewUBound + 1
                    End If
                    For lPoint = 0 To lPointCount - 1
                        drPoint = tblPoints.NewRow
                        drPoint("X") = aPolyLinesAndCurves(iIndex + 20 + lPoint * 3 + 1) * dblScale
                        drPoint("Y") = aPolyLinesAndCurves(iIndex + 20 + lPoint * 3 + 2) * dblScale
                        tblPoints.Rows.Add(drPoint)
                    Next
                    iIndex = iIndex + lPointCount * 3 + 20
                Case 2
                    lPointCount = CLng(aPolyLinesAndCurves(iIndex + 25))
                    If lPointsInViewUBound <> 0 Then
                        lPointsInViewUBound = lPointsInViewUBound + 1
                    End If
                    For lPoint = 0 To lPointCount - 1
                        drPoint = tblPoints.NewRow
                        drPoint("X") = aPolyLinesAndCurves(iIndex + 25 + lPoint * 3 + 1) * dblScale
                        drPoint("Y") = aPolyLinesAndCurves(iIndex + 25 + lPoint * 3 + 2) * dblScale
                        tblPoints.Rows.Add(drPoint)
                    Next
                    iIndex = iIndex + lPointCount * 3 + 25
                Case 3
                    lSplineDimension = CLng(aPolyLinesAndCurves(iIndex + 4))
                    lSplineCtrlPoints = CLng(aPolyLinesAndCurves(iIndex + 5))
                    lSplineKnots = CLng(aPolyLinesAndCurves(iIndex + 6))
                    ' For a spline, the count follows the dimension × control-point values, the
                    ' knots and six more values. Example: dimension 3, 4 control points and 8
                    ' knots give the offset 7 + 12 + 8 + 6 = 33.
                    lPointCount = CLng(aPolyLinesAndCurves(iIndex + 7 + lSplineDimension * lSplineCtrlPoints + lSplineKnots + 6))
                    If lPointsInViewUBound <> 0 Then
                        lPointsInViewUBound = lPointsInViewUBound + 1
                    End If
                    For lPoint = 0 To lPointCount - 1
                        drPoint = tblPoints.NewRow
                        drPoint("X") = aPolyLinesAndCurves(iIndex + (7 + lSplineDimension * lSplineCtrlPoints + lSplineKnots + 6) + lPoint * 3 + 1) * dblScale
                        drPoint("Y") = aPolyLinesAndCurves(iIndex + (7 + lSplineDimension * lSplineCtrlPoints + lSplineKnots + 6) + lPoint * 3 + 2) * dblScale
                        tblPoints.Rows.Add(drPoint)
                    Next
                    iIndex = iIndex + 7 + lSplineDimension * lSplineCtrlPoints + lSplineKnots + 6 + lPointCount * 3
            End Select
            lObjectIndex = lObjectIndex + 1
            ' Parsing stops after lObjectCount records, even if elements remain.
            If lObjectIndex >= lObjectCount Then
                Exit For
            End If
        Next

        BroVAst_Bruchkantenansicht1.maPointsInView = aPointsInView
        ' lDataSet tells the caller how many rows the table has.
        lDataSet = tblPoints.Rows.Count
        Return tblPoints
    End Function

End Class
