''' <summary>
''' Backs the delete-breaks PropertyManager page: it filters what the user may put in the page's
''' selection box and, after the page closes with OK, removes break lines from each chosen drawing
''' view. Init and Init2 store the application, page and selection box, and AfterActivation captures
''' the active document into moModelDoc. OnSubmitSelection admits only drawing views into the box
''' with ID PMPDelBreaksSelectionID, refusing lightweight ones when the
''' bInvestigateModelInsteadOfDrawingView setting is on. OnClose records in mbOKbeforeClose whether
''' the page was confirmed, and AfterClose reads that flag, so OnClose must come before AfterClose,
''' and AfterActivation before both.
''' </summary>
Public Class PMPageHandlerDeleteBreaks
    Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5

    'Member variables
    Dim iSwApp As SolidWorks.Interop.sldworks.SldWorks
    Dim userAddin As SwAddin

    Dim moPMPage As SolidWorks.Interop.sldworks.PropertyManagerPage2
    ''' <summary>
    ''' Set in AfterActivation and read in AfterClose; it stays Nothing until the page has been
    ''' activated once.
    ''' </summary>
    Dim moModelDoc As SolidWorks.Interop.sldworks.ModelDoc2

    ''' <summary>
    ''' Written only by OnClose and read only by AfterClose. Because it starts at False, AfterClose
    ''' deletes nothing unless OnClose has first reported an OK close.
    ''' </summary>
    Private mbOKbeforeClose As Boolean = False

    ''' <summary>
    ''' Stores the host objects for later callbacks; it must run before OnHelp or AfterClose, both
    ''' of which pass iSwApp on.
    ''' </summary>
    Public Function Init(ByVal sw As SolidWorks.Interop.sldworks.SldWorks, ByVal addin As SwAddin, ByRef PMPage As SolidWorks.Interop.sldworks.PropertyManagerPage2) As Integer
        iSwApp = sw
        userAddin = addin
        moPMPage = PMPage
    End Function

    Dim moSelectionBox As SolidWorks.Interop.sldworks.PropertyManagerPageSelectionbox
    ''' <summary>
    ''' Keeps the selection box reference. AfterClose does not read the selection through this
    ''' field; it reads it through the selection manager and mark 16.
    ''' </summary>
    Sub Init2(ByRef oSelectionbox As SolidWorks.Interop.sldworks.PropertyManagerPageSelectionbox)
        moSelectionBox = oSelectionbox
    End Sub

