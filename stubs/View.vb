' Stand-in for the SOLIDWORKS drawing view, model geometry and math objects
' (SolidWorks.Interop.sldworks), written from the add-in's calls. Not the real host: a view shows
' its model from the front (x right, y up), circles as polylines; its outline is the geometry's box
' times the scale, placed at the view's position.
Namespace SolidWorks.Interop.sldworks

    Public Class View
        Public ReadOnly Property Name As String
        Public ReadOnly Doc As DrawingDoc
        Public ReadOnly Property ReferencedDocument As ModelDoc2
        Public Property ReferencedConfiguration As String = "Default"
        Public Property ScaleDecimal As Double
        Public Property Type As Integer = swconst.swDrawingViewTypes_e.swDrawingNamedView
        Public Property BreakLineGap As Double = 0.01
        Public ReadOnly BreakLines As New List(Of BreakLine)
        Public Lightweight As Boolean
        Public Broken As Boolean
        Private ReadOnly mPosition As Double()
        Private mDisplayMode As Integer = 2, mTangentEdges As Integer = 1, mUseParentDisplayMode As Boolean = True

        Public Sub New(ByVal doc As DrawingDoc, ByVal name As String, ByVal model As ModelDoc2, ByVal scale As Double, ByVal x As Double, ByVal y As Double)
            Me.Doc = doc
            Me.Name = name
            ReferencedDocument = model
            ScaleDecimal = scale
            mPosition = New Double() {x, y}
        End Sub

        Public Function GetName2() As String
            Return Name
        End Function

        Public ReadOnly Property Position As Double()
            Get
                Return CType(mPosition.Clone(), Double())
            End Get
        End Property

        Public ReadOnly Property Sheet As Sheet
            Get
                Return Doc.Sheet
            End Get
        End Property

        Public ReadOnly Property IsBroken As Boolean
            Get
                Return Broken
            End Get
        End Property

        Public Function IsLightweight() As Boolean
            Return Lightweight
        End Function

        Public Function SetLightweightToResolved() As Boolean
            Lightweight = False
            Return True
        End Function

        ''' <summary>
        ''' Always *Front in this stub, whereas SOLIDWORKS gives the orientation the view was made
        ''' with.
        ''' </summary>
        Public Function GetOrientationName() As String
            Return "*Front"
        End Function

        Public Function GetNextView() As Object
            Dim i As Integer = Doc.Views.IndexOf(Me)
            Return If(i + 1 < Doc.Views.Count, Doc.Views(i + 1), Nothing)
        End Function

#Region "Break lines"
        Public Function InsertBreak(ByVal Orientation As Integer, ByVal Position1 As Double, ByVal Position2 As Double, ByVal Style As Integer) As BreakLine
            Dim line As New BreakLine(Me, Orientation, Position1, Position2, Style)
            BreakLines.Add(line)
            Return line
        End Function

        ''' <summary>Nothing when the view has none.</summary>
        Public Function GetBreakLines() As Object
            Return If(BreakLines.Count = 0, Nothing, BreakLines.Cast(Of Object)().ToArray())
        End Function

        ''' <summary>
        ''' Options is ignored in this stub, so every break line is counted.
        ''' </summary>
        Public Function GetBreakLineCount(ByVal Options As Integer) As Integer
            Return BreakLines.Count
        End Function
#End Region

