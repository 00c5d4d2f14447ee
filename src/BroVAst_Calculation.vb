''' <summary>
''' Turns model geometry into break-line positions for a drawing view. InvestigateModel opens the
''' document the view references, shows the configuration the view uses, and has EdgeInformation
''' fill an 18-row column per edge, moved into assembly coordinates for assemblies. EdgeAnalysis
''' turns that array into sample points in madblPoints: both end points of type 3001 rows and four
''' extreme points of circles. calcBreakView takes a table of points, keeps one axis, and returns
''' one break span per gap between neighbouring distinct values, widest first. InvestigateModel must
''' run before EdgeInformation because it sets the shared moSwApp.
''' </summary>
Module BroVAst_Calculation
    ''This Sub should calculate the intersection points for a given view
    Public Function calcBreakView(ByVal oSWApp As SolidWorks.Interop.sldworks.SldWorks, ByVal ByteAlignment As Byte, ByVal oSettings As PMPSettings, ByRef adblBreakViewPositions(,) As Double, ByVal tblPointsInView As DataTable) As DataTable
        Dim dblBreakViewPositions(1, 0) As Double
        Dim boolstatus As Boolean
        Dim bShowProgressBar As Boolean
        Dim bInvestigateModelInsteadOfDrawingView As Boolean
        Dim lUserProgressBarReturnVal As Integer
        Dim lProgressCounter As Long


        ''' Declare all variables and objects
        '''-----------------------------------------------------------------------------
        'The looping datarow
        Dim oRow As DataRow
        Dim oDrawingView As SolidWorks.Interop.sldworks.View
        Dim sOrientationName As String

        Dim tblGaps As New DataTable
        Dim oUserProgressBar As SolidWorks.Interop.sldworks.UserProgressBar = Nothing
        ''-------------------------------------------------
        ' Variablen Start
        ''------------------------------------------
        Dim tblPointsTemp As DataTable


        ''------------------------------------------------
        bShowProgressBar = My.Settings.bShowProgressBar
        bInvestigateModelInsteadOfDrawingView = My.Settings.bInvestigateModelInsteadOfDrawingView
        ' All sorting and column removal below happens on this copy, so the caller's table keeps
        ' its rows, order and columns.
        tblPointsTemp = tblPointsInView.Copy
        '''Calculate the break - lines positions for all views
        If bShowProgressBar = True Then
            ' GetUserProgressBar hands back the bar through its ByRef argument; the 0 to 100 range
            ' matches the counter below, which wraps at 100.
            boolstatus = oSWApp.GetUserProgressBar(oUserProgressBar)
            ''Start the progressbar
            boolstatus = oUserProgressBar.Start(0, 100, "Calculating")
        End If
        oDrawingView = oSettings.moDrawingView
        sOrientationName = oDrawingView.GetOrientationName

        ' Setting DefaultView.Sort does not reorder Rows, so ToTable is needed to make Rows(0) the
        ' minimum and the last row the maximum.
        tblPointsTemp.DefaultView.Sort = "X ASC"
        tblPointsTemp = tblPointsTemp.DefaultView.ToTable
        ' Extent of the points along X, for example X values 2, 7 and 5 give 7 - 2 = 5.
        BroVAst_Bruchkantenansicht1.mdblDimX = tblPointsTemp.Rows(tblPointsTemp.Rows.Count - 1)("X") - tblPointsTemp.Rows(0)("X")
        tblPointsTemp.DefaultView.Sort = "Y ASC"
        tblPointsTemp = tblPointsTemp.DefaultView.ToTable
        BroVAst_Bruchkantenansicht1.mdblDimY = tblPointsTemp.Rows(tblPointsTemp.Rows.Count - 1)("Y") - tblPointsTemp.Rows(0)("Y")

        ' mbyteCoordCalc names the axis that is kept, the opposite of the one dropped:
        ' ByteAlignment 0 keeps Y (1), 1 keeps X (0). Any other ByteAlignment leaves
        ' mbyteCoordCalc as an earlier call set it.
        If ByteAlignment = 0 Then
            BroVAst_Bruchkantenansicht1.mbyteCoordCalc = 1
        ElseIf ByteAlignment = 1 Then
            BroVAst_Bruchkantenansicht1.mbyteCoordCalc = 0
        End If
        ' After this removal the kept coordinate sits at column 0 when X and Y are columns 0 and
        ' 1, which is why every later step reads the value by index 0.
        tblPointsTemp.Columns.Remove(tblPointsTemp.Columns(ByteAlignment))
        Dim alistRemove As New List(Of DataRow)
        Dim dblLastKept, dblValue As Double
        If BroVAst_Bruchkantenansicht1.mbyteCoordCalc = 0 Then
            tblPointsTemp.DefaultView.Sort = "X ASC"
        ElseIf BroVAst_Bruchkantenansicht1.mbyteCoordCalc = 1 Then
            tblPointsTemp.DefaultView.Sort = "Y ASC"
        End If
        tblPointsTemp = tblPointsTemp.DefaultView.ToTable
        Dim iIndex As Integer = 0
        ' The smallest value seeds the comparison, so the first row is always kept.
        dblLastKept = tblPointsTemp.Rows(0)(0)
        For Each oRow In tblPointsTemp.Rows
            dblValue = oRow(0)
            If iIndex = 0 Then
            Else
                ' Values are compared with the last kept value, not the previous row: 0, 0.0000006
                ' and 0.0000012 keep 0, drop 0.0000006 (gap 6e-7) and keep 0.0000012 (gap 1.2e-6
                ' from 0).
                If Math.Abs(dblLastKept - dblValue) < 0.000001 Then
                    alistRemove.Add(oRow)
                Else
                    dblLastKept = oRow(0)
                End If
            End If
            iIndex += 1
        Next
        ' Rows are removed only after the loop because changing a DataRowCollection while For Each
        ' enumerates it throws.
        For Each oRow In alistRemove
            tblPointsTemp.Rows.Remove(oRow)
        Next
        Dim dcolIndex As New DataColumn("Index", GetType(Long))
        tblPointsTemp.Columns.Add(dcolIndex)
        ' The rebuilt table carries the new Index column while staying in ascending order on the
        ' kept axis.
        If BroVAst_Bruchkantenansicht1.mbyteCoordCalc = 0 Then
            tblPointsTemp.DefaultView.Sort = "X ASC"

        ElseIf BroVAst_Bruchkantenansicht1.mbyteCoordCalc = 1 Then
            tblPointsTemp.DefaultView.Sort = "Y ASC"
        End If
        tblPointsTemp = tblPointsTemp.DefaultView.ToTable

        ' Index is the position in ascending order; the lookups below find a gap's two neighbours
        ' as Index and Index + 1.
        For iIndex = 0 To tblPointsTemp.Rows.Count - 1
            tblPointsTemp.Rows(iIndex)("Index") = iIndex
        Next iIndex


        Dim dcolDelta As New DataColumn("Delta", GetType(Double))
        Dim dcolIndexNew As New DataColumn("Index", GetType(Long))
        tblGaps.Columns.Add(dcolDelta)
        tblGaps.Columns.Add(dcolIndexNew)

        ' n distinct points give n - 1 gaps, each stored with the Index of its lower point. For
        ' values 0, 10, 50 and 55 the gaps are 10 (Index 0), 40 (Index 1) and 5 (Index 2).
        For iIndex = 1 To tblPointsTemp.Rows.Count - 1
            oRow = tblGaps.NewRow
            oRow(0) = tblPointsTemp.Rows(iIndex)(0) - tblPointsTemp.Rows(iIndex - 1)(0)
            oRow(1) = tblPointsTemp.Rows(iIndex - 1)("Index")
            tblGaps.Rows.Add(oRow)
        Next iIndex
        ' Sorting by Delta descending makes the widest gap the first break row; the example above
        ' orders 40, 10, 5.
        tblGaps.DefaultView.Sort = "Delta DESC"
        tblGaps = tblGaps.DefaultView.ToTable

        Dim dvPoint As DataView = Nothing
        Dim tblBreakViews As New DataTable
        Dim DcolStart As DataColumn
        Dim DcolEnd As DataColumn
        Dim DColStyle As DataColumn
        Dim DcolOrient As DataColumn
        DcolStart = New DataColumn("Startposition", GetType(Double))
        DcolEnd = New DataColumn("Endposition", GetType(Double))
        DColStyle = New DataColumn("Style", GetType(Integer))
        DcolOrient = New DataColumn("Orientation", GetType(Integer))
        tblBreakViews.Columns.Add(DcolStart)
        tblBreakViews.Columns.Add(DcolEnd)
        tblBreakViews.Columns.Add(DColStyle)
        tblBreakViews.Columns.Add(DcolOrient)

        Dim lLowerIndex As Long
        For iIndex = 0 To tblGaps.Rows.Count - 1
            oRow = tblBreakViews.NewRow
            dvPoint = Nothing

            lLowerIndex = CLng(tblGaps.Rows(iIndex)(1))
            If lLowerIndex = tblPointsTemp.Rows.Count - 1 Then

            Else
                ' Filtering on Index selects exactly one row, whose column 0 is the lower
                ' coordinate of the gap and becomes Startposition.
                dvPoint = New DataView(tblPointsTemp, "Index = " & lLowerIndex, "", DataViewRowState.CurrentRows)
                oRow.Item(0) = dvPoint(0)(0)
                dvPoint = Nothing

                ' The next point in order closes the gap, so the 40 gap from the example becomes
                ' the span 10 to 50.
                dvPoint = New DataView(tblPointsTemp, "Index = " & lLowerIndex + 1, "", DataViewRowState.CurrentRows)
                oRow.Item(1) = dvPoint(0)(0)
                ' Every row gets the same break-line style from the settings, and Orientation
                ' records which column was dropped.
                oRow.Item(2) = oSettings.miComboBreakLineStyle
                oRow.Item(3) = ByteAlignment
                tblBreakViews.Rows.Add(oRow)
            End If

            If bShowProgressBar = True Then
                ' The bar is moved only on every tenth gap, and the counter wraps at 100 to stay
                ' inside the 0 to 100 range set at Start.
                If lProgressCounter Mod 10 = 0 Then
                    lUserProgressBarReturnVal = oUserProgressBar.UpdateProgress(lProgressCounter)
                End If
                lProgressCounter += 1
                If lProgressCounter >= 100 Then
                    lProgressCounter = 0
                End If
            End If
        Next iIndex
        If bShowProgressBar = True Then
            ''End the ProgressBar
            oUserProgressBar.End()
        End If

        ' A copy is returned, so the caller gets a table independent of the local one.
        calcBreakView = tblBreakViews.Copy


    End Function
