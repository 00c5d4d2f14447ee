' Stand-in for the SOLIDWORKS constants (SolidWorks.Interop.swconst): only the names the add-in
' uses, written from its calls. Not the real host.
Namespace SolidWorks.Interop.swconst

    Public Enum swDocumentTypes_e
        swDocNONE = 0
        swDocPART = 1
        swDocASSEMBLY = 2
        swDocDRAWING = 3
    End Enum

    ''' <summary>A drawing view is submitted as type 12, under both names the add-in uses.</summary>
    Public Enum swSelectType_e
        swSelDRAWINGVIEWS = 12
        swSelVIEWS = 12
        swSelBREAKLINES = 13
    End Enum

    Public Enum swControlType_e
        swControlType_Label = 1
        swControlType_Checkbox
        swControlType_Button
        swControlType_Option
        swControlType_Textbox
        swControlType_Listbox
        swControlType_Combobox
        swControlType_Numberbox
        swControlType_Selectionbox
        swControlType_ActiveX
        swControlType_BitmapButton
        swControlType_CheckableBitmapButton
        swControlType_Slider
    End Enum

    Public Enum swPropertyManagerPageCloseReasons_e
        swPropertyManagerPageClose_Okay = 1
        swPropertyManagerPageClose_Cancel = 2
    End Enum

    Public Enum swDeleteSelectionOptions_e
        swDelete_Absorbed = 1
        swDelete_Children = 2
    End Enum

    Public Enum swDrawingViewTypes_e
        swDrawingSheet = 1
        swDrawingNamedView = 7
        swDrawingDetailView = 3
    End Enum

End Namespace