#Region "Display"
        Public Function GetDisplayMode2() As Integer
            Return mDisplayMode
        End Function
        Public Function GetUseParentDisplayMode() As Boolean
            Return mUseParentDisplayMode
        End Function
        ''' <summary>
        ''' This and GetDisplayEdgesInShadedMode always answer False here, and SetDisplayMode3
        ''' ignores its Facetted and Edges arguments, whereas SOLIDWORKS reports and sets the view's
        ''' own settings.
        ''' </summary>
        Public Function GetFacettedHlrDisplay() As Boolean
            Return False
        End Function
        Public Function GetDisplayEdgesInShadedMode() As Boolean
            Return False
        End Function
        Public Function GetDisplayTangentEdges2() As Integer
            Return mTangentEdges
        End Function
        Public Sub SetDisplayTangentEdges2(ByVal Value As Integer)
            mTangentEdges = Value
        End Sub
        Public Function SetDisplayMode3(ByVal UseParent As Boolean, ByVal Mode As Integer, ByVal Facetted As Boolean, ByVal Edges As Boolean) As Boolean
            mUseParentDisplayMode = UseParent
            mDisplayMode = Mode
            Return True
        End Function
#End Region

#Region "Geometry"
        ''' <summary>Each edge of the model, placed in the top model, as a polyline (x, y, z).</summary>
        Private Function Polylines() As List(Of Double()())
            Dim result As New List(Of Double()())
            AddPolylines(ReferencedDocument, New Double() {0, 0, 0}, result)
            Return result
        End Function

        Private Shared Sub AddPolylines(ByVal model As ModelDoc2, ByVal offset As Double(), ByVal result As List(Of Double()()))
            If TypeOf model Is PartDoc Then
                For Each body As Body2 In DirectCast(model, PartDoc).Bodies
                    For Each edge As Edge In body.Edges
                        result.Add(edge.Polyline().Select(Function(p) New Double() {p(0) + offset(0), p(1) + offset(1), p(2) + offset(2)}).ToArray())
                    Next
                Next
            ElseIf TypeOf model Is AssemblyDoc Then
                For Each component As Component2 In DirectCast(model, AssemblyDoc).Components
                    AddPolylines(component.Model, New Double() {offset(0) + component.Offset(0), offset(1) + component.Offset(1), offset(2) + component.Offset(2)}, result)
                Next
            End If
        End Sub

        ''' <summary>
        ''' CrossHatchOption is ignored in this stub, here and in GetPolyLinesAndCurves.
        ''' </summary>
        Public Function GetPolyLinesAndCurvesCount(ByVal CrossHatchOption As Integer, ByRef ArraySize As Integer) As Integer
            Dim lines As List(Of Double()()) = Polylines()
            ArraySize = lines.Sum(Function(l) 9 + 3 * l.Length)
            Return lines.Count
        End Function

        ''' <summary>One record a polyline: type 0, seven header values, the point count at offset
        ''' 8, then x, y, z of each point in model units.</summary>
        Public Function GetPolyLinesAndCurves(ByVal CrossHatchOption As Integer) As Double()
            Dim data As New List(Of Double)
            For Each line As Double()() In Polylines()
                data.AddRange(New Double() {0, 0, 0, 0, 0, 0, 0, 0, line.Length})
                For Each point As Double() In line
                    data.AddRange(point)
                Next
            Next
            Return data.ToArray()
        End Function

        ''' <summary>xmin, ymin, xmax, ymax on the sheet.</summary>
        Public Function GetOutline() As Double()
            Dim points As List(Of Double()) = Polylines().SelectMany(Function(l) l).ToList()
            If points.Count = 0 Then Return New Double() {mPosition(0), mPosition(1), mPosition(0), mPosition(1)}
            Return New Double() {points.Min(Function(p) p(0)) * ScaleDecimal + mPosition(0), points.Min(Function(p) p(1)) * ScaleDecimal + mPosition(1),
                                 points.Max(Function(p) p(0)) * ScaleDecimal + mPosition(0), points.Max(Function(p) p(1)) * ScaleDecimal + mPosition(1)}
        End Function

        ''' <summary>Model to sheet: rotation (front: none), translation to the view's position and
        ''' the view's scale.</summary>
        Public Function GetViewXform() As Object
            ' The rotation part is always the identity here, whereas SOLIDWORKS fills in the
            ' view's actual orientation.
            Return New Double() {1, 0, 0, 0, 1, 0, 0, 0, 1, mPosition(0), mPosition(1), 0, ScaleDecimal}
        End Function

        ''' <summary>The view's position on the sheet and its scale.</summary>
        Public Function GetXform() As Object
            Return New Double() {mPosition(0), mPosition(1), ScaleDecimal}
        End Function
#End Region
    End Class

    Public Class Body2
        Public ReadOnly Edges As New List(Of Edge)

        Public Function GetEdgeCount() As Integer
            Return Edges.Count
        End Function

        Public Function GetEdges() As Object
            Return Edges.ToArray()
        End Function
    End Class

    ''' <summary>A line from StartPoint to EndPoint, or a circle (Radius above 0) about Centre and Axis.</summary>
    Public Class Edge
        Public StartPoint, EndPoint, Centre, Axis As Double()
        Public Radius As Double

        Public Function GetCurve() As Curve
            Return New Curve(Me)
        End Function

        ''' <summary>Start point 0-2, end point 3-5, curve type at 8 (3001 line, 3002 circle).</summary>
        Public Function GetCurveParams2() As Object
            Dim line As Double()() = Polyline()
            Dim start As Double() = line(0), [end] As Double() = line(line.Length - 1)
            Return New Double() {start(0), start(1), start(2), [end](0), [end](1), [end](2), 0, 1, If(Radius > 0, 3002, 3001), 0, 0}
        End Function

        ''' <summary>A line's two ends, or 17 points around a circle, first and last alike.</summary>
        Friend Function Polyline() As Double()()
            If Radius <= 0 Then Return New Double()() {StartPoint, EndPoint}
            Dim n As Double() = Normalize(Axis)
            Dim u As Double() = Normalize(If(Math.Abs(n(0)) < 0.9, Cross(n, New Double() {1, 0, 0}), Cross(n, New Double() {0, 1, 0})))
            Dim v As Double() = Cross(n, u)
            Return Enumerable.Range(0, 17).Select(Function(i) Enumerable.Range(0, 3).Select(Function(k) Centre(k) + Radius * (Math.Cos(i * Math.PI / 8) * u(k) + Math.Sin(i * Math.PI / 8) * v(k))).ToArray()).ToArray()
        End Function

        Private Shared Function Cross(ByVal a As Double(), ByVal b As Double()) As Double()
            Return New Double() {a(1) * b(2) - a(2) * b(1), a(2) * b(0) - a(0) * b(2), a(0) * b(1) - a(1) * b(0)}
        End Function

        Private Shared Function Normalize(ByVal a As Double()) As Double()
            Dim length As Double = Math.Sqrt(a.Sum(Function(c) c * c))
            Return a.Select(Function(c) c / length).ToArray()
        End Function
    End Class

    Public Class Curve
        Private ReadOnly mEdge As Edge

        Friend Sub New(ByVal edge As Edge)
            mEdge = edge
        End Sub

        Public Function IsCircle() As Boolean
            Return mEdge.Radius > 0
        End Function

        ''' <summary>Centre 0-2, axis 3-5, radius 6.</summary>
        Public ReadOnly Property CircleParams As Double()
            Get
                Return New Double() {mEdge.Centre(0), mEdge.Centre(1), mEdge.Centre(2), mEdge.Axis(0), mEdge.Axis(1), mEdge.Axis(2), mEdge.Radius}
            End Get
        End Property
    End Class

    Public Class MathUtility
        Public Function CreatePoint(ByVal ArrayData As Object) As Object
            Return New MathPoint(ToDoubles(ArrayData, 3))
        End Function

        Public Function CreateVector(ByVal ArrayData As Object) As Object
            Return New MathVector(ToDoubles(ArrayData, 3))
        End Function

        Public Function CreateTransform(ByVal ArrayData As Object) As Object
            Return New MathTransform(ToDoubles(ArrayData, 13))
        End Function

        Private Shared Function ToDoubles(ByVal data As Object, ByVal count As Integer) As Double()
            Return DirectCast(data, IEnumerable).Cast(Of Object)().Take(count).Select(Function(o) CDbl(o)).ToArray()
        End Function
    End Class

    Public Class MathPoint
        Public ReadOnly Property ArrayData As Double()

        Public Sub New(ByVal data As Double())
            ArrayData = data
        End Sub

        ''' <summary>Rotation, then scale, then translation.</summary>
        Public Function MultiplyTransform(ByVal Transform As MathTransform) As MathPoint
            Dim turned As Double() = New MathVector(ArrayData).MultiplyTransform(Transform).ArrayData
            Return New MathPoint(Enumerable.Range(0, 3).Select(Function(k) turned(k) + Transform.ArrayData(9 + k)).ToArray())
        End Function
    End Class

    ''' <summary>A direction: a transform turns and scales it but does not move it.</summary>
    Public Class MathVector
        Public ReadOnly Property ArrayData As Double()

        Public Sub New(ByVal data As Double())
            ArrayData = data
        End Sub

        ''' <summary>Rotation, then scale.</summary>
        Public Function MultiplyTransform(ByVal Transform As MathTransform) As MathVector
            Dim t As Double() = Transform.ArrayData, v As Double() = ArrayData
            Return New MathVector(Enumerable.Range(0, 3).Select(Function(k) (t(3 * k) * v(0) + t(3 * k + 1) * v(1) + t(3 * k + 2) * v(2)) * t(12)).ToArray())
        End Function
    End Class

    ''' <summary>A 3x3 rotation (0-8), a translation (9-11) and a scale (12).</summary>
    Public Class MathTransform
        Public ReadOnly Property ArrayData As Double()

        Public Sub New(ByVal data As Double())
            ArrayData = data
        End Sub
    End Class

End Namespace
