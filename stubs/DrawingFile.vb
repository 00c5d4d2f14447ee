' Stand-in for a SOLIDWORKS drawing file: a small text file that the stand-in host opens. Not the
' real format. One statement a line, words split by blanks, '#' starts a comment; lengths in metres.
'   sheet WIDTH HEIGHT                       sheet size
'   pref ID VALUE                            a document user preference (11: break line gap)
'   part NAME                                a part; the lines below it add to it:
'     line X1 Y1 Z1 X2 Y2 Z2                 a straight edge
'     circle CX CY CZ AX AY AZ R             a circular edge (centre, axis, radius)
'     config NAME                            one more configuration
'   assembly NAME                            an assembly; the lines below it add to it:
'     component MODEL DX DY DZ [CONFIG]      a part or assembly placed by a translation
'   view NAME MODEL SCALE X Y [FLAG...]      a drawing view; flags: lightweight, detail, broken,
'                                            gap=VALUE (break line gap), config=NAME
'   break VIEW ORIENTATION POS1 POS2 STYLE   an existing break line (1 horizontal, 2 vertical)
Imports System.Globalization

Namespace SolidWorks.Interop.sldworks

    Public Module DrawingFile

        Public Function Load(ByVal host As SldWorks, ByVal fileName As String) As List(Of ModelDoc2)
            Dim drawing As New DrawingDoc(host, IO.Path.GetFileName(fileName)) With {.PathName = IO.Path.GetFullPath(fileName)}
            Dim models As New Dictionary(Of String, ModelDoc2)
            Dim current As ModelDoc2 = Nothing
            For Each raw As String In IO.File.ReadAllLines(fileName)
                Dim w As String() = raw.Split("#"c)(0).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If w.Length = 0 Then Continue For
                Select Case w(0)
                    Case "sheet"
                        drawing.Sheet.Width = Number(w(1))
                        drawing.Sheet.Height = Number(w(2))
                    Case "pref"
                        drawing.UserPreferences(CInt(w(1))) = Number(w(2))
                    Case "part"
                        current = New PartDoc(host, w(1))
                        DirectCast(current, PartDoc).Bodies.Add(New Body2())
                        models.Add(w(1), current)
                    Case "assembly"
                        current = New AssemblyDoc(host, w(1))
                        models.Add(w(1), current)
                    Case "line"
                        DirectCast(current, PartDoc).Bodies(0).Edges.Add(New Edge With {.StartPoint = Numbers(w, 1, 3), .EndPoint = Numbers(w, 4, 3)})
                    Case "circle"
                        DirectCast(current, PartDoc).Bodies(0).Edges.Add(New Edge With {.Centre = Numbers(w, 1, 3), .Axis = Numbers(w, 4, 3), .Radius = Number(w(7))})
                    Case "config"
                        current.Configurations.Add(w(1))
                    Case "component"
                        DirectCast(current, AssemblyDoc).Components.Add(New Component2(models(w(1)), Numbers(w, 2, 3), If(w.Length > 5, w(5), "Default")))
                    Case "view"
                        Dim view As New View(drawing, w(1), models(w(2)), Number(w(3)), Number(w(4)), Number(w(5)))
                        For Each flag As String In w.Skip(6)
                            Dim pair As String() = flag.Split("="c)
                            Select Case pair(0)
                                Case "lightweight" : view.Lightweight = True
                                Case "detail" : view.Type = swconst.swDrawingViewTypes_e.swDrawingDetailView
                                Case "broken" : view.Broken = True
                                Case "gap" : view.BreakLineGap = Number(pair(1))
                                Case "config" : view.ReferencedConfiguration = pair(1)
                                Case Else : Throw New FormatException("Unknown view flag " & flag)
                            End Select
                        Next
                        drawing.Views.Add(view)
                    Case "break"
                        drawing.FindView(w(1)).InsertBreak(CInt(w(2)), Number(w(3)), Number(w(4)), CInt(w(5)))
                    Case Else
                        Throw New FormatException("Unknown statement " & w(0))
                End Select
            Next
            Dim loaded As New List(Of ModelDoc2) From {drawing}
            loaded.AddRange(models.Values)
            Return loaded
        End Function

        Private Function Number(ByVal text As String) As Double
            Return Double.Parse(text, CultureInfo.InvariantCulture)
        End Function

        Private Function Numbers(ByVal words As String(), ByVal first As Integer, ByVal count As Integer) As Double()
            Return words.Skip(first).Take(count).Select(AddressOf Number).ToArray()
        End Function

    End Module

End Namespace
