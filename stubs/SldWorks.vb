' Stand-in for the SOLIDWORKS application object (SolidWorks.Interop.sldworks), written from the
' add-in's calls, plus the few host-side operations a user would trigger (open and close a
' document, click a menu entry). Not the real host: it does the plain work the add-in needs.
Namespace SolidWorks.Interop.sldworks

    Public Delegate Sub DSldWorksEvents_ActiveDocChangeNotifyEventHandler()
    Public Delegate Sub DSldWorksEvents_DocumentLoadNotifyEventHandler(ByVal docTitle As String, ByVal docPath As String)
    Public Delegate Sub DSldWorksEvents_FileNewNotify2EventHandler(ByVal newDoc As Object, ByVal doctype As Integer, ByVal templateName As String)
    Public Delegate Sub DSldWorksEvents_ActiveModelDocChangeNotifyEventHandler()

    Public Interface ISldWorks
        Sub OpenCHMHelp(ByVal HelpFile As String, ByVal HelpTopic As Integer)
    End Interface

    ''' <summary>The handlers of one event. The host's handlers answer an Integer, which a Visual
    ''' Basic event cannot declare, so a function handler comes wrapped in a new delegate each time
    ''' it is added or removed: a handler is therefore removed by its owner object.</summary>
    Public Class EventHandlers
        Private ReadOnly mItems As New List(Of [Delegate])

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Sub Add(ByVal handler As [Delegate])
            mItems.Add(handler)
        End Sub

        Public Sub Remove(ByVal handler As [Delegate])
            mItems.RemoveAll(Function(d) d.Target Is handler.Target)
        End Sub

        Public Sub Raise(ByVal ParamArray args As Object())
            For Each handler As [Delegate] In mItems.ToArray()
                handler.DynamicInvoke(args)
            Next
        End Sub
    End Class

    ''' <summary>A menu entry added with AddMenuItem3.</summary>
    Public Class MenuItem
        Public DocumentType As Integer
        Public Text As String
        Public Callback As String
        Public EnableMethod As String
    End Class

    Public Class SldWorks
        Implements ISldWorks

        Public ReadOnly ActiveDocChangeHandlers, DocumentLoadHandlers, FileNewHandlers, ActiveModelDocChangeHandlers As New EventHandlers()

        Public Custom Event ActiveDocChangeNotify As DSldWorksEvents_ActiveDocChangeNotifyEventHandler
            AddHandler(ByVal value As DSldWorksEvents_ActiveDocChangeNotifyEventHandler)
                ActiveDocChangeHandlers.Add(value)
            End AddHandler
            RemoveHandler(ByVal value As DSldWorksEvents_ActiveDocChangeNotifyEventHandler)
                ActiveDocChangeHandlers.Remove(value)
            End RemoveHandler
            RaiseEvent()
                ActiveDocChangeHandlers.Raise()
            End RaiseEvent
        End Event

        Public Custom Event DocumentLoadNotify As DSldWorksEvents_DocumentLoadNotifyEventHandler
            AddHandler(ByVal value As DSldWorksEvents_DocumentLoadNotifyEventHandler)
                DocumentLoadHandlers.Add(value)
            End AddHandler
            RemoveHandler(ByVal value As DSldWorksEvents_DocumentLoadNotifyEventHandler)
                DocumentLoadHandlers.Remove(value)
            End RemoveHandler
            RaiseEvent(ByVal docTitle As String, ByVal docPath As String)
                DocumentLoadHandlers.Raise(docTitle, docPath)
            End RaiseEvent
        End Event

        Public Custom Event FileNewNotify2 As DSldWorksEvents_FileNewNotify2EventHandler
            AddHandler(ByVal value As DSldWorksEvents_FileNewNotify2EventHandler)
                FileNewHandlers.Add(value)
            End AddHandler
            RemoveHandler(ByVal value As DSldWorksEvents_FileNewNotify2EventHandler)
                FileNewHandlers.Remove(value)
            End RemoveHandler
            RaiseEvent(ByVal newDoc As Object, ByVal doctype As Integer, ByVal templateName As String)
                FileNewHandlers.Raise(newDoc, doctype, templateName)
            End RaiseEvent
        End Event

        Public Custom Event ActiveModelDocChangeNotify As DSldWorksEvents_ActiveModelDocChangeNotifyEventHandler
            AddHandler(ByVal value As DSldWorksEvents_ActiveModelDocChangeNotifyEventHandler)
                ActiveModelDocChangeHandlers.Add(value)
            End AddHandler
            RemoveHandler(ByVal value As DSldWorksEvents_ActiveModelDocChangeNotifyEventHandler)
                ActiveModelDocChangeHandlers.Remove(value)
            End RemoveHandler
            RaiseEvent()
                ActiveModelDocChangeHandlers.Raise()
            End RaiseEvent
        End Event

        Public ReadOnly Documents As New List(Of ModelDoc2)
        Public ReadOnly Menus As New List(Of MenuItem)
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly UserPreferences As New Dictionary(Of Integer, Double)
        Public Property ActiveDoc As Object
        Public Property CommandInProgress As Boolean
        Public Property RevisionNumber As String = "30.0.0"
        Public Property Language As String = "english"
        Public Property CallbackObject As Object
        Public Property CommandManager As ICommandManager
        Public Property HelpFileOpened As String
        ''' <summary>The page on screen, Nothing when none is open.</summary>
        Public Property OpenPage As PropertyManagerPage2
        ''' <summary>Above 0 while a page notification runs.</summary>
        Friend NotificationDepth As Integer

        Public Function SetAddinCallbackInfo(ByVal ModuleHandle As Integer, ByVal AddinCallbacks As Object, ByVal Cookie As Integer) As Boolean
            CallbackObject = AddinCallbacks
            Return True
        End Function

        Public Function GetCommandManager(ByVal Cookie As Integer) As ICommandManager
            If CommandManager Is Nothing Then CommandManager = New ICommandManager()
            Return CommandManager
        End Function

        Public Function GetCurrentLanguage() As String
            Return Language
        End Function

        ''' <summary>
        ''' Any id but 6 gives an empty string in this stub, whereas SOLIDWORKS returns the
        ''' localized name of each of its menus.
        ''' </summary>
        Public Function GetLocalizedMenuName(ByVal MenuId As Integer) As String
            Return If(MenuId = 6, "&Help", "")
        End Function

        ''' <summary>
        ''' Position, HintString and BitmapFileName are ignored in this stub, and the answer is the
        ''' new entry's index in Menus.
        ''' </summary>
        Public Function AddMenuItem3(ByVal DocumentType As Integer, ByVal Cookie As Integer, ByVal MenuItem As String, ByVal Position As Integer, ByVal MenuCallback As String, ByVal MenuEnableMethod As String, ByVal HintString As String, ByVal BitmapFileName As String) As Integer
            Menus.Add(New MenuItem With {.DocumentType = DocumentType, .Text = MenuItem, .Callback = MenuCallback, .EnableMethod = MenuEnableMethod})
            Return Menus.Count - 1
        End Function

        Public Function RemoveMenu(ByVal DocType As Integer, ByVal MenuItemString As String, ByVal MenuCallback As String) As Boolean
            Return Menus.RemoveAll(Function(m) m.DocumentType = DocType And m.Text = MenuItemString And m.Callback = MenuCallback) > 0
        End Function

        ''' <summary>
        ''' Errors is always 0 and Options is ignored here, so the page is always created, whereas
        ''' SOLIDWORKS reports a failure through Errors.
        ''' </summary>
        Public Function CreatePropertyManagerPage(ByVal Title As String, ByVal Options As Integer, ByVal Handler As Object, ByRef Errors As Integer) As Object
            Errors = 0
            Return New PropertyManagerPage2(Me, Title, Handler)
        End Function

        ''' <summary>
        ''' A preference that was never put in UserPreferences answers 0 in this stub instead of a
        ''' value from the host's settings.
        ''' </summary>
        Public Function GetUserPreferenceDoubleValue(ByVal UserPreferenceValue As Integer) As Double
            Dim value As Double
            UserPreferences.TryGetValue(UserPreferenceValue, value)
            Return value
        End Function

        ''' <summary>
        ''' The returned bar draws nothing: Start prints a line to the console and every other call
        ''' answers a fixed value.
        ''' </summary>
        Public Function GetUserProgressBar(ByRef ProgressBar As UserProgressBar) As Boolean
            ProgressBar = New UserProgressBar()
            Return True
        End Function

        Public Function GetMathUtility() As Object
            Return New MathUtility()
        End Function

        Public Function GetFirstDocument() As Object
            Return If(Documents.Count > 0, Documents(0), Nothing)
        End Function

        Public Sub SendMsgToUser(ByVal Message As String)
            Messages.Add(Message)
            Console.WriteLine("Message: " & Message)
        End Sub

        ''' <summary>
        ''' No box is shown and nothing waits for the user: Icon and Buttons are ignored and the
        ''' answer is always 1, whereas SOLIDWORKS returns the button the user pressed.
        ''' </summary>
        Public Function SendMsgToUser2(ByVal Message As String, ByVal Icon As Integer, ByVal Buttons As Integer) As Integer
            SendMsgToUser(Message)
            Return 1
        End Function

        ''' <summary>
        ''' Only the file name is recorded; no help window opens and HelpTopic is ignored.
        ''' </summary>
        Public Sub OpenCHMHelp(ByVal HelpFile As String, ByVal HelpTopic As Integer) Implements ISldWorks.OpenCHMHelp
            HelpFileOpened = HelpFile
        End Sub

#Region "What the user does"
        ''' <summary>Opens a drawing file (format: DrawingFile) with its models, makes the drawing active
        ''' and raises the load event for each document.</summary>
        Public Function OpenDoc(ByVal FileName As String) As DrawingDoc
            Dim loaded As List(Of ModelDoc2) = DrawingFile.Load(Me, FileName)
            Documents.AddRange(loaded)
            Dim drawing As DrawingDoc = loaded.OfType(Of DrawingDoc)().First()
            ActiveDoc = drawing
            For Each doc As ModelDoc2 In loaded
                RaiseEvent DocumentLoadNotify(doc.GetTitle(), doc.PathName)
            Next
            RaiseEvent ActiveDocChangeNotify()
            RaiseEvent ActiveModelDocChangeNotify()
            Return drawing
        End Function

        Public Sub ActivateDoc(ByVal Doc As ModelDoc2)
            ActiveDoc = Doc
            RaiseEvent ActiveDocChangeNotify()
            RaiseEvent ActiveModelDocChangeNotify()
        End Sub

        ''' <summary>Closes a document: it raises its destroy event and leaves the list.</summary>
        Public Sub CloseDoc(ByVal Doc As ModelDoc2)
            Doc.RaiseDestroyNotify()
            Documents.Remove(Doc)
            If ActiveDoc Is Doc Then ActivateDoc(If(Documents.Count > 0, Documents(0), Nothing))
        End Sub

        ''' <summary>Clicks a command or menu entry by its text. The enable method is asked on the
        ''' callback object first; the callback runs only when it answers 1. An enable name that
        ''' names no method counts as enabled. Answers whether the callback ran.</summary>
        Public Function ClickMenu(ByVal Text As String) As Boolean
            Dim callback As String = Nothing, enable As String = Nothing
            If CommandManager IsNot Nothing Then
                For Each group As ICommandGroup In CommandManager.Groups
                    For Each item As CommandItem In group.Items
                        If item.Name = Text Then callback = item.Callback : enable = item.EnableMethod
                    Next
                Next
            End If
            Dim docType As Integer = If(ActiveDoc Is Nothing, 0, DirectCast(ActiveDoc, ModelDoc2).GetType())
            For Each entry As MenuItem In Menus
                If entry.DocumentType = docType AndAlso entry.Text.Split("@"c)(0) = Text Then callback = entry.Callback : enable = entry.EnableMethod
            Next
            If callback Is Nothing Then Throw New ArgumentException("No menu entry " & Text)
            If CallbackObject.GetType().GetMethod(enable, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase) IsNot Nothing Then
                If CInt(CallByName(CallbackObject, enable, CallType.Method)) <> 1 Then Return False
            End If
            CallByName(CallbackObject, callback, CallType.Method)
            Return True
        End Function
#End Region

    End Class

    Public Class ICommandManager
        Public ReadOnly Groups As New List(Of ICommandGroup)

        ''' <summary>
        ''' ToolTip, Hint and Position are ignored in this stub, unlike SOLIDWORKS, which uses them
        ''' for the group's tooltip, hint and place.
        ''' </summary>
        Public Function CreateCommandGroup(ByVal UserID As Integer, ByVal Title As String, ByVal ToolTip As String, ByVal Hint As String, ByVal Position As Integer) As ICommandGroup
            Dim group As New ICommandGroup With {.UserID = UserID, .Title = Title}
            Groups.Add(group)
            Return group
        End Function

        Public Function RemoveCommandGroup(ByVal UserID As Integer) As Boolean
            Return Groups.RemoveAll(Function(g) g.UserID = UserID) > 0
        End Function
    End Class

    Public Class CommandItem
        Public Name As String
        Public ImageIndex As Integer
        Public Callback As String
        Public EnableMethod As String
    End Class

    Public Class ICommandGroup
        Public UserID As Integer
        Public Title As String
        Public Activated As Boolean
        Public ReadOnly Items As New List(Of CommandItem)
        Private ReadOnly mMenuPositions As New Dictionary(Of Integer, Integer)

        Public Property MenuPosition(ByVal DocumentType As Integer) As Integer
            Get
                Return mMenuPositions(DocumentType)
            End Get
            Set(ByVal value As Integer)
                mMenuPositions(DocumentType) = value
            End Set
        End Property
        Public Property LargeIconList As String
        Public Property SmallIconList As String
        Public Property LargeMainIcon As String
        Public Property SmallMainIcon As String
        Public Property HasToolbar As Boolean
        Public Property HasMenu As Boolean

        ''' <summary>
        ''' Position, HintString, ToolTip, UserID and MenuTBOption are dropped; only the name, image
        ''' index and the two method names are kept, for ClickMenu to find.
        ''' </summary>
        Public Function AddCommandItem2(ByVal Name As String, ByVal Position As Integer, ByVal HintString As String, ByVal ToolTip As String, ByVal ImageListIndex As Integer, ByVal CallbackFunction As String, ByVal EnableMethod As String, ByVal UserID As Integer, ByVal MenuTBOption As Integer) As Integer
            Items.Add(New CommandItem With {.Name = Name, .ImageIndex = ImageListIndex, .Callback = CallbackFunction, .EnableMethod = EnableMethod})
            Return Items.Count - 1
        End Function

        ''' <summary>
        ''' Only sets Activated: no menu or toolbar is built, unlike SOLIDWORKS, which creates the
        ''' group's user interface here.
        ''' </summary>
        Public Function Activate() As Boolean
            Activated = True
            Return True
        End Function
    End Class

    ''' <summary>Prints a line when started; does not wait.</summary>
    Public Class UserProgressBar
        Public Function Start(ByVal Lower As Integer, ByVal Upper As Integer, ByVal Title As String) As Boolean
            Console.WriteLine("Progress: " & Title)
            Return True
        End Function
        Public Function UpdateProgress(ByVal Position As Integer) As Integer
            Return 1
        End Function
        Public Function UpdateTitle(ByVal Title As String) As Boolean
            Return True
        End Function
        Public Function [End]() As Boolean
            Return True
        End Function
    End Class

End Namespace