End Module
'''<summary>
'''This Sub should analyze the model and get all needed edge information
'''The points are already transferd in assembly Coord
'''</summary>
Module BroVAst_ModelAnalysis
    Private moSwApp As SolidWorks.Interop.sldworks.SldWorks
    ''' <summary>
    ''' Replaces aAllCurveParams with an 18-row array holding one column per edge of the referenced
    ''' model, plus one zero column at the end, for EdgeAnalysis to read.
    ''' </summary>
    Public Sub InvestigateModel(oSwApp As SolidWorks.Interop.sldworks.SldWorks, ByRef aAllCurveParams(,) As Double, ByVal oSettings As PMPSettings)
        ' Kept at module level because EdgeInformation takes its math utility and progress bar
        ' from it.
        moSwApp = oSwApp
        Dim i As Integer
        Dim boolstatus As Boolean
        Dim bTransForm As Boolean
        Dim swModel As SolidWorks.Interop.sldworks.ModelDoc2
        Dim swPart As SolidWorks.Interop.sldworks.PartDoc
        Dim swMathTransform As SolidWorks.Interop.sldworks.MathTransform
        Dim View As SolidWorks.Interop.sldworks.View = oSettings.moDrawingView

        Dim swRefModel As SolidWorks.Interop.sldworks.ModelDoc2 = View.ReferencedDocument

        Dim strConfigs As String = View.ReferencedConfiguration
        ' The referenced model is switched to the configuration the view shows, so the edges read
        ' match what the drawing displays.
        If strConfigs <> swRefModel.ConfigurationManager.ActiveConfiguration.Name Then swRefModel.ShowConfiguration2(strConfigs)


        '''----------------------------------------------------
        ''' Test for Part/Assembly
        '''----------------------------------------------------
        ReDim aAllCurveParams(17, 0)
        'GetType = 1 for Part, GetType = 2 for assemblies
        If swRefModel.GetType = SolidWorks.Interop.swconst.swDocumentTypes_e.swDocASSEMBLY Then
            Dim swAssybliesTopLevelConfiguration As SolidWorks.Interop.sldworks.Configuration
            Dim swRootComponent As SolidWorks.Interop.sldworks.Component2
            Dim swComp As SolidWorks.Interop.sldworks.Component2

            ' Components are collected from the root of the active configuration; both arrays are
            ' shrunk to one element first and are read in step, so component i uses configuration
            ' msAssyCompsRefConfs(i).
            swAssybliesTopLevelConfiguration = swRefModel.GetActiveConfiguration
            swRootComponent = swAssybliesTopLevelConfiguration.GetRootComponent
            ReDim BroVAst_Bruchkantenansicht1.moAssyComps(0)
            ReDim BroVAst_Bruchkantenansicht1.msAssyCompsRefConfs(0)
            BroVAst_Bruchkantenansicht1.TraverseComponent(swRootComponent, 1)
            For i = 0 To UBound(BroVAst_Bruchkantenansicht1.moAssyComps)
                swComp = BroVAst_Bruchkantenansicht1.moAssyComps(i)
                swPart = swComp.GetModelDoc()
                swModel = swPart

                ' If the referenced configuration cannot be shown, the user is told and the edges
                ' are still read from whichever configuration is active.
                If swModel.ConfigurationManager.ActiveConfiguration.Name = BroVAst_Bruchkantenansicht1.msAssyCompsRefConfs(i) Then
                Else
                    boolstatus = swModel.ShowConfiguration2(BroVAst_Bruchkantenansicht1.msAssyCompsRefConfs(i))
                    If boolstatus Then
                    Else
                        MsgBox(My.Resources.LanguageRes.Msg_Error_Wrong_Configuration_in_Assy)
                    End If
                End If
                ' The component's Transform2 maps part coordinates into the assembly's, so all
                ' edges share one coordinate system.
                bTransForm = True
                swMathTransform = swComp.Transform2
                EdgeInformation(swPart, bTransForm, swMathTransform, aAllCurveParams)
            Next i
        ElseIf swRefModel.GetType = SolidWorks.Interop.swconst.swDocumentTypes_e.swDocPART Then
            ' A single part needs no transform; Part2AssyTransform stays Nothing and is not
            ' touched because bTransForm is False.
            swPart = swRefModel
            bTransForm = False
            swMathTransform = Nothing
            EdgeInformation(swPart, bTransForm, swMathTransform, aAllCurveParams)

        End If
    End Sub


    ''There be created an array of Parameters of all - Edges of the model
    Public Sub EdgeInformation(oPartDoc As SolidWorks.Interop.sldworks.PartDoc, bTransForm As Boolean, Part2AssyTransform As SolidWorks.Interop.sldworks.MathTransform, ByRef aAllCurveParams As Double(,))
        ' Appends one column per edge of every body of oPartDoc. Rows 0 to 10 take
        ' GetCurveParams2, whose row 8 EdgeAnalysis reads as curve type; rows 11 to 17 take
        ' CircleParams for circles and stay zero otherwise. Needs moSwApp set by InvestigateModel.
        Dim bShowProgressBar As Boolean
        Dim oMath As SolidWorks.Interop.sldworks.MathUtility
        Dim dXYZ_Pos(2) As Double
        Dim CurvePointIndex(3) As Integer
        'Variables to transform the points
        Dim valVector As Object
        Dim swMP As SolidWorks.Interop.sldworks.MathPoint
        Dim swMV As SolidWorks.Interop.sldworks.MathVector
        Dim boolstatus As Boolean
        'Declare Swbodies
        Dim swBody As SolidWorks.Interop.sldworks.Body2
        Dim swCurveParams As Object
        Dim varEdgeVariant As Object 'Single element of an edges array
        'definine objects to get edges, faces, vertices and curves information
        Dim CEdge As SolidWorks.Interop.sldworks.Edge
        Dim CCurve As SolidWorks.Interop.sldworks.Curve
        'Get face curvature
        Dim dblCircleParams() As Double
        Dim lEdgeCount As Integer
        Dim lSwBodyIterator As Integer
        '-------------------------------------------------------------------------------------------------------------------------
        Dim CIterator As Object
        '-------------------------------------------------------------------------------------------------------------------------
        Dim EIterator As Integer
        Dim lenContourDataArray As Integer
        Dim lUserProgressBarStatus As Integer
        Dim oUserProgressBar As SolidWorks.Interop.sldworks.UserProgressBar = Nothing
        '''-------------------------------------------------------------------------------------------------------------------------
        ' Start of Code
        '''-------------------------------------------------------------------------------------------------------------------------
        ' Get progressbar settings from disk
        bShowProgressBar = My.Settings.bShowProgressBar
        ' Set up math utility
        oMath = moSwApp.GetMathUtility()
        ' Set up edge/face screening sequence
        CurvePointIndex(0) = 0
        ' Offsets of the xyz triples that are transformed: 0 and 3 are the curve's two end points,
        ' 11 the circle centre and 14 the circle axis.
        CurvePointIndex(1) = 3
        CurvePointIndex(2) = 11
        CurvePointIndex(3) = 14
        ' Bring up progress bar.
        boolstatus = moSwApp.GetUserProgressBar(oUserProgressBar)
        ' Get all the bodies in part.
        Dim vBodies As Object = oPartDoc.GetBodies2(-1, False)
        ' One pass per body; each body restarts the progress bar with its own edge count.
        For lSwBodyIterator = 0 To UBound(vBodies)
            ' Get a body from the part
            swBody = vBodies(lSwBodyIterator)
            ' Get the total number of edges in body
            lEdgeCount = swBody.GetEdgeCount
            ' Start progress bar
            oUserProgressBar.Start(0, lEdgeCount, "Investigation of  " & lEdgeCount & " Edges")
            ' Get all edges in body
            varEdgeVariant = swBody.GetEdges
            'schreibt die daten in ein array das in der bruchkanten ansichts funktion weiter verarbeitet wird +18 da wir 18 spalten haben
            lenContourDataArray = UBound(aAllCurveParams, 2)
            ' Writing starts at the old upper bound, which is the spare zero column, so the array
            ' always ends in one unused zero column. Example: a first body of 4 edges grows 0 to 4
            ' and fills columns 0 to 3; a next body of 3 edges grows to 7 and fills 4 to 6.
            ReDim Preserve aAllCurveParams(17, lenContourDataArray + lEdgeCount)
            For Each EdgeSchleife In varEdgeVariant
                ' Cast a single edge array element
                CEdge = EdgeSchleife
                CCurve = CEdge.GetCurve()
                ' The first 11 curve parameters fill rows 0 to 10 of this edge's column.
                swCurveParams = CEdge.GetCurveParams2()
                For EIterator = 0 To 10
                    aAllCurveParams(EIterator, lenContourDataArray) = swCurveParams(EIterator)
                Next EIterator
                '----------------------------------------------------
                ' Get Curve info, for now just get circle info
                '----------------------------------------------------
                CCurve = CEdge.GetCurve
                ' The seven circle values land in rows 11 to 17: centre in 11 to 13, axis in 14 to
                ' 16 and, as EdgeAnalysis uses it, the radius in 17.
                If CEdge.GetCurve().IsCircle Then
                    dblCircleParams = CCurve.CircleParams
                    For EIterator = 0 To 6
                        aAllCurveParams(11 + EIterator, lenContourDataArray) = dblCircleParams(EIterator)
                    Next EIterator
                End If
                '''----------------------------------------------------
                ''' Start of coordinate transformation
                '''----------------------------------------------------
                If bTransForm = True Then
                    'iterator ist füer Transfomrations Vektorschleife
                    For Each CIterator In CurvePointIndex
                        For EIterator = 0 To 2
                            dXYZ_Pos(EIterator) = aAllCurveParams(EIterator + CIterator, lenContourDataArray)
                        Next EIterator
                        'Cast dxyz double into object for math - transform
                        valVector = dXYZ_Pos
                        'Math transform
                        If CIterator = 14 Then
                            ' The axis triple is a direction: it is turned as a vector, not moved.
                            swMV = oMath.CreateVector(valVector)
                            valVector = swMV.MultiplyTransform(Part2AssyTransform).ArrayData
                        Else
                            ' Rows 11 to 13 are still moved for edges that are not circles, where
                            ' they hold zero; EdgeAnalysis reads them only for type 3002 rows, so
                            ' those values go unused.
                            swMP = oMath.CreatePoint(valVector)
                            swMP = swMP.MultiplyTransform(Part2AssyTransform)
                            valVector = swMP.ArrayData
                        End If
                        ' Cast transformed MathPoint or MathVector data back into double
                        For EIterator = 0 To 2
                            aAllCurveParams(EIterator + CIterator, lenContourDataArray) = valVector(EIterator)
                        Next EIterator
                    Next
                End If
                '''----------------------------------------------------
                ''' End of coordinate transformation
                '''----------------------------------------------------
                lenContourDataArray += 1
                ''' progressbar update code
                If bShowProgressBar = True Then
                    lUserProgressBarStatus = oUserProgressBar.UpdateProgress(lenContourDataArray)
                End If

            Next EdgeSchleife
        Next lSwBodyIterator
        ' The bar is closed once after all bodies, not per body.
        boolstatus = oUserProgressBar.End()
    End Sub
    ''' <summary>
    ''' Rebuilds madblPoints from aAllCurveParams and returns in lDataset the number of points
    ''' written. Columns whose row 8 is neither 3001 nor 3002, such as the trailing zero column, add
    ''' nothing.
    ''' </summary>
    Public Sub EdgeAnalysis(ByRef aAllCurveParams(,) As Double, ByRef lDataset As Long)

        ' ReDim Preserve may change only the last dimension; cutting it to one column keeps only
        ' the first point of any earlier run.
        ReDim Preserve BroVAst_Bruchkantenansicht1.madblPoints(2, 0)
        lDataset = 0
        Dim lIndex As Integer
        Dim dblType As Double
        For lIndex = 0 To UBound(aAllCurveParams, 2)
            dblType = aAllCurveParams(8, lIndex)

            ' Type 3001 rows add two points, the start point (rows 0 to 2) and the end point (rows
            ' 3 to 5).
            If dblType = 3001 Then
                ' Every point write is preceded by ArrayRedim, so column lDataset must exist by
                ' the time it returns.
                BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(0, lIndex)
                BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(1, lIndex)
                BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(2, lIndex)
                lDataset += 1
                BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(3, lIndex)
                BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(4, lIndex)
                BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(5, lIndex)
                lDataset += 1
            ElseIf dblType = 3002 Then
                ' Circle rows add the centre moved by the radius (row 17) in both directions along
                ' the two axes other than the axis's first nonzero component, tested in X, Y, Z
                ' order. Centre (10, 20, 30) with radius 5 and axis along X gives (10, 25, 30),
                ' (10, 15, 30), (10, 20, 35) and (10, 20, 25). An all-zero axis adds no points.
                If aAllCurveParams(14, lIndex) <> 0 Then
                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex) + aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex) - aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1
                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex) + aAllCurveParams(17, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex) - aAllCurveParams(17, lIndex)
                    lDataset += 1
                ElseIf aAllCurveParams(15, lIndex) <> 0 Then
                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex) + aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex) - aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex) + aAllCurveParams(17, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex) - aAllCurveParams(17, lIndex)
                    lDataset += 1
                ElseIf aAllCurveParams(16, lIndex) <> 0 Then
                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex) + aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex) - aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex) + aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1

                    BroVAst_Bruchkantenansicht1.ArrayRedim(BroVAst_Bruchkantenansicht1.mbFirstReDimCall)
                    BroVAst_Bruchkantenansicht1.madblPoints(0, lDataset) = aAllCurveParams(11, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(1, lDataset) = aAllCurveParams(12, lIndex) - aAllCurveParams(17, lIndex)
                    BroVAst_Bruchkantenansicht1.madblPoints(2, lDataset) = aAllCurveParams(13, lIndex)
                    lDataset += 1
                End If
            End If
        Next lIndex
    End Sub


End Module
