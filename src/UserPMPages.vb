' Builds two SolidWorks PropertyManager pages for a drawing add-in, one for adding breaks to a
' drawing view and one for deleting breaks, and registers a Help menu entry. Init must run first:
' it stores the application, add-in and add-in ID, then CreatePage creates both pages around their
' handler objects, and AddControls fills them with groups and controls whose starting values come
' from My.Settings. The break page's controls are gathered in moControls and passed to
' handlerBreak, and the delete page's selection box is passed to handlerDeleteBreaks.
' ShowPMPBreaks and ShowPMPDeleteBreaks only display pages that already exist, so they depend on
' Init having completed.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

Public Class UserPMPages
#Region "Member variables for menus"
    ''' <summary>
    ''' Set once by Init and read by CreatePage and AddControls; both must hold values before
    ''' CreatePage runs, because it creates the pages through iSwApp and forwards both objects to
    ''' the handlers.
    ''' </summary>
    Dim iSwApp As SldWorks
    Dim userAddin As SwAddin
#End Region
#Region "Member variables for PMP"
    ''' <summary>
    ''' Both handlers are created in CreatePage, so they stay Nothing until Init has run, and
    ''' ShowPMPBreaks dereferences handlerBreak directly.
    ''' </summary>
    Dim handlerBreak As PMPageHandlerBreak
    Dim handlerDeleteBreaks As PMPageHandlerDeleteBreaks


    Dim oPMPageBreaks As PropertyManagerPage2
    Dim oPMPageDeleteBreaks As PropertyManagerPage2
    ''' <summary>
    ''' Passed as the add-in identifier to AddMenuItem3 when the Help entries are registered.
    ''' </summary>
    Dim mAddinId As Integer
#End Region
#Region "PMP Controls for Break"
    Dim PMPBreakGroupSelection As PropertyManagerPageGroup
    Dim PMPBreakGroupVertical As PropertyManagerPageGroup
    Dim PMPBreakGroupHorizontal As PropertyManagerPageGroup
    Dim PMPBreakGroupOptions As PropertyManagerPageGroup
    Dim PMPBreakGroupPreview As PropertyManagerPageGroup

    Dim PMPBreakSelection As PropertyManagerPageSelectionbox

    Dim PMPLabelViewFactorVert As PropertyManagerPageLabel
    Dim PMPSliderViewFactorVert As PropertyManagerPageSlider
    Dim PMPLabelViewFactorHor As PropertyManagerPageLabel
    Dim PMPSliderViewFactorHor As PropertyManagerPageSlider
    Dim PMPLabelGapVert As PropertyManagerPageLabel
    Dim PMPSliderGapVert As PropertyManagerPageSlider
    Dim PMPLabelGapHor As PropertyManagerPageLabel
    Dim PMPSliderGapHor As PropertyManagerPageSlider
    Dim PMPLabelBreakLineGap As PropertyManagerPageLabel
    Dim PMPNumberBoxBreakLineGap As PropertyManagerPageNumberbox
    Dim PMPCheckboxBreakLineStyle As PropertyManagerPageCheckbox
    Dim PMPComboBreakLineStyle As PropertyManagerPageCombobox

    Dim PMPcmdRefresh As PropertyManagerPageButton

    ''' <summary>
    ''' In Visual Basic the bound is the last index, so the array has PMPBreakLastID + 1 slots,
    ''' indexed by control ID. Only the slots assigned in AddControls are filled; the label IDs get
    ''' no entry, so those slots stay Nothing, and any ID above PMPBreakLastID would throw when
    ''' assigned.
    ''' </summary>
    Dim moControls(PMPBreakLastID) As Object
#End Region
#Region "PMP Controls for Breaks Delete"
    ''' <summary>
    ''' The delete page keeps only these two controls; of them, only the selection box reaches its
    ''' handler, through Init2.
    ''' </summary>
    Dim PMPDeleteBreaksGroupSelection As PropertyManagerPageGroup
    Dim PMPDeleteBreaksSelection As PropertyManagerPageSelectionbox
