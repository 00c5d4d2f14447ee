Imports SolidWorks.Interop.sldworks

''' <summary>
''' Listens to one open document for the add-in. When the document is destroyed, its events are
''' released and the add-in drops it through SwAddin.DetachModelEventHandler.
''' </summary>
Public MustInherit Class DocumentEventHandler

    ''' <summary>
    ''' These fields are set only by Init, so Init must run before AttachEventHandlers or
    ''' DetachEventHandlers, which read document and userAddin.
    ''' </summary>
    Protected iSwApp As SldWorks
    Protected userAddin As SwAddin
    Protected document As ModelDoc2

    Public Function Init(ByVal sw As SldWorks, ByVal addin As SwAddin, ByVal model As ModelDoc2) As Boolean
        iSwApp = sw
        userAddin = addin
        document = model
        Return True
    End Function

    ''' <summary>
    ''' Attaches to the document's events; Nothing releases them.
    ''' </summary>
    Protected MustOverride Sub HookDocument(ByVal model As ModelDoc2)

    ''' <summary>
    ''' HookDocument assigns the subclass's WithEvents field, and that assignment is what connects
    ''' its Handles method to the document's DestroyNotify.
    ''' </summary>
    Public Function AttachEventHandlers() As Boolean
        HookDocument(document)
        Return True
    End Function

    ''' <summary>
    ''' The events are released first, by assigning Nothing to the WithEvents field, and only then
    ''' does the add-in drop the document, so no handler stays attached to a document the add-in no
    ''' longer tracks.
    ''' </summary>
    Public Function DetachEventHandlers() As Boolean
        HookDocument(Nothing)
        userAddin.DetachModelEventHandler(document)
        Return True
    End Function

    ''' <summary>
    ''' Destroying the document runs the same release as an explicit detach, and the event gets 0 as
    ''' its result.
    ''' </summary>
    Protected Function OnDestroy() As Integer
        DetachEventHandlers()
        Return 0
    End Function

End Class

Public Class PartEventHandler
    Inherits DocumentEventHandler

    Dim WithEvents iPart As PartDoc

    Protected Overrides Sub HookDocument(ByVal model As ModelDoc2)
        ' The implicit conversion from ModelDoc2 needs the model to be a part document. A
        ' different document type fails the cast, while Nothing unhooks.
        iPart = model
    End Sub

    Function PartDoc_DestroyNotify() As Integer Handles iPart.DestroyNotify
        Return OnDestroy()
    End Function

End Class

Public Class AssemblyEventHandler
    Inherits DocumentEventHandler

    Dim WithEvents iAssembly As AssemblyDoc

    Protected Overrides Sub HookDocument(ByVal model As ModelDoc2)
        iAssembly = model
    End Sub

    Function AssemblyDoc_DestroyNotify() As Integer Handles iAssembly.DestroyNotify
        Return OnDestroy()
    End Function

End Class

Public Class DrawingEventHandler
    Inherits DocumentEventHandler

    Dim WithEvents iDrawing As DrawingDoc

    Protected Overrides Sub HookDocument(ByVal model As ModelDoc2)
        iDrawing = model
    End Sub

    Function DrawingDoc_DestroyNotify() As Integer Handles iDrawing.DestroyNotify
        Return OnDestroy()
    End Function

End Class