#Region "PMPCallback"


    ''' <summary>
    ''' Deletion happens here, once the page has gone, rather than in OnClose. With the OK flag set,
    ''' it reads every object marked for the selection box and then calls DeleteBreakLines on each
    ''' one in selection order.
    ''' </summary>
    Sub AfterClose() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.AfterClose

        If mbOKbeforeClose Then

            Dim bRet As Boolean

            Dim oDrawingDoc As SolidWorks.Interop.sldworks.DrawingDoc
            ' Implicit conversion from ModelDoc2 to DrawingDoc, which only succeeds for a drawing.
            ' The Delete Breaks menu item is enabled by MenuEntryEnable in SwAddin only while a
            ' drawing is active.
            oDrawingDoc = moModelDoc

            Dim oSelectionMgr As SolidWorks.Interop.sldworks.SelectionMgr
            oSelectionMgr = moModelDoc.SelectionManager

            Dim iSelectionCount As Integer
            ' The mark of the page's selection box. The same value goes to the count and to each
            ' fetch, so both refer to the same set of selected objects.
            Dim iMark As Integer = 16
            Dim i As Integer

            iSelectionCount = oSelectionMgr.GetSelectedObjectCount2(iMark)

            Dim oSelectedView As SolidWorks.Interop.sldworks.View
            ' Bounds 0 To iSelectionCount give count plus one slots. With 3 views selected,
            ' indices 0 to 2 are filled and index 3 stays Nothing; with none selected, the single
            ' slot is never used.
            Dim oViews(0 To iSelectionCount) As SolidWorks.Interop.sldworks.View

            If iSelectionCount = 0 Then
            Else
                ' All views are fetched before any deletion runs, so the deletions work from this
                ' fixed list instead of from indices into the live selection.
                For i = 1 To iSelectionCount
                    ' Selection manager indices start at 1 while the array starts at 0, hence i -
                    ' 1: selection 1 lands in oViews(0).
                    oViews(i - 1) = oSelectionMgr.GetSelectedObject6(i, iMark)
                Next i

                For i = 1 To iSelectionCount
                    oSelectedView = oViews(i - 1)

                    ' Empty slots are skipped, so a Nothing result from the fetch never reaches
                    ' DeleteBreakLines.
                    If oSelectedView Is Nothing Then
                    Else
                        ' Each view is processed on its own, and the loop carries on to the next
                        ' view whatever bRet holds.
                        bRet = BroVAst_Bruchkantenansicht1.DeleteBreakLines(oDrawingDoc, oSelectedView, 2, iSwApp)
                    End If

                Next i

            End If


        End If

    End Sub

    ''' <summary>
    ''' The active document is captured when the page opens. AfterClose therefore acts on that
    ''' document even if another one becomes active before the page closes.
    ''' </summary>
    Sub AfterActivation() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.AfterActivation
        moModelDoc = DirectCast(iSwApp.ActiveDoc, SolidWorks.Interop.sldworks.ModelDoc2)
    End Sub

    ''' <summary>
    ''' Each listed ID matches but runs no code, so toggling these controls changes no state that
    ''' AfterClose uses.
    ''' </summary>
    Sub OnCheckboxCheck(ByVal id As Integer, ByVal status As Boolean) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnCheckboxCheck

        Select Case id

            Case PMPCheckboxUseDefaultBreakLineStyleID
            Case PMPGroupVerticalID
            Case PMPGroupHorizontalID
        End Select

    End Sub

    ''' <summary>
    ''' Reason 1 is the host's OK close. Every other reason clears the flag, so the following
    ''' AfterClose does nothing.
    ''' </summary>
    Sub OnClose(ByVal reason As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnClose

        Const swPropertyManagerPageClose_Okay = 1

        If (reason = swPropertyManagerPageClose_Okay) Then
            mbOKbeforeClose = True

        Else
            mbOKbeforeClose = False

        End If
    End Sub

    Sub OnComboboxEditChanged(ByVal id As Integer, ByVal text As String) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnComboboxEditChanged

    End Sub

    Function OnActiveXControlCreated(ByVal id As Integer, ByVal status As Boolean) As Integer Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnActiveXControlCreated

        Return -1

    End Function

    ''' <summary>
    ''' The refresh button ID is matched but runs no code, so every button press is ignored.
    ''' </summary>
    Sub OnButtonPress(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnButtonPress


        Select Case id

            Case PMPcmdRefreshID


            Case Else
        End Select
    End Sub

    Sub OnComboboxSelectionChanged(ByVal id As Integer, ByVal item As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnComboboxSelectionChanged

    End Sub

    Sub OnGroupCheck(ByVal id As Integer, ByVal status As Boolean) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnGroupCheck

    End Sub

    Sub OnGroupExpand(ByVal id As Integer, ByVal status As Boolean) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnGroupExpand

    End Sub

    ''' <summary>
    ''' After ShowHelp runs with the stored application, returning True tells the host the help
    ''' request was handled.
    ''' </summary>
    Function OnHelp() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnHelp
        ShowHelp(iSwApp)
        Return True
    End Function

    Function OnPreview() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPreview

    End Function

    ''' <summary>
    ''' The Boolean result decides whether the host adds the picked item to the selection box: True
    ''' keeps it, False refuses it. Picks for any box other than PMPDelBreaksSelectionID reach End
    ''' Function and return False, the Boolean default.
    ''' </summary>
    Function OnSubmitSelection(ByVal Id As Integer, ByVal Selection As Object, ByVal SelType As Integer, ByRef ItemText As String) As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSubmitSelection
        Const swSelDRAWINGVIEWS As Integer = 12

        If Id = PMPDelBreaksSelectionID Then

            Select Case SelType

                Case swSelDRAWINGVIEWS

                    Dim oView As SolidWorks.Interop.sldworks.View
                    ' A Nothing selection is refused before the cast, so the lightweight check
                    ' never runs on Nothing.
                    If Not Selection Is Nothing Then
                        oView = CType(Selection, SolidWorks.Interop.sldworks.View)
                    Else
                        Return False
                    End If

                    ' With the setting on, a lightweight view is refused with a message. With it
                    ' off, every drawing view is accepted, lightweight or not.
                    If My.Settings.bInvestigateModelInsteadOfDrawingView Then

                        If oView.IsLightweight Then
                            MsgBox(My.Resources.LanguageRes.PMPBreak_Selected_DrawingView_Lightweight)
                            Return False
                        Else
                            Return True
                        End If


                    Else
                        Return True
                    End If

                ' Any other selection type is refused, so the box holds drawing views only.
                Case Else
                    Return False
            End Select

        End If

    End Function

    ''' <summary>
    ''' Callbacks without a Return statement, such as this one and OnKeystroke, yield False, the
    ''' Boolean default.
    ''' </summary>
    Function OnTabClicked(ByVal Id As Integer) As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnTabClicked

    End Function

    Function OnKeystroke(ByVal Wparam As Integer, ByVal Message As Integer, ByVal Lparam As Integer, ByVal Id As Integer) As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnKeystroke

    End Function

    Sub OnListboxSelectionChanged(ByVal id As Integer, ByVal item As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnListboxSelectionChanged

    End Sub

    ''' <summary>
    ''' Both page-navigation callbacks return True, allowing the move.
    ''' </summary>
    Function OnNextPage() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnNextPage

        Return True
    End Function

    Sub OnNumberboxChanged(ByVal id As Integer, ByVal val As Double) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnNumberboxChanged

    End Sub

    Sub OnOptionCheck(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnOptionCheck

    End Sub

    Function OnPreviousPage() As Boolean Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPreviousPage

        Return True
    End Function

    Sub OnSelectionboxCalloutCreated(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxCalloutCreated

    End Sub

    Sub OnSelectionboxCalloutDestroyed(ByVal id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxCalloutDestroyed

    End Sub

    Sub OnSelectionboxFocusChanged(ByVal Id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxFocusChanged

    End Sub

    ''' <summary>
    ''' This callback and the ones after it satisfy PropertyManagerPage2Handler5 and have empty
    ''' bodies.
    ''' </summary>
    Sub OnSelectionboxListChanged(ByVal id As Integer, ByVal item As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSelectionboxListChanged

    End Sub

    Sub OnTextboxChanged(ByVal id As Integer, ByVal text As String) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnTextboxChanged


    End Sub

    Sub OnPopupMenuItem(ByVal Id As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPopupMenuItem

    End Sub

    Sub OnPopupMenuItemUpdate(ByVal Id As Integer, ByRef retval As Integer) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnPopupMenuItemUpdate

    End Sub

    Sub OnSliderPositionChanged(ByVal Id As Integer, ByVal Value As Double) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSliderPositionChanged

    End Sub

    Sub OnSliderTrackingCompleted(ByVal Id As Integer, ByVal Value As Double) Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnSliderTrackingCompleted

    End Sub

    Sub OnUndo() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnUndo

    End Sub

    Sub OnWhatsNew() Implements SolidWorks.Interop.swpublished.PropertyManagerPage2Handler5.OnWhatsNew

    End Sub

#End Region


End Class
