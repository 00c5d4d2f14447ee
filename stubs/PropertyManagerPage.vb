' Stand-in for the SOLIDWORKS property-manager page and its controls
' (SolidWorks.Interop.sldworks), written from the add-in's calls. Not the real host. Show returns at
' once and the page stays open; the user's actions on it change a control and notify the handler.
Imports SolidWorks.Interop.swpublished

Namespace SolidWorks.Interop.sldworks

    Public Class PropertyManagerPage2
        Public ReadOnly Title As String
        Public ReadOnly Handler As PropertyManagerPage2Handler5
        Public ReadOnly Controls As New List(Of PropertyManagerPageControl)
        Public Message As String
        Private ReadOnly mHost As SldWorks

        Friend Sub New(ByVal host As SldWorks, ByVal title As String, ByVal handler As Object)
            mHost = host
            Me.Title = title
            Me.Handler = DirectCast(handler, PropertyManagerPage2Handler5)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return mHost.OpenPage Is Me
            End Get
        End Property

        ''' <summary>
        ''' Only the text is stored in this stub, and Visibility, Expanded and Caption are ignored,
        ''' whereas SOLIDWORKS uses them to show the message on the page.
        ''' </summary>
        Public Function SetMessage3(ByVal Message As String, ByVal Visibility As Integer, ByVal Expanded As Integer, ByVal Caption As String) As Boolean
            Me.Message = Message
            Return True
        End Function

        ''' <summary>
        ''' Options is ignored in this stub, unlike SOLIDWORKS, which reads it to decide the group's
        ''' visibility, expansion and check box.
        ''' </summary>
        Public Function AddGroupBox(ByVal Id As Integer, ByVal Caption As String, ByVal Options As Integer) As Object
            Return Add(New PropertyManagerPageGroup(), Id, Caption)
        End Function

        Friend Function Add(ByVal control As PropertyManagerPageControl, ByVal id As Integer, ByVal caption As String) As PropertyManagerPageControl
            control.Id = id
            control.Caption = caption
            control.Page = Me
            Controls.Add(control)
            Return control
        End Function

        ''' <summary>The first control of type T with this id.</summary>
        Public Function Control(Of T As PropertyManagerPageControl)(ByVal Id As Integer) As T
            Return Controls.OfType(Of T)().First(Function(c) c.Id = Id)
        End Function

        Friend ReadOnly Property Document As ModelDoc2
            Get
                Return DirectCast(mHost.ActiveDoc, ModelDoc2)
            End Get
        End Property

        ''' <summary>Runs a handler call as a page notification.</summary>
        Friend Sub Notify(ByVal action As Action)
            mHost.NotificationDepth += 1
            Try
                action()
            Finally
                mHost.NotificationDepth -= 1
            End Try
        End Sub

        ''' <summary>Offers an object to the selection box; it joins the box only when the handler
        ''' accepts it.</summary>
        Friend Function Submit(ByVal box As PropertyManagerPageSelectionbox, ByVal selection As Object, ByVal append As Boolean) As Boolean
            Dim accepted As Boolean
            Dim itemText As String = ""
            Notify(Sub() accepted = Handler.OnSubmitSelection(box.Id, selection, SelectionMgr.TypeOf(selection), itemText))
            If accepted Then
                If box.SingleEntityOnly Then Document.SelectionManager.RemoveMark(box.Mark)
                Document.SelectionManager.Add(selection, box.Mark, True)
            End If
            Return accepted
        End Function

        ''' <summary>Opens the page: what is already selected is submitted to the selection box, then
        ''' AfterActivation runs. The page stays open until OK or Cancel.</summary>
        Public Function Show() As Integer
            mHost.OpenPage = Me
            Dim box As PropertyManagerPageSelectionbox = Controls.OfType(Of PropertyManagerPageSelectionbox)().FirstOrDefault()
            If box IsNot Nothing AndAlso Document IsNot Nothing Then
                For Each selected As Object In Document.SelectionManager.Objects()
                    If Not Submit(box, selected, True) Then Document.SelectionManager.Remove(selected)
                Next
            End If
            Notify(Sub() Handler.AfterActivation())
            Return 0
        End Function

#Region "What the user does on the open page"
        Public Sub SelectView(ByVal Name As String)
            Dim view As View = DirectCast(Document, DrawingDoc).FindView(Name)
            Dim box As PropertyManagerPageSelectionbox = Controls.OfType(Of PropertyManagerPageSelectionbox)().First()
            If Submit(box, view, True) Then Notify(Sub() Handler.OnSelectionboxListChanged(box.Id, box.ItemCount))
        End Sub

        Public Sub PressButton(ByVal Id As Integer)
            Notify(Sub() Handler.OnButtonPress(Id))
        End Sub

        Public Sub MoveSlider(ByVal Id As Integer, ByVal Position As Integer)
            Control(Of PropertyManagerPageSlider)(Id).Position = Position
            Notify(Sub() Handler.OnSliderPositionChanged(Id, Position))
            Notify(Sub() Handler.OnSliderTrackingCompleted(Id, Position))
        End Sub

        Public Sub TypeNumber(ByVal Id As Integer, ByVal Value As Double)
            Control(Of PropertyManagerPageNumberbox)(Id).Value = Value
            Notify(Sub() Handler.OnNumberboxChanged(Id, Value))
        End Sub

        Public Sub TickBox(ByVal Id As Integer, ByVal Checked As Boolean)
            Control(Of PropertyManagerPageCheckbox)(Id).Checked = Checked
            Notify(Sub() Handler.OnCheckboxCheck(Id, Checked))
        End Sub

        Public Sub CheckGroup(ByVal Id As Integer, ByVal Checked As Boolean)
            Control(Of PropertyManagerPageGroup)(Id).Checked = Checked
            Notify(Sub() Handler.OnGroupCheck(Id, Checked))
        End Sub

        Public Sub PickItem(ByVal Id As Integer, ByVal Item As Integer)
            Control(Of PropertyManagerPageCombobox)(Id).CurrentSelection = CShort(Item)
            Notify(Sub() Handler.OnComboboxSelectionChanged(Id, Item))
        End Sub

        Public Sub PressHelp()
            Notify(Sub() Handler.OnHelp())
        End Sub

        Public Sub Ok()
            Close(1)
        End Sub

        Public Sub Cancel()
            Close(2)
        End Sub

        Private Sub Close(ByVal reason As Integer)
            mHost.OpenPage = Nothing
            Notify(Sub() Handler.OnClose(reason))
            Notify(Sub() Handler.AfterClose())
        End Sub
