' Stand-in for the SOLIDWORKS documents, selection, drawing views and break lines
' (SolidWorks.Interop.sldworks), written from the add-in's calls. Not the real host.
Namespace SolidWorks.Interop.sldworks

    Public Delegate Sub DestroyNotifyEventHandler()

    Public Class ModelDoc2
        Public ReadOnly DestroyHandlers As New EventHandlers()

        Public Custom Event DestroyNotify As DestroyNotifyEventHandler
            AddHandler(ByVal value As DestroyNotifyEventHandler)
                DestroyHandlers.Add(value)
            End AddHandler
            RemoveHandler(ByVal value As DestroyNotifyEventHandler)
                DestroyHandlers.Remove(value)
            End RemoveHandler
            RaiseEvent()
                DestroyHandlers.Raise()
            End RaiseEvent
        End Event

        Public ReadOnly Host As SldWorks
        Public ReadOnly Title As String
        Public PathName As String = ""
        Public ReadOnly UserPreferences As New Dictionary(Of Integer, Double)
        Public ReadOnly Configurations As New List(Of String) From {"Default"}
        Public ReadOnly Property SelectionManager As New SelectionMgr()
        Public ReadOnly Property Extension As ModelDocExtension
        Public ReadOnly Property ActiveView As New ModelView()
        Public ReadOnly Property ConfigurationManager As New ConfigurationManager()
        Private ReadOnly mType As Integer

        Public Sub New(ByVal host As SldWorks, ByVal title As String, ByVal type As Integer)
            Me.Host = host
            Me.Title = title
            mType = type
            Extension = New ModelDocExtension(Me)
            ConfigurationManager.ActiveConfiguration = New Configuration(Me, "Default")
        End Sub

        Public Shadows Function [GetType]() As Integer
            Return mType
        End Function

        Public Function GetTitle() As String
            Return Title
        End Function

        ''' <summary>The next open document of the host.</summary>
        Public Function GetNext() As Object
            Dim i As Integer = Host.Documents.IndexOf(Me)
            Return If(i >= 0 And i + 1 < Host.Documents.Count, Host.Documents(i + 1), Nothing)
        End Function

        ''' <summary>
        ''' A preference the file never set gives 0 here, while SOLIDWORKS returns the document's
        ''' own setting.
        ''' </summary>
        Public Function GetUserPreferenceDoubleValue(ByVal UserPreferenceValue As Integer) As Double
            Dim value As Double
            UserPreferences.TryGetValue(UserPreferenceValue, value)
            Return value
        End Function

        ''' <summary>
        ''' This stub only returns True and rebuilds nothing, unlike SOLIDWORKS, which rebuilds the
        ''' document.
        ''' </summary>
        Public Function EditRebuild3() As Boolean
            Return True
        End Function

        Public Function ShowConfiguration2(ByVal Name As String) As Boolean
            If Not Configurations.Contains(Name) Then Return False
            ConfigurationManager.ActiveConfiguration = New Configuration(Me, Name)
            Return True
        End Function

        Public Function GetActiveConfiguration() As Object
            Return ConfigurationManager.ActiveConfiguration
        End Function

        ''' <summary>Finds a selectable object by name and type, as SelectByID2 names it.</summary>
        Friend Overridable Function FindObject(ByVal name As String, ByVal type As String) As Object
            Return Nothing
        End Function

        Friend Sub RaiseDestroyNotify()
            RaiseEvent DestroyNotify()
        End Sub
    End Class

    Public Class DrawingDoc
        Inherits ModelDoc2
        Public ReadOnly Views As New List(Of View)
        Public Sheet As New Sheet()

        Public Sub New(ByVal host As SldWorks, ByVal title As String)
            MyBase.New(host, title, swconst.swDocumentTypes_e.swDocDRAWING)
        End Sub

        Public Function FindView(ByVal name As String) As View
            Return Views.FirstOrDefault(Function(v) v.Name = name)
        End Function

        Friend Overrides Function FindObject(ByVal name As String, ByVal type As String) As Object
            Return If(type.ToUpperInvariant() = "DRAWINGVIEW", FindView(name), Nothing)
        End Function

        Public Function GetFirstView() As Object
            Return Views.FirstOrDefault()
        End Function

        ''' <summary>Breaks the selected views.</summary>
        Public Sub BreakView()
            For Each view As View In SelectionManager.Objects().OfType(Of View)()
                view.Broken = True
            Next
        End Sub

        Public Sub UnBreakView()
            For Each view As View In SelectionManager.Objects().OfType(Of View)()
                view.Broken = False
            Next
        End Sub
    End Class

    Public Class PartDoc
        Inherits ModelDoc2
        Public ReadOnly Bodies As New List(Of Body2)

        Public Sub New(ByVal host As SldWorks, ByVal title As String)
            MyBase.New(host, title, swconst.swDocumentTypes_e.swDocPART)
        End Sub

        ''' <summary>
        ''' This stub ignores BodyType and VisibleOnly and returns every body, whereas SOLIDWORKS
        ''' returns only the bodies of the requested type and visibility.
        ''' </summary>
        Public Function GetBodies2(ByVal BodyType As Integer, ByVal VisibleOnly As Boolean) As Object
            Return Bodies.ToArray()
        End Function
    End Class

    ''' <summary>An assembly: its components place models by a translation, in a configuration.</summary>
    Public Class AssemblyDoc
        Inherits ModelDoc2
        Public ReadOnly Components As New List(Of Component2)

        Public Sub New(ByVal host As SldWorks, ByVal title As String)
            MyBase.New(host, title, swconst.swDocumentTypes_e.swDocASSEMBLY)
        End Sub
    End Class

    Public Class Configuration
        Public ReadOnly Property Name As String
        Private ReadOnly mModel As ModelDoc2

        Friend Sub New(ByVal model As ModelDoc2, ByVal name As String)
            mModel = model
            Me.Name = name
        End Sub

        ''' <summary>The assembly itself as a component, its components below it.</summary>
        Public Function GetRootComponent() As Object
            Return New Component2(mModel, New Double() {0, 0, 0}, Name)
        End Function
    End Class

    Public Class ConfigurationManager
        Public Property ActiveConfiguration As Configuration
    End Class

    Public Class Component2
        Public ReadOnly Model As ModelDoc2
        ''' <summary>The translation from the component's model into the top assembly.</summary>
        Public ReadOnly Offset As Double()
        Public ReadOnly Property ReferencedConfiguration As String

        Public Sub New(ByVal model As ModelDoc2, ByVal offset As Double(), ByVal configuration As String)
            Me.Model = model
            Me.Offset = offset
            ReferencedConfiguration = configuration
        End Sub

        Public Function GetModelDoc() As Object
            Return Model
        End Function

        ''' <summary>The components of a sub-assembly, placed in the top assembly.</summary>
        Public Function GetChildren() As Object
            Dim assembly As AssemblyDoc = TryCast(Model, AssemblyDoc)
            If assembly Is Nothing Then Return New Object() {}
            Return assembly.Components.Select(Function(c) New Component2(c.Model, New Double() {Offset(0) + c.Offset(0), Offset(1) + c.Offset(1), Offset(2) + c.Offset(2)}, c.ReferencedConfiguration)).ToArray()
        End Function

        Public ReadOnly Property Transform2 As MathTransform
            Get
                Return New MathTransform(New Double() {1, 0, 0, 0, 1, 0, 0, 0, 1, Offset(0), Offset(1), Offset(2), 1})
            End Get
        End Property
    End Class

    Public Class ModelDocExtension
        Private ReadOnly mDoc As ModelDoc2

        Friend Sub New(ByVal doc As ModelDoc2)
            mDoc = doc
        End Sub

        ''' <summary>Selects an object by name. While a page is open and no page notification runs,
        ''' a selection whose mark is a selection box's mark is submitted to the page first.</summary>
        Public Function SelectByID2(ByVal Name As String, ByVal Type As String, ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Append As Boolean, ByVal Mark As Integer, ByVal Callout As Object, ByVal SelectOption As Integer) As Boolean
            Dim target As Object = mDoc.FindObject(Name, Type)
            If target Is Nothing Then Return False
            Dim page As PropertyManagerPage2 = mDoc.Host.OpenPage
            If page IsNot Nothing AndAlso mDoc.Host.NotificationDepth = 0 Then
                Dim box As PropertyManagerPageSelectionbox = page.Controls.OfType(Of PropertyManagerPageSelectionbox)().FirstOrDefault(Function(b) b.Mark = Mark)
                If box IsNot Nothing Then Return page.Submit(box, target, Append)
            End If
            mDoc.SelectionManager.Add(target, Mark, Append)
            Return True
        End Function

        Public Function MultiSelect(ByVal Objects As Object, ByVal AppendFlag As Boolean, ByVal Data As Object) As Integer
            If Not AppendFlag Then mDoc.SelectionManager.Clear()
            For Each item As Object In Objects
                mDoc.SelectionManager.Add(item, 0, True)
            Next
            Return mDoc.SelectionManager.GetSelectedObjectCount2(-1)
        End Function

        ''' <summary>Deletes the selected break lines from their views.</summary>
        Public Function DeleteSelection2(ByVal Options As Integer) As Boolean
            Dim selected As List(Of Object) = mDoc.SelectionManager.Objects()
            If selected.Count = 0 OrElse Not selected.All(Function(o) TypeOf o Is BreakLine) Then Return False
            For Each line As BreakLine In selected
                line.View.BreakLines.Remove(line)
            Next
            mDoc.SelectionManager.Clear()
            Return True
        End Function
    End Class

    Public Class SelectionMgr
        Private ReadOnly mEntries As New List(Of KeyValuePair(Of Object, Integer))

        Friend Shared Function [TypeOf](ByVal item As Object) As Integer
            Return If(TypeOf item Is View, swconst.swSelectType_e.swSelDRAWINGVIEWS, If(TypeOf item Is BreakLine, swconst.swSelectType_e.swSelBREAKLINES, 0))
        End Function

        Public Function Objects() As List(Of Object)
            Return mEntries.Select(Function(e) e.Key).ToList()
        End Function

        Friend Sub Add(ByVal item As Object, ByVal mark As Integer, ByVal append As Boolean)
            If Not append Then mEntries.Clear()
            Remove(item)
            mEntries.Add(New KeyValuePair(Of Object, Integer)(item, mark))
        End Sub

        Friend Sub Remove(ByVal item As Object)
            mEntries.RemoveAll(Function(e) e.Key Is item)
        End Sub

        Friend Sub RemoveMark(ByVal mark As Integer)
            mEntries.RemoveAll(Function(e) e.Value = mark)
        End Sub

        Friend Sub Clear()
            mEntries.Clear()
        End Sub

        Private Function Marked(ByVal mark As Integer) As List(Of Object)
            Return mEntries.Where(Function(e) mark = -1 OrElse e.Value = mark).Select(Function(e) e.Key).ToList()
        End Function

        Public Function GetSelectedObjectCount2(ByVal Mark As Integer) As Integer
            Return Marked(Mark).Count
        End Function

        ''' <summary>Index starts at 1, among the objects with this mark (-1: all).</summary>
        Public Function GetSelectedObject6(ByVal Index As Integer, ByVal Mark As Integer) As Object
            Dim list As List(Of Object) = Marked(Mark)
            Return If(Index >= 1 And Index <= list.Count, list(Index - 1), Nothing)
        End Function

        ''' <summary>
        ''' Objects other than views and break lines report 0 here, whereas SOLIDWORKS reports their
        ''' own selection types.
        ''' </summary>
        Public Function GetSelectedObjectType3(ByVal Index As Integer, ByVal Mark As Integer) As Integer
            Return [TypeOf](GetSelectedObject6(Index, Mark))
        End Function

        Public Function DeSelect2(ByVal Index As Integer, ByVal Mark As Integer) As Boolean
            Dim item As Object = GetSelectedObject6(Index, Mark)
            If item Is Nothing Then Return False
            Remove(item)
            Return True
        End Function
    End Class

    Public Class ModelView
        Public OffsetX, OffsetY As Double

        Public Sub TranslateBy(ByVal X As Double, ByVal Y As Double)
            OffsetX += X
            OffsetY += Y
        End Sub
    End Class

    Public Class Sheet
        Public Width As Double = 0.42
        Public Height As Double = 0.297

        Public Function GetSize(ByRef Width As Double, ByRef Height As Double) As Integer
            Width = Me.Width
            Height = Me.Height
            Return 0
        End Function
    End Class

    Public Class BreakLine
        Public ReadOnly View As View
        Public ReadOnly Property Orientation As Integer
        Public ReadOnly Property Style As Integer
        Private ReadOnly mPosition As Double() = New Double(1) {}

        Friend Sub New(ByVal view As View, ByVal orientation As Integer, ByVal position1 As Double, ByVal position2 As Double, ByVal style As Integer)
            Me.View = view
            Me.Orientation = orientation
            Me.Style = style
            SetPosition(position1, position2)
        End Sub

        Public Function GetPosition(ByVal Index As Integer) As Double
            Return mPosition(Index)
        End Function

        Public Function SetPosition(ByVal Position1 As Double, ByVal Position2 As Double) As Boolean
            mPosition(0) = Position1
            mPosition(1) = Position2
            Return True
        End Function
    End Class

End Namespace
