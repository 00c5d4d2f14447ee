' Stand-in for the SOLIDWORKS add-in interfaces (SolidWorks.Interop.swpublished), written from
' the members the add-in implements. Not the real host.
Namespace SolidWorks.Interop.swpublished

    Public Interface SwAddin
        Function ConnectToSW(ByVal ThisSW As Object, ByVal Cookie As Integer) As Boolean
        Function DisconnectFromSW() As Boolean
    End Interface

    Public Interface PropertyManagerPage2Handler5
        Sub AfterClose()
        Sub AfterActivation()
        Sub OnCheckboxCheck(ByVal id As Integer, ByVal status As Boolean)
        Sub OnClose(ByVal reason As Integer)
        Sub OnComboboxEditChanged(ByVal id As Integer, ByVal text As String)
        Function OnActiveXControlCreated(ByVal id As Integer, ByVal status As Boolean) As Integer
        Sub OnButtonPress(ByVal id As Integer)
        Sub OnComboboxSelectionChanged(ByVal id As Integer, ByVal item As Integer)
        Sub OnGroupCheck(ByVal id As Integer, ByVal status As Boolean)
        Sub OnGroupExpand(ByVal id As Integer, ByVal status As Boolean)
        Function OnHelp() As Boolean
        Function OnPreview() As Boolean
        Function OnSubmitSelection(ByVal Id As Integer, ByVal Selection As Object, ByVal SelType As Integer, ByRef ItemText As String) As Boolean
        Function OnTabClicked(ByVal Id As Integer) As Boolean
        Function OnKeystroke(ByVal Wparam As Integer, ByVal Message As Integer, ByVal Lparam As Integer, ByVal Id As Integer) As Boolean
        Sub OnListboxSelectionChanged(ByVal id As Integer, ByVal item As Integer)
        Function OnNextPage() As Boolean
        Sub OnNumberboxChanged(ByVal id As Integer, ByVal val As Double)
        Sub OnOptionCheck(ByVal id As Integer)
        Function OnPreviousPage() As Boolean
        Sub OnSelectionboxCalloutCreated(ByVal id As Integer)
        Sub OnSelectionboxCalloutDestroyed(ByVal id As Integer)
        Sub OnSelectionboxFocusChanged(ByVal Id As Integer)
        Sub OnSelectionboxListChanged(ByVal id As Integer, ByVal item As Integer)
        Sub OnTextboxChanged(ByVal id As Integer, ByVal text As String)
        Sub OnPopupMenuItem(ByVal Id As Integer)
        Sub OnPopupMenuItemUpdate(ByVal Id As Integer, ByRef retval As Integer)
        Sub OnSliderPositionChanged(ByVal Id As Integer, ByVal Value As Double)
        Sub OnSliderTrackingCompleted(ByVal Id As Integer, ByVal Value As Double)
        Sub OnUndo()
        Sub OnWhatsNew()
    End Interface

End Namespace