#End Region

    End Class

    Public Class PropertyManagerPageControl
        Public Id As Integer
        Public Caption As String
        Friend Page As PropertyManagerPage2
    End Class

    Public Class PropertyManagerPageGroup
        Inherits PropertyManagerPageControl
        Public Property Checked As Boolean

        ''' <summary>
        ''' LeftAlign, Options and Tip are ignored in this stub, unlike SOLIDWORKS, which uses them
        ''' for the control's layout, behaviour and tooltip.
        ''' </summary>
        Public Function AddControl(ByVal Id As Integer, ByVal ControlType As Short, ByVal Caption As String, ByVal LeftAlign As Short, ByVal Options As Integer, ByVal Tip As String) As Object
            Dim control As PropertyManagerPageControl
            Select Case ControlType
                Case swconst.swControlType_e.swControlType_Selectionbox : control = New PropertyManagerPageSelectionbox()
                Case swconst.swControlType_e.swControlType_Slider : control = New PropertyManagerPageSlider()
                Case swconst.swControlType_e.swControlType_Numberbox : control = New PropertyManagerPageNumberbox()
                Case swconst.swControlType_e.swControlType_Checkbox : control = New PropertyManagerPageCheckbox()
                Case swconst.swControlType_e.swControlType_Combobox : control = New PropertyManagerPageCombobox()
                Case swconst.swControlType_e.swControlType_Button : control = New PropertyManagerPageButton()
                Case Else : control = New PropertyManagerPageLabel()
            End Select
            Return Page.Add(control, Id, Caption)
        End Function
    End Class

    Public Class PropertyManagerPageLabel
        Inherits PropertyManagerPageControl
    End Class

    Public Class PropertyManagerPageButton
        Inherits PropertyManagerPageControl
    End Class

    Public Class PropertyManagerPageCheckbox
        Inherits PropertyManagerPageControl
        Public Property Checked As Boolean
    End Class

    Public Class PropertyManagerPageSelectionbox
        Inherits PropertyManagerPageControl
        Public Property Height As Integer
        Public Property SingleEntityOnly As Boolean
        Public Property AllowMultipleSelectOfSameEntity As Boolean
        Public Property Mark As Integer
        Public Property CurrentSelection As Integer
        Public Filters As Object

        ''' <summary>
        ''' The filter is only stored: neither Submit nor Show checks it, so any object can reach
        ''' the handler, whereas SOLIDWORKS lets only the filtered types be selected into the box.
        ''' </summary>
        Public Function SetSelectionFilters(ByVal SelType As Object) As Boolean
            Filters = SelType
            Return True
        End Function

        ''' <summary>The selected objects that carry this box's mark.</summary>
        Public ReadOnly Property ItemCount As Integer
            Get
                Return Page.Document.SelectionManager.GetSelectedObjectCount2(Mark)
            End Get
        End Property

        Public Function GetSelectionFocus() As Boolean
            Return True
        End Function
    End Class

    Public Class PropertyManagerPageSlider
        Inherits PropertyManagerPageControl
        Public Property Position As Integer
        Public Property PageSize As Integer
        Public Property TickFrequency As Integer
        Public Property Style As Integer
        Public Minimum, Maximum As Integer

        Public Sub SetRange(ByVal Min As Integer, ByVal Max As Integer)
            Minimum = Min
            Maximum = Max
        End Sub
    End Class

    Public Class PropertyManagerPageNumberbox
        Inherits PropertyManagerPageControl
        Public Property Value As Double
        Public Property Style As Integer
        Public Minimum, Maximum As Double

        ''' <summary>
        ''' Only Min and Max are kept, and Value is never held to them; Units, Inclusive and the
        ''' increments are ignored here, while SOLIDWORKS uses them to format and step the box.
        ''' </summary>
        Public Function SetRange2(ByVal Units As Integer, ByVal Min As Double, ByVal Max As Double, ByVal Inclusive As Boolean, ByVal Increment As Double, ByVal FastIncrement As Double, ByVal SlowIncrement As Double) As Boolean
            Minimum = Min
            Maximum = Max
            Return True
        End Function
    End Class

    Public Class PropertyManagerPageCombobox
        Inherits PropertyManagerPageControl
        Public ReadOnly Items As New List(Of String)
        Public Property Style As Integer
        Public Property CurrentSelection As Short

        Public Sub AddItems(ByVal Texts As Object)
            For Each text As String In Texts
                Items.Add(text)
            Next
        End Sub
    End Class

End Namespace
