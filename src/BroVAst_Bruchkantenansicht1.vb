' Computes and inserts break lines in a SolidWorks drawing view so that a long view fits a set
' share of the sheet, and removes existing break lines. PrepareBreakView reads zones from a
' DataTable in which columns 0 and 1 hold start and end coordinates, column 2 a style code and
' column 3 an orientation code. It shortens all accepted zones by one common divisor and inserts
' one break per zone. PrepareBreakViewOriginal re-inserts breaks at the stored coordinates without
' shortening, and DeleteBreakLines removes break lines of one orientation or all of them.
' Module-level arrays carry state between calls: ArrayRedim grows the point array column by
' column, and TraverseComponent fills parallel arrays of part components and their referenced
' configurations.
Imports System.Math
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Module BroVAst_Bruchkantenansicht1

    Public Const ConstiParamCount As Integer = 17

    'Variablendeklarationen Modul
    '----------------------------

    'Linienkoordinaten für Makro Bemaßung
    Public madblPoints(,) As Double
    Public mlDataset As Long
    ''' <summary>
    ''' Cleared by ArrayRedim when it is called with bFirstReDimCall True; ArrayRedim does not clear
    ''' madblPoints itself.
    ''' </summary>
    Public mbFirstReDimCall As Boolean

    'Zulässige Referenzkonfiguration für Bruchkante setzen
    Public moAssyComps() As Component2
    ''' <summary>
    ''' Parallel to moAssyComps: entry i holds the referenced configuration of component i, and
    ''' TraverseComponent grows both arrays together.
    ''' </summary>
    Public msAssyCompsRefConfs() As String

    'Bruch-Parameter
    Public mbContinue As Boolean
    Public mdblBreakDistanceToNext As Double
    Public miViewPercentOfDrawing As Integer
    Public miBreakStyle As Integer
    Public mByteAlignment As Byte = 3
    Public mbyteCoordCalc As Byte
    Public maPointsInView(,) As Double
    Public mbRefresh As Boolean
    ''' <summary>
    ''' Extent of the view along X and Y. PrepareBreakView uses mdblDimY for ByteAlignment 0 and
    ''' mdblDimX otherwise as the length to shrink, so both must be set before it runs.
    ''' </summary>
    Public mdblDimX As Double
    Public mdblDimY As Double
    Public madblBreakViewPositions(,) As Double

    'Variablen für Einstellungen Einzeluser

    Public mbOptionAutomaticAlignment As Boolean
    Public mbAlignmentChanged As Boolean

    ''' <summary>
    ''' Adds one column to madblPoints and keeps its contents. ReDim Preserve can only change the
    ''' last dimension, so the three coordinate rows stay fixed and points grow as columns. The
    ''' first call gives a 3 by 1 array; later, an upper bound of 4 becomes 5, giving 3 by 6. Pass
    ''' True on the first call, because UBound fails on an array that was never dimensioned.
    ''' </summary>
    Public Sub ArrayRedim(ByVal bFirstReDimCall As Boolean)

        Dim lOldBoundLeft As Integer

        'Boundaries ändern
        If bFirstReDimCall = True Then
            lOldBoundLeft = 0
            mbFirstReDimCall = False
        Else
            'KEY BOUNDARY: Count Rows
            lOldBoundLeft = UBound(madblPoints, 2) + 1
        End If

        'Neue Dim.
        ReDim Preserve madblPoints(2, lOldBoundLeft)

    End Sub

    ''' <summary>
    ''' Walks a component tree depth first and records each component whose loaded model is a part.
    ''' moAssyComps and msAssyCompsRefConfs must already be dimensioned, because UBound is taken on
    ''' them. Components without a loaded model are not recorded, but their children are still
    ''' visited.
    ''' </summary>
    Public Sub TraverseComponent(ByVal swComp As Component2, ByVal nLevel As Long)

        Dim sPadStr As String = ""
        Dim i As Integer
        Dim nIndex As Long
        Dim vChildComp As Object
        Dim swChildComp As Component2
        Dim ModDoc As ModelDoc2

        For nIndex = 0 To nLevel - 1
            sPadStr = sPadStr & "  "
        Next

        ModDoc = swComp.GetModelDoc

        If (Not ModDoc Is Nothing) Then
            If (ModDoc.GetType = swDocumentTypes_e.swDocPART) Then
                i = UBound(moAssyComps)
                ' A null last slot, as left by an initial ReDim to bound 0, is filled first;
                ' otherwise both arrays grow by one, so the pairs keep the same index.
                If Not moAssyComps(i) Is Nothing Then
                    i = i + 1
                End If

                ReDim Preserve moAssyComps(i)
                ReDim Preserve msAssyCompsRefConfs(i)
                moAssyComps(i) = swComp
                msAssyCompsRefConfs(i) = swComp.ReferencedConfiguration
            End If
        End If

        vChildComp = swComp.GetChildren

        For nIndex = 0 To UBound(vChildComp)
            swChildComp = vChildComp(nIndex)
            TraverseComponent(swChildComp, nLevel + 1)
        Next

    End Sub ' TraverseComponent

    ''' <summary>
    ''' Deletes break lines of the view and returns False only when selection or deletion fails.
    ''' iAlignment 0 takes lines whose Orientation is not 2, 1 takes lines with Orientation 2, and 2
    ''' takes every line; other values match nothing. CommandInProgress is set for the duration and
    ''' reset on both exits.
    ''' </summary>
    Public Function DeleteBreakLines(ByVal oDrawing As DrawingDoc, ByVal oView As View, _
                                     ByVal iAlignment As Integer, ByRef oSWApp As SldWorks) As Boolean

        Dim modDoc As ModelDoc2

        Dim vBreakLines() As Object
        Dim oBreakLine As BreakLine
        Dim nSelCount As Long
        Dim iRemove As Integer
        Dim SelMgr As SelectionMgr

        Dim loopCount As Integer

        Dim swProgressBar As SolidWorks.Interop.sldworks.UserProgressBar = Nothing
        Dim bReturnProgressBar As Boolean
        Dim bShowProgressbar = My.Settings.bShowProgressBar
        Dim lBreakLineCount As Long
        Dim iCount As Integer
        Dim SetProgress As Integer
        Dim oBreakLinesSelected() As BreakLine
        Dim oBreakLinesArray() As BreakLine

        modDoc = oDrawing
        SelMgr = modDoc.SelectionManager

        oSWApp.CommandInProgress = True
        oDrawing.UnBreakView()

        lBreakLineCount = oView.GetBreakLineCount(0)

        If bShowProgressbar = True Then
            bReturnProgressBar = oSWApp.GetUserProgressBar(swProgressBar)
            swProgressBar.Start(0, lBreakLineCount, "Deletion of break lines.")
        End If

        iCount = 0

        ' With no break lines, or none of the requested orientation, nothing is selected and the
        ' function returns True.
        If lBreakLineCount > 0 Then

            vBreakLines = oView.GetBreakLines

            If Not iAlignment = 2 Then

                For loopCount = 0 To UBound(vBreakLines)
                    oBreakLine = vBreakLines(loopCount)
                    ' Example: orientations 2, 1, 2 with iAlignment 1 give iRemove 1, 0, 1, so two
                    ' lines are collected and iCount ends at 2.
                    If oBreakLine.Orientation = 2 Then
                        iRemove = 1
                    Else
                        iRemove = 0
                    End If

                    If iRemove = iAlignment Then

                        ReDim Preserve oBreakLinesSelected(iCount)
                        oBreakLinesSelected(iCount) = oBreakLine
                        iCount += 1

                        ' The bar range is the total line count, but it advances only while
                        ' filtering, by the number collected so far.
                        If bShowProgressbar = True Then SetProgress = swProgressBar.UpdateProgress(iCount)

                    End If
                Next loopCount

                oBreakLinesArray = oBreakLinesSelected

            Else
                loopCount = 0

                ' Copies the late-bound array into a typed BreakLine array for MultiSelect. Its
                ' size comes from GetBreakLineCount, so that count and GetBreakLines must agree.
                ReDim oBreakLinesArray(lBreakLineCount - 1)

                For Each oBreakLine In vBreakLines
                    oBreakLinesArray(loopCount) = oBreakLine
                    loopCount += 1
                Next oBreakLine

                ' In the take-all branch every line counts toward the selection check below.
                iCount = lBreakLineCount

            End If

            If Not (oBreakLinesArray Is Nothing) Then

                Dim bStatus As Boolean

                ' Append False replaces the current selection with the collected lines.
                nSelCount = modDoc.Extension.MultiSelect(oBreakLinesArray, False, Nothing)

                ' Deletion runs only if the selected count equals the number collected, so a
                ' partial selection leads to the error branch instead of deleting a subset.
                If SelMgr.GetSelectedObjectCount2(-1) = iCount Then                   'selects also the correct break line orientation
                    bStatus = modDoc.Extension.DeleteSelection2(swDeleteSelectionOptions_e.swDelete_Absorbed)
                Else
                    bStatus = False
                End If

                ' The failure path ends the bar and resets CommandInProgress itself, as the normal
                ' path does below.
                If bStatus = False Then
                    MsgBox(My.Resources.LanguageRes.Msg_Error_Delete_BreakLine)
                    If bShowProgressbar = True Then swProgressBar.End()
                    oSWApp.CommandInProgress = False
                    Return False
                End If

            End If

        End If

        If bShowProgressbar = True Then
            swProgressBar.End()
        End If

        oSWApp.CommandInProgress = False

        Return True

    End Function

    ''' <summary>
    ''' Inserts one break per zone of tblBreakViews. In computed mode, zones are accepted from row 0
    ''' while long enough, and each is cut by a common fraction so the view shrinks toward iFactor
    ''' percent of the sheet length. In original mode the stored start and end are used without
    ''' clearance or offset. Computed mode needs at least one row, because row 0 is read before any
    ''' count check. The bar is started and ended whatever the setting; only the updates depend on
    ''' it.
    ''' </summary>
    Public Sub PrepareBreakView(ByVal ByteAlignment As Byte, ByVal oDrawingDoc As DrawingDoc, ByVal oSettings As PMPSettings, ByVal oPMP As PropertyManagerPage2, _
                                ByRef oSWApp As SldWorks, ByVal tblBreakViews As DataTable, ByVal adblPositionOriginal() As Double, _
                                ByVal adblOutlineOriginal() As Double, Optional ByVal bOriginalBreakLines As Boolean = False)

        Dim oView As View = oSettings.moDrawingView
        Dim iRow As Integer
        Dim dblDiffBreakline As Double
        Dim dblDimDistance As Double
        Dim dblSheetLength As Double
        Dim iGap As Integer
        Dim iFactor As Integer
        Dim iBound As Integer
        Dim iMaxDivisor As Integer
        Dim dblDistAfterShortening As Double
        Dim dblDistEnd As Double
        Dim dblLengthToRemove As Double
        Dim dblBreakLineGap As Double

        Dim dblSheetWidth As Double
        Dim dblSheetHeight As Double
        Dim dblRemovedLength As Double

        Dim dblViewWidthOriginal As Double
        Dim dblViewHeightOriginal As Double

        Dim dPosOff As Double

        Dim lCount As Long
        Dim lOrientation As Long
        Dim lStyle As Long
        Dim SetProgress As Integer

        Dim iStyle As Integer
        Dim oBreakLineReturn As BreakLine

        'Neue Bruchpositionen
        Dim dblDistAfterShorteningFinal(0) As Double
        Dim adblPosition(1) As Double
        Dim adblOutline(3) As Double

        ' Outline sizes are compared after rounding to 8 decimals so that floating noise does not
        ' hide an unchanged view size.
        Dim lRound As Integer = 8

        Dim swProgressBar As SolidWorks.Interop.sldworks.UserProgressBar = Nothing
        Dim bSetProgressBar As Boolean
        Dim bReturnProgressBar As Boolean
        Dim bShowProgressbar = My.Settings.bShowProgressBar

        bReturnProgressBar = oSWApp.GetUserProgressBar(swProgressBar)
        bSetProgressBar = swProgressBar.Start(0, 100, "Broken Views in progress")
        If bShowProgressbar = True Then
            SetProgress = swProgressBar.UpdateProgress(0)
        End If

        If bOriginalBreakLines = False Then

            'Auf Bruchlinien prüfen. Von Seitenkante zu Seitenkante.
            'Bruchlinien verkürzen soweit wie möglich, aber nur im Rahmen der Vorgaben!
            'Bruchansichten positionieren.

            'Bei mehreren Bruchlinien alle Bruchlinien G L E I C H M Ä S S I G  verkürzen.
            'Dadurch ändert sich auch das Verhältnis der Ansichtlängen

            If ByteAlignment = 0 Then
                'Horizontale Bruchansichten
                iGap = oSettings.miSliderGapHorValue
                iFactor = oSettings.miSliderViewFactorHorValue
            Else
                'Vertikale Bruchansichten
                iGap = oSettings.miSliderGapVertValue
                iFactor = oSettings.miSliderViewFactorVertValue
            End If

            iStyle = oSettings.miComboBreakLineStyle
            ' Clearance kept on each side of a break, in metres.
            dblDiffBreakline = My.Settings.dblMinDistanceToNextElement_in_m

            Dim oSheet As Sheet = oView.Sheet
            Dim lRet As Long = oSheet.GetSize(dblSheetWidth, dblSheetHeight)

            ' ByteAlignment 0 pairs sheet height with mdblDimY; any other value pairs sheet width
            ' with mdblDimX.
            If ByteAlignment = 0 Then
                dblSheetLength = dblSheetHeight
                dblDimDistance = mdblDimY
            Else
                dblSheetLength = dblSheetWidth
                dblDimDistance = mdblDimX
            End If

            ' The gap setting is in millimetres; dividing by 1000 brings it to metres like the
            ' sheet size.
            dblBreakLineGap = oSettings.mdblBreakLineGap / 1000

            'Ziel: Faktor von Bruchansichtslänge zu Zeichnungsfeldlänge einhalten oder übertreffen

            iRow = 0

            ' A zone qualifies only if it is longer than both clearances plus the gap and longer
            ' than iGap percent of dblDimDistance. The first failing zone ends the scan, so the
            ' accepted zones are rows 0 to iBound. Example: clearance 0.01, gap 0.005, iGap 10 and
            ' dblDimDistance 2 let a 0.5 zone pass (0.5 > 0.025 and 0.5 > 0.2).
            Do While tblBreakViews.Rows(iRow).Item(1) - tblBreakViews.Rows(iRow).Item(0) > 2 * dblDiffBreakline + dblBreakLineGap

                dblDistAfterShortening = (Abs(tblBreakViews.Rows(iRow).Item(1) - tblBreakViews.Rows(iRow).Item(0)))

                If (dblDistAfterShortening > iGap / 100 * dblDimDistance) = True Then
                    ReDim Preserve dblDistAfterShorteningFinal(iRow)
                    dblDistAfterShorteningFinal(iRow) = dblDistAfterShortening
                    dblDistEnd += dblDistAfterShortening
                    iRow = iRow + 1

                Else
                    Exit Do
                End If

                ' Stops after the last row, so Rows(iRow) is never read past the end.
                If iRow >= tblBreakViews.Rows.Count Then
                    Exit Do
                End If

                ' lCount wraps below 100 because the bar was started with a range of 100.
                If bShowProgressbar = True Then
                    SetProgress = swProgressBar.UpdateProgress(lCount)
                    lCount = lCount + 1

                    If lCount >= 100 Then
                        lCount = 0
                    End If
                End If

            Loop

            ' With no accepted zone iBound is -1, and both the shortening loops and the insertion
            ' loop do nothing.
            iBound = iRow - 1

            For iRow = 0 To iBound

                ' Removable length is the zone minus the clearance to the next element on both
                ' sides minus the break gap. Example: 0.5 - 2*0.01 - 0.005 = 0.475 m. The
                ' condition of the loop above keeps this positive.
                dblDistAfterShorteningFinal(iRow) = dblDistAfterShorteningFinal(iRow) - 2 * dblDiffBreakline - dblBreakLineGap

                If bShowProgressbar = True Then
                    SetProgress = swProgressBar.UpdateProgress(lCount)
                    lCount = lCount + 10

                    If lCount >= 100 Then
                        lCount = 0
                    End If
                End If

            Next iRow

            'Größenvergleich: Gesucht Faktor für alle möglichst gleichmäßige Verkürzung
            dblLengthToRemove = dblDimDistance - dblSheetLength * iFactor / 100
            iMaxDivisor = 100

            ' dblLengthToRemove is the view extent minus iFactor percent of the sheet length. The
            ' search finds the smallest divisor d from 2 for which all zones together lose more
            ' than that when each keeps 1/d of its removable length. Example: removable 0.475 and
            ' 0.3 to remove: d 2 removes 0.2375, and d 3 removes about 0.317, so the zone keeps
            ' about 0.158. If no d is enough, 100 is used.
            If (dblLengthToRemove > 0) = True Then

                For iDivisor As Integer = 2 To iMaxDivisor        '100 Faktor max. kann angepasst werden.
                    dblRemovedLength = 0
                    For iRow = 0 To iBound
                        dblRemovedLength = dblRemovedLength + dblDistAfterShorteningFinal(iRow) * (iDivisor - 1) / iDivisor
                    Next iRow

                    If dblRemovedLength > dblLengthToRemove Or iDivisor = iMaxDivisor Then
                        For iRow = 0 To iBound
                            ' From here on the array holds the length of each zone that stays
                            ' visible, split evenly on both sides of the break.
                            dblDistAfterShorteningFinal(iRow) = dblDistAfterShorteningFinal(iRow) / iDivisor
                        Next iRow
                        Exit For
                    End If

                    If bShowProgressbar = True Then
                        If lCount Mod 100 = 0 Then
                            SetProgress = swProgressBar.UpdateProgress(lCount)
                        End If

                        lCount = lCount + 1

                        If lCount >= 100 Then
                            lCount = 0
                        End If
                    End If
                Next iDivisor

            Else

                ' A view already within the target share needs no shortening, so the sub ends
                ' without inserting breaks.
                MsgBox(My.Resources.LanguageRes.Msg_No_shortening_with_this_settings)
                swProgressBar.End()
                Exit Sub
            End If

        Else

            ' Original mode inserts at the stored coordinates, so no clearance is added and every
            ' table row is used.
            dblDiffBreakline = 0
            iBound = tblBreakViews.Rows.Count - 1

        End If


        ' Size of the view before any break, compared below with the current outline to detect a
        ' shift along the cut direction.
        dblViewWidthOriginal = adblOutlineOriginal(2) - adblOutlineOriginal(0)      'Breite der Ansicht
        dblViewHeightOriginal = adblOutlineOriginal(3) - adblOutlineOriginal(1)
        dPosOff = 0

        For iRow = 0 To iBound  'Setzung erfolgt von oben nach unten

            ' Each break is inserted after unbreaking, so Position and GetOutline are read from
            ' the unbroken view.
            If oView.IsBroken = True Then
                oDrawingDoc.UnBreakView()
            End If

            'Nachdem Länge gekürzt. Bruchansicht positionieren!
            oBreakLineReturn = Nothing

            adblPosition = Nothing
            adblOutline = Nothing

            adblPosition = oView.Position
            adblOutline = oView.GetOutline

            ' If the current height (column 3 value 0) or width (value 1) still equals the
            ' original, dPosOff becomes the shift of the bottom or left edge, which is subtracted
            ' from the insert positions. If the sizes differ, the previous dPosOff stays.
            If bOriginalBreakLines = False Then

                If tblBreakViews.Rows(iBound - iRow)(3) = 0 Then      'Rows sind im tbl von oben nach unten sortiert iRow von unten nach oben

                    'Falsch wenn auch oben Bruchlinien. Zunächst keine weiteren Prüfungen!
                    If Round(dblViewHeightOriginal, lRound) = Round(adblOutline(3) - adblOutline(1), lRound) Then
                        dPosOff = adblOutlineOriginal(1) - adblOutline(1)
                    End If

                ElseIf tblBreakViews.Rows(iBound - iRow).Item(3) = 1 Then

                    If Round(dblViewWidthOriginal, lRound) = Round(adblOutline(2) - adblOutline(0), lRound) Then
                        dPosOff = adblOutlineOriginal(0) - adblOutline(0)
                    End If

                End If
            Else
                'Original
                If tblBreakViews.Rows(iBound - iRow)(3) = 1 Then      'Rows sind im tbl von oben nach unten sortiert iRow von unten nach oben

                    'Falsch wenn auch oben Bruchlinien. Zunächst keine weiteren Prüfungen!
                    If Round(dblViewHeightOriginal, lRound) = Round(adblOutline(3) - adblOutline(1), lRound) Then
                        dPosOff = adblOutlineOriginal(1) - adblOutline(1)
                    End If

                ElseIf tblBreakViews.Rows(iBound - iRow).Item(3) = 2 Then

                    If Round(dblViewWidthOriginal, lRound) = Round(adblOutline(2) - adblOutline(0), lRound) Then
                        dPosOff = adblOutlineOriginal(0) - adblOutline(0)
                    End If

                End If
            End If


            If bOriginalBreakLines = False Then

                ' In computed mode column 3 holds 0 or 1 and is mapped to the InsertBreak values 1
                ' and 2. The Else branch passes the column unchanged, so there the table already
                ' holds 1 or 2, as the checks of the original breaks above expect.
                Select Case tblBreakViews.Rows(iBound - iRow).Item(3)           'Orientation
                    Case 0
                        lOrientation = 1
                    Case 1
                        lOrientation = 2
                    Case Else
                        MsgBox("Wrong Parameter 'ByteAlignment' in 'PrepareBreakView' function!")
                End Select

                ' Style codes 0 to 3 map to 1, 3, 2, 4; any other code leaves lStyle at its
                ' previous value.
                Select Case tblBreakViews.Rows(iBound - iRow).Item(2)            'Style
                    Case 0
                        lStyle = 1
                    Case 1
                        lStyle = 3
                    Case 2
                        lStyle = 2
                    Case 3
                        lStyle = 4
                End Select

            Else

                lOrientation = CLng(tblBreakViews.Rows(iRow).Item(3))           'Orientation
                lStyle = CLng(tblBreakViews.Rows(iRow).Item(2))           'Style
                ' The new array is zero-filled, so in original mode the insert positions reduce to
                ' columns 0 and 1.
                ReDim dblDistAfterShorteningFinal(iBound)

            End If

            'Original. Hier auf Orig sperren, weil der Prozentsatz zu klein würde.
            If bOriginalBreakLines = True Then
                dPosOff = 0
            End If

            ' Lines sit at start plus clearance plus half the kept length, and at end minus the
            ' same, both shifted by dPosOff. With start 1.0, end 1.5 and the example above, they
            ' fall near 1.089 and 1.411.
            oBreakLineReturn = oView.InsertBreak(lOrientation, tblBreakViews.Rows(iRow).Item(0) + dblDiffBreakline + dblDistAfterShorteningFinal(iRow) / 2 - dPosOff, tblBreakViews.Rows(iRow).Item(1) - dblDiffBreakline - dblDistAfterShorteningFinal(iRow) / 2 - dPosOff, lStyle)

            ' A failed insertion only shows a message; the loop goes on with the next row.
            If oBreakLineReturn Is Nothing Then
                MsgBox(My.Resources.LanguageRes.Msg_Error_Make_BreakLine)
            End If


            If bOriginalBreakLines = False Then

                'Neue Position der Bruchansicht prüfen...
                'Differenzen prüfen

                Dim oBreakLineProperty As BreakLine
                Dim vBreakLines2() As Object
                Dim iLastBreakLine As Integer

                adblPosition = Nothing
                adblOutline = Nothing

                adblPosition = oView.Position
                adblOutline = oView.GetOutline

                ' After insertion the outline is read again, so the offset reflects the view as it
                ' is now.
                If tblBreakViews.Rows(iBound - iRow)(3) = 0 Then            'Horizontale Bruchlinien

                    'Falsch wenn auch oben Bruchlinien. Zunächst keine weiteren Prüfungen!
                    If Round(dblViewHeightOriginal, lRound) = Round(adblOutline(3) - adblOutline(1), lRound) Then
                        dPosOff = adblOutlineOriginal(1) - adblOutline(1)
                    End If

                ElseIf tblBreakViews.Rows(iBound - iRow).Item(3) = 1 Then             'Vertikale Bruchlinien

                    If Round(dblViewWidthOriginal, lRound) = Round(adblOutline(2) - adblOutline(0), lRound) Then
                        dPosOff = adblOutlineOriginal(0) - adblOutline(0)
                    End If

                End If

                'Moves break line to the bottom
                vBreakLines2 = oView.GetBreakLines
                iLastBreakLine = UBound(vBreakLines2)

                ' The correction applies only when exactly one break line exists (upper bound 0),
                ' moving both of its ends by dPosOff.
                If dPosOff <> 0 And iLastBreakLine = 0 Then
                    oBreakLineProperty = vBreakLines2(iLastBreakLine)
                    oBreakLineProperty.SetPosition(vBreakLines2(iLastBreakLine).GetPosition(0) - dPosOff, vBreakLines2(iLastBreakLine).GetPosition(1) - dPosOff)
                End If

            End If

            If bShowProgressbar = True Then
                lCount = lCount + 10

                If lCount >= 100 Then
                    lCount = 0
                End If

                SetProgress = swProgressBar.UpdateProgress(lCount)
            End If

        Next iRow

        dblDistAfterShorteningFinal = Nothing

        swProgressBar.End()

    End Sub

    ''' <summary>
    ''' Re-inserts the breaks listed in tblBreakViews at their stored coordinates, passing columns 3
    ''' and 2 directly as InsertBreak orientation and style. Before each insertion the view is
    ''' unbroken and dPosOff is recomputed from the original outline, with sizes rounded to 10
    ''' decimals. If the sizes do not match, the previous offset is kept. An empty table leaves the
    ''' view unchanged, and the bar is started only when the setting is on.
    ''' </summary>
    Public Sub PrepareBreakViewOriginal(ByVal oDrawingDoc As DrawingDoc, ByVal oSettings As PMPSettings, _
                                        ByRef oSWApp As SldWorks, ByVal tblBreakViews As DataTable, ByVal adblPositionOriginal() As Double, _
                                        ByVal adblOutlineOriginal() As Double)

        Dim oView As View = oSettings.moDrawingView
        Dim iRow As Integer

        Dim dblViewWidthOriginal As Double
        Dim dblViewHeightOriginal As Double

        Dim adblOutline() As Double

        'Neue Bruchpositionen
        Dim adblPosition() As Double

        Dim dPosOff As Double

        Dim iBreakLinesCount As Integer
        Dim lCount As Long
        Dim lOrientation As Long
        Dim SetProgress As Integer

        Dim oBreakLineReturn As BreakLine

        Dim swProgressBar As SolidWorks.Interop.sldworks.UserProgressBar = Nothing
        Dim bSetProgressBar As Boolean
        Dim bReturnProgressBar As Boolean
        Dim bShowProgressbar = My.Settings.bShowProgressBar

        'Fortschrittsanzeige aktivieren
        If bShowProgressbar = True Then
            bReturnProgressBar = oSWApp.GetUserProgressBar(swProgressBar)
            bSetProgressBar = swProgressBar.Start(0, 100, "Original Broken Views in progress")
        End If

        ReDim adblPosition(1)
        ReDim adblOutline(3)

        'Auf Bruchlinien und Abstände zu Seitenkante prüfen.
        'Positionsdifferenz!

        Dim lRound As Integer = 10

        dblViewWidthOriginal = adblOutlineOriginal(2) - adblOutlineOriginal(0)
        dblViewHeightOriginal = adblOutlineOriginal(3) - adblOutlineOriginal(1)
        dPosOff = 0

        iBreakLinesCount = tblBreakViews.Rows.Count

        If iBreakLinesCount > 0 Then

            For iRow = 0 To iBreakLinesCount - 1

                If oView.IsBroken = True Then
                    oDrawingDoc.UnBreakView()
                End If

                'Bruchansicht positionieren!
                oBreakLineReturn = Nothing

                adblPosition = Nothing
                adblOutline = Nothing

                adblPosition = oView.Position
                adblOutline = oView.GetOutline

                ' The orientation of row 0 decides the axis of the offset for every row: 1
                ' measures the bottom edge and 2 the left edge.
                lOrientation = tblBreakViews.Rows(0).Item(3)

                If lOrientation = 1 Then

                    If Round(dblViewHeightOriginal, lRound) = Round(adblOutline(3) - adblOutline(1), lRound) Then
                        dPosOff = adblOutlineOriginal(1) - adblOutline(1)
                    End If

                ElseIf lOrientation = 2 Then

                    If Round(dblViewWidthOriginal, lRound) = Round(adblOutline(2) - adblOutline(0), lRound) Then
                        dPosOff = adblOutlineOriginal(0) - adblOutline(0)
                    End If

                End If

                ' The offset found above is subtracted from both stored coordinates of this row.
                oBreakLineReturn = oView.InsertBreak(CLng(tblBreakViews.Rows(iRow).Item(3)), tblBreakViews.Rows(iRow).Item(0) - dPosOff, tblBreakViews.Rows(iRow).Item(1) - dPosOff, CLng(tblBreakViews.Rows(iRow).Item(2)))

                If oBreakLineReturn Is Nothing Then
                    MsgBox(My.Resources.LanguageRes.Msg_Error_Make_BreakLine)
                End If

                'Move Break Line to Bottom

                If iRow = 0 And dPosOff = 0 Then

                    ' After the first insertion, if no offset was found yet, the outline is read
                    ' again, and a nonzero offset moves the single break line to match.
                    adblPosition = Nothing
                    adblOutline = Nothing

                    adblPosition = oView.Position
                    adblOutline = oView.GetOutline

                    lOrientation = tblBreakViews.Rows(0).Item(3)

                    If lOrientation = 1 Then

                        If Round(dblViewHeightOriginal, lRound) = Round(adblOutline(3) - adblOutline(1), lRound) Then
                            dPosOff = adblOutlineOriginal(1) - adblOutline(1)
                        End If

                    ElseIf lOrientation = 2 Then

                        If Round(dblViewWidthOriginal, lRound) = Round(adblOutline(2) - adblOutline(0), lRound) Then
                            dPosOff = adblOutlineOriginal(0) - adblOutline(0)
                        End If

                    End If

                    Dim oBreakLineProperty As BreakLine
                    Dim vBreakLines2() As Object
                    Dim iLastBreakLine As Integer

                    vBreakLines2 = oView.GetBreakLines

                    iLastBreakLine = UBound(vBreakLines2)

                    If (dPosOff <> 0) And iLastBreakLine = 0 Then
                        oBreakLineProperty = vBreakLines2(iLastBreakLine)
                        oBreakLineProperty.SetPosition(vBreakLines2(iLastBreakLine).GetPosition(0) - dPosOff, vBreakLines2(iLastBreakLine).GetPosition(1) - dPosOff)
                    End If

                End If

                ' The bar advances by 10 per inserted break and wraps at 100.
                If bShowProgressbar = True Then

                    lCount = lCount + 10

                    If lCount >= 100 Then
                        lCount = 0
                    End If

                    SetProgress = swProgressBar.UpdateProgress(lCount)

                End If

            Next iRow

        End If

        If bShowProgressbar = True Then
            swProgressBar.End()
        End If

    End Sub

End Module