#End Region


    ''' <summary>
    ''' The order matters: the fields must be stored before CreatePage uses them, and CreatePage
    ''' must run before AddControls, because AddControls adds groups to the page objects that
    ''' CreatePage creates.
    ''' </summary>
    Public Sub Init(sw As SldWorks, addin As SwAddin, AddinID As Integer)
        iSwApp = sw
        userAddin = addin
        mAddinId = AddinID

        CreatePage()
        AddControls()
    End Sub
    ''' <summary>
    ''' Clears the handler's mbPMPAlreadyActivated flag before every show, then re-checks each
    ''' optional group whose checked state the handler has recorded. Each re-check also raises
    ''' mbSettingsChanged, and a group whose flag is False keeps the state the page already has.
    ''' </summary>
    Public Sub ShowPMPBreaks()
        ' Call up our Property Manager Page (modal)
        handlerBreak.mbPMPAlreadyActivated = False
        oPMPageBreaks.Show()

        'Set the groups back to checked if they were checked before
        If (handlerBreak.mbGroupCheckedHor = True) Then
            PMPBreakGroupHorizontal.Checked = True
            handlerBreak.mbSettingsChanged = True
        End If
        If (handlerBreak.mbGroupCheckedVert = True) Then
            PMPBreakGroupVertical.Checked = True
            handlerBreak.mbSettingsChanged = True
        End If

    End Sub
    ''' <summary>
    ''' The delete page needs no state restored, so it is simply shown again.
    ''' </summary>
    Public Sub ShowPMPDeleteBreaks()
        ' Call up our Property Manager Page (modal)
        oPMPageDeleteBreaks.Show()
    End Sub


#Region "Create Property Manager Page"
    ''' <summary>
    ''' Each handler is created before its page because CreatePropertyManagerPage takes it as the
    ''' object that receives the page's notifications, and each handler's Init runs afterwards
    ''' because it needs the page object that the call returns. The errors variable receives the
    ''' result code from both calls.
    ''' </summary>
    Public Sub CreatePage()
        'Create instance of Page class
        handlerBreak = New PMPageHandlerBreak
        'errors is populated with error codes if the operation fails
        Dim errors As Integer
        Dim iOptions As Integer
        iOptions = 4743

        'Create the PMP, passing the page handler class that will receive notifications
        oPMPageBreaks = iSwApp.CreatePropertyManagerPage(My.Resources.LanguageRes.PMPBreak_Break_Page_Title, iOptions, handlerBreak, errors)

        'Pass the SOLIDWORKS PMP object to the Page handler class
        handlerBreak.Init(iSwApp, userAddin, oPMPageBreaks)


        'Create instance of Page class
        handlerDeleteBreaks = New PMPageHandlerDeleteBreaks
        iOptions = 7

        'Create the PMP, passing the page handler class that will receive notifications
        oPMPageDeleteBreaks = iSwApp.CreatePropertyManagerPage(My.Resources.LanguageRes.PMPDeleteBreaks_Page_Title, iOptions, handlerDeleteBreaks, errors)

        'Pass the SOLIDWORKS PMP object to the Page handler class
        handlerDeleteBreaks.Init(iSwApp, userAddin, oPMPageDeleteBreaks)
    End Sub
#End Region
#Region "Add our PMP's controls"
    ''' <summary>
    ''' Groups are created before any control, because every control except the page message is
    ''' added through its group's AddControl. Each result is checked against Nothing before it is
    ''' configured, and the handlers receive their controls only at the end, once everything is
    ''' built.
    ''' </summary>
    Public Sub AddControls()
        Dim ctrlType As Integer
        Dim LeftAlign As Integer
        Dim vComboBoxItems() As String

        Dim SelOptions() As Integer
        Dim DeleteSelOptions() As Integer

        Dim AddControlOptions As Integer

        Dim sMenuItem As String
        Dim sParentMenu As String
        Dim sCallback As String
        Dim iPosition As Integer
        Dim iDocType As Integer

        ' bRet is reused by several calls, and none of the results is checked.
        Dim bRet As Boolean
        ' Add info message
        bRet = oPMPageBreaks.SetMessage3(My.Resources.LanguageRes.PMPBreak_InfoMessage_Text, 4, 0, My.Resources.LanguageRes.PMPBreak_InfoMessage_Title)

        'Add the groups GROUP 1 = Breaks
        AddControlOptions = 12
        PMPBreakGroupSelection = oPMPageBreaks.AddGroupBox(PMPGroupSelectionID, My.Resources.LanguageRes.PMPBreak_GroupSelection_Caption, AddControlOptions)

        AddControlOptions = 5
        PMPBreakGroupVertical = oPMPageBreaks.AddGroupBox(PMPGroupVerticalID, My.Resources.LanguageRes.PMPBreak_GroupVertical_Caption, AddControlOptions)
        ' The vertical and horizontal groups start unchecked here; ShowPMPBreaks re-checks them on
        ' later shows from the handler's stored flags.
        PMPBreakGroupVertical.Checked = False

        AddControlOptions = 5
        PMPBreakGroupHorizontal = oPMPageBreaks.AddGroupBox(PMPGroupHorizontalID, My.Resources.LanguageRes.PMPBreak_GroupHorizontal_Caption, AddControlOptions)
        PMPBreakGroupHorizontal.Checked = False

        AddControlOptions = 12
        PMPBreakGroupOptions = oPMPageBreaks.AddGroupBox(PMPGroupOptionsID, My.Resources.LanguageRes.PMPBreak_GroupOptions_Caption, AddControlOptions)

        AddControlOptions = 12
        PMPBreakGroupPreview = oPMPageBreaks.AddGroupBox(PMPGroupPreviewID, My.Resources.LanguageRes.PMPBreak_GroupPreview_Caption, AddControlOptions)


        'Selection box
        ctrlType = swControlType_e.swControlType_Selectionbox
        LeftAlign = 1
        AddControlOptions = 3
        ' The filter and SingleEntityOnly limit this box to a single drawing view, unlike the
        ' delete page's box, which accepts several.
        PMPBreakSelection = PMPBreakGroupSelection.AddControl(PMPBreakSelectionID, ctrlType, My.Resources.LanguageRes.PMPBreak_SelectionBox_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_SelectionBox_Hint)
        If Not PMPBreakSelection Is Nothing Then
            SelOptions = New Integer() {swSelectType_e.swSelDRAWINGVIEWS}
            PMPBreakSelection.Height = 15
            PMPBreakSelection.SetSelectionFilters(SelOptions)
            PMPBreakSelection.SingleEntityOnly = True
            PMPBreakSelection.AllowMultipleSelectOfSameEntity = False
            ' Mark tags each selection made through this box, and it differs from the value 16
            ' used by the delete page's box.
            PMPBreakSelection.Mark = 8
        End If

        'GROUP BREAK VERTICAL
        'Label for Slider VIEW FACTOR
        ctrlType = swControlType_e.swControlType_Label
        LeftAlign = 1
        AddControlOptions = 7
        PMPLabelViewFactorVert = PMPBreakGroupVertical.AddControl(PMPLabelViewFactorID, ctrlType, My.Resources.LanguageRes.PMPBreak_Label_ViewFactorVert_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Label_ViewFactorVert_Hint)

        'Slider for VIEW FACTOR
        ctrlType = swControlType_e.swControlType_Slider
        LeftAlign = 1
        AddControlOptions = 3
        PMPSliderViewFactorVert = PMPBreakGroupVertical.AddControl(PMPsliderViewFactorVertID, ctrlType, My.Resources.LanguageRes.PMPBreak_Slider_ViewFactorVert_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Slider_ViewFactorVert_Hint)
        If Not PMPSliderViewFactorVert Is Nothing Then
            ' The view-factor slider runs from 1 to 100 with a page step of 5 and a tick on every
            ' unit; its start position is read from My.Settings, not from the range.
            PMPSliderViewFactorVert.SetRange(1, 100)
            PMPSliderViewFactorVert.Position = My.Settings.iSliderViewFactorVert_Position
            PMPSliderViewFactorVert.PageSize = 5
            PMPSliderViewFactorVert.TickFrequency = 1
            PMPSliderViewFactorVert.Style = 6
        End If

        '******
        'Label for Slider GAP
        ctrlType = swControlType_e.swControlType_Label
        LeftAlign = 1
        AddControlOptions = 7
        PMPLabelGapVert = PMPBreakGroupVertical.AddControl(PMPLabelGapVertID, ctrlType, My.Resources.LanguageRes.PMPBreak_Label_Gap_Vert_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Label_Gap_Vert_Hint)

        'Slider for GAP
        ctrlType = swControlType_e.swControlType_Slider
        LeftAlign = 1
        AddControlOptions = 3
        PMPSliderGapVert = PMPBreakGroupVertical.AddControl(PMPsliderGapVertID, ctrlType, My.Resources.LanguageRes.PMPBreak_Slider_Gap_Hor_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Slider_Gap_Hor_Hint)
        If Not PMPSliderViewFactorVert Is Nothing Then
            ' Both gap sliders take their range from the same two settings but keep separate saved
            ' positions, so changing either range setting affects the vertical and horizontal
            ' groups together.
            PMPSliderGapVert.SetRange(My.Settings.iSliderGap_RangeMin, My.Settings.iSliderGap_RangeMaxInPercent_x_2)
            PMPSliderGapVert.Position = My.Settings.iSliderGapVert_Position
            PMPSliderGapVert.PageSize = 5
            PMPSliderGapVert.TickFrequency = 1
            PMPSliderGapVert.Style = 6
        End If
        '******

        'GROUP BREAK HORIZONTAL
        'Label for Slider VIEW FACTOR
        ctrlType = swControlType_e.swControlType_Label
        LeftAlign = 1
        AddControlOptions = 7
        ' The horizontal group repeats the vertical group's layout, a label and slider for view
        ' factor followed by a label and slider for gap, under its own control IDs.
        PMPLabelViewFactorHor = PMPBreakGroupHorizontal.AddControl(PMPLabelViewFactorID, ctrlType, My.Resources.LanguageRes.PMPBreak_Label_ViewFactorHor_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Label_ViewFactorHor_Hint)

        'Slider for VIEW FACTOR
        ctrlType = swControlType_e.swControlType_Slider
        LeftAlign = 1
        AddControlOptions = 3
        PMPSliderViewFactorHor = PMPBreakGroupHorizontal.AddControl(PMPsliderViewFactorHorID, ctrlType, My.Resources.LanguageRes.PMPBreak_Slider_ViewFactorHor_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Slider_ViewFactorHor_Hint)
        If Not PMPSliderViewFactorHor Is Nothing Then
            PMPSliderViewFactorHor.SetRange(1, 100)
            PMPSliderViewFactorHor.Position = My.Settings.iSliderViewFactorHor_Position
            PMPSliderViewFactorHor.PageSize = 5
            PMPSliderViewFactorHor.TickFrequency = 1
            PMPSliderViewFactorHor.Style = 6
        End If
        '******
        'Label for Slider GAP
        ctrlType = swControlType_e.swControlType_Label
        LeftAlign = 1
        AddControlOptions = 7
        PMPLabelGapHor = PMPBreakGroupHorizontal.AddControl(PMPLabelGapHorID, ctrlType, My.Resources.LanguageRes.PMPBreak_Label_Gap_Hor_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Label_Gap_Hor_Hint)

        'Slider for GAP
        ctrlType = swControlType_e.swControlType_Slider
        LeftAlign = 1
        AddControlOptions = 3
        PMPSliderGapHor = PMPBreakGroupHorizontal.AddControl(PMPsliderGapHorID, ctrlType, My.Resources.LanguageRes.PMPBreak_Slider_Gap_Hor_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_Slider_Gap_Hor_Hint)
        If Not PMPSliderGapHor Is Nothing Then
            PMPSliderGapHor.SetRange(My.Settings.iSliderGap_RangeMin, My.Settings.iSliderGap_RangeMaxInPercent_x_2)
            PMPSliderGapHor.Position = My.Settings.iSliderGapHor_Position
            PMPSliderGapHor.PageSize = 5
            PMPSliderGapHor.TickFrequency = 1
            PMPSliderGapHor.Style = 6
        End If

        '*******
        'GROUP BREAK LINE GAP
        'Label for break line gap
        ctrlType = swControlType_e.swControlType_Label
        LeftAlign = 1
        AddControlOptions = 7
        PMPLabelBreakLineGap = PMPBreakGroupOptions.AddControl(PMPLabelBreakLineGapID, ctrlType, My.Resources.LanguageRes.PMPBreak_LabelBreakLineGap_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_LabelBreakLineGap_Hint)

        'Number box for break line gap
        ctrlType = swControlType_e.swControlType_Numberbox
        LeftAlign = 1
        AddControlOptions = 3
        PMPNumberBoxBreakLineGap = PMPBreakGroupOptions.AddControl(PMPNumberBoxBreakLineGapID, ctrlType, My.Resources.LanguageRes.PMPBreak_NumberBoxBreakLineGap_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_NumberBoxBreakLineGap_Hint)
        If Not PMPNumberBoxBreakLineGap Is Nothing Then
            ' The entry is bounded to 0 through 100, and its increment is an application double
            ' preference scaled by 1000; for example, a preference of 0.005 gives a step of 5. No
            ' starting value is set here.
            PMPNumberBoxBreakLineGap.SetRange2(2, 0.0, 100.0, True, iSwApp.GetUserPreferenceDoubleValue(4) * 1000, 10, 1)
            PMPNumberBoxBreakLineGap.Style = 32
        End If

        'Checkbox for default break line style
        ctrlType = swControlType_e.swControlType_Checkbox
        LeftAlign = 1
        AddControlOptions = 3
        PMPCheckboxBreakLineStyle = PMPBreakGroupOptions.AddControl(PMPCheckboxUseDefaultBreakLineStyleID, ctrlType, My.Resources.LanguageRes.PMPBreak_CheckboxBreakLineStyle_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_CheckboxBreakLineStyle_Hint)
        If Not PMPCheckboxBreakLineStyle Is Nothing Then
            ' The checkbox starts from the saved bUseDefaultBreakLineStyle setting, so its state
            ' carries over between sessions whenever that setting is saved.
            PMPCheckboxBreakLineStyle.Checked = My.Settings.bUseDefaultBreakLineStyle
        End If

        'Combobox with 4 options
        ctrlType = swControlType_e.swControlType_Combobox
        LeftAlign = 1
        AddControlOptions = 3
        PMPComboBreakLineStyle = PMPBreakGroupOptions.AddControl(PMPComboBreakLineStyleID, ctrlType, My.Resources.LanguageRes.PMPBreak_List_BreakLineStyle_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_List_BreakLineStyle_Hint)
        If Not PMPComboBreakLineStyle Is Nothing Then
            ' The order of this array sets each item's index: straight 0, curved 1, zig-zag 2,
            ' small zig-zag 3.
            vComboBoxItems = New String() {My.Resources.LanguageRes.PMPBreak_List_Breakline_Straight, My.Resources.LanguageRes.PMPBreak_List_Breakline_Curved, My.Resources.LanguageRes.PMPBreak_List_Breakline_ZigZag, My.Resources.LanguageRes.PMPBreak_List_Breakline_SmallZigZag}
            'Add elements to our combobox
            PMPComboBreakLineStyle.AddItems(vComboBoxItems)
            PMPComboBreakLineStyle.Style = 4
            ' CurrentSelection is a zero-based index into the items added above, so a saved value
            ' of 2 reopens the combobox on the zig-zag entry.
            PMPComboBreakLineStyle.CurrentSelection = My.Settings.shortComboBreakLineStyle_LastSelection ' Initially selected combobox item, set to last selection
        End If

        'Refresh button for the preview
        ctrlType = swControlType_e.swControlType_Button
        LeftAlign = 1
        AddControlOptions = 3
        PMPcmdRefresh = PMPBreakGroupPreview.AddControl(PMPcmdRefreshID, ctrlType, My.Resources.LanguageRes.PMPBreak_cmdRefresh_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPBreak_cmdRefresh_Hint)

        ' Each control is stored at the slot of the same ID it was created with, so an ID also
        ' works as its index in moControls.
        moControls(PMPGroupSelectionID) = PMPBreakGroupSelection
        moControls(PMPGroupVerticalID) = PMPBreakGroupVertical
        moControls(PMPGroupHorizontalID) = PMPBreakGroupHorizontal
        moControls(PMPGroupOptionsID) = PMPBreakGroupOptions
        moControls(PMPGroupPreviewID) = PMPBreakGroupPreview

        moControls(PMPBreakSelectionID) = PMPBreakSelection

        moControls(PMPsliderViewFactorVertID) = PMPSliderViewFactorVert
        moControls(PMPsliderGapVertID) = PMPSliderGapVert
        moControls(PMPsliderViewFactorHorID) = PMPSliderViewFactorHor
        moControls(PMPsliderGapHorID) = PMPSliderGapHor

        moControls(PMPNumberBoxBreakLineGapID) = PMPNumberBoxBreakLineGap
        moControls(PMPCheckboxUseDefaultBreakLineStyleID) = PMPCheckboxBreakLineStyle
        moControls(PMPComboBreakLineStyleID) = PMPComboBreakLineStyle

        moControls(PMPcmdRefreshID) = PMPcmdRefresh

        'Second page
        bRet = oPMPageDeleteBreaks.SetMessage3(My.Resources.LanguageRes.PMPDeleteBreaks_InfoMessage_Text, 4, 0, My.Resources.LanguageRes.PMPDeleteBreaks_InfoMessage_Title)

        'Add the groups GROUP 1 = Breaks
        AddControlOptions = 12
        ' Group ID 5 is on the second page and is not stored in moControls.
        PMPDeleteBreaksGroupSelection = oPMPageDeleteBreaks.AddGroupBox(PMPDelBreaksGroupSelectionID, My.Resources.LanguageRes.PMPDeleteBreaks_GroupViews_Caption, AddControlOptions)

        'Selection box
        ctrlType = swControlType_e.swControlType_Selectionbox
        LeftAlign = 1
        AddControlOptions = 3
        ' This box has the same drawing-view filter as the break page's box but accepts several
        ' views at once and is taller, so more selections stay visible.
        PMPDeleteBreaksSelection = PMPDeleteBreaksGroupSelection.AddControl(PMPDelBreaksSelectionID, ctrlType, My.Resources.LanguageRes.PMPDeleteBreaks_SelectionBox_Caption, LeftAlign, AddControlOptions, My.Resources.LanguageRes.PMPDeleteBreaks_SelectionBox_Hint)
        If Not PMPDeleteBreaksSelection Is Nothing Then
            DeleteSelOptions = New Integer() {swSelectType_e.swSelDRAWINGVIEWS}
            PMPDeleteBreaksSelection.Height = 50
            PMPDeleteBreaksSelection.SetSelectionFilters(DeleteSelOptions)
            PMPDeleteBreaksSelection.SingleEntityOnly = False
            PMPDeleteBreaksSelection.AllowMultipleSelectOfSameEntity = False
            PMPDeleteBreaksSelection.Mark = 16
            ' Init2 runs only when the selection box exists; otherwise handlerDeleteBreaks never
            ' receives a selection box.
            handlerDeleteBreaks.Init2(PMPDeleteBreaksSelection)
        End If


        'Pass the controls to the Page Handlers to generate our custom property manager
        If Not PMPBreakSelection Is Nothing Then
            ' This has to run after every slot of moControls is filled, because the handler
            ' receives the array as it stands at this point. If the selection box could not be
            ' created, the handler never gets the controls.
            handlerBreak.init2(PMPBreakSelection, moControls, oPMPageBreaks)
        End If

        'Add the help entry to the Help menu for each document type
        sMenuItem = My.Resources.LanguageRes.Menu_Title & " " & My.Resources.LanguageRes.MenuEntry_Help_Text
        ' Registers the same Help item once for each document type from 0 to 3 at position 3; the
        ' item text and its parent menu are joined with "@" to form the menu path. "Help" is
        ' passed as the name of the callback method that AddMenuItem3 invokes.
        iPosition = 3
        sCallback = "Help"
        For iDocType = 0 To 3
            ' The parent menu name is fetched with the same argument on every pass, so all four
            ' entries go under the same localized parent menu.
            sParentMenu = iSwApp.GetLocalizedMenuName(6)
            bRet = iSwApp.AddMenuItem3(iDocType, mAddinId, sMenuItem & "@" & sParentMenu, iPosition, sCallback, CStr(1), "", "")
        Next
    End Sub
#End Region

End Class
