' Holds the English interface texts as writable properties with default values: command names,
' labels, button captions, messages and tooltips. Placing the module in My.Resources makes the
' texts reachable as My.Resources.LanguageResTexts, and as module members there is one shared set
' per application, so a change made at run time applies everywhere they are read.
Namespace My.Resources
    
    ''' <summary>
    ''' Friend limits the texts to this assembly.
    ''' </summary>
    Friend Module LanguageResTexts
        Public Property Cmd_Create_BreakLines As String = "Create Breaklines"
        Public Property ConnectSW As String = "Connect SolidWorks"
        Public Property Cmd_Create_DummyCurve As String = "Create DummyCurves"
        Public Property Msg_NothingSelected As String = "Select at least one contour"
        Public Property Lbl_SelDirDesired As String = "Select target directory"
        Public Property Lbl_Path As String = "Path"
        Public Property CMD_Export_DXF As String = "Export to DXF"
        Public Property Lbl_ContourModified As String = "Modified Contour"
        Public Property Frm_Title_BrokView As String = "Breaklineview Assistant"
        Public Property Lbl_ContourOrig As String = "Original Contour"
        ''' <summary>
        ''' ChrW(13) and ChrW(10) put a carriage return and line feed into the title, so it shows on
        ''' two lines; the doubled single quotes stay in the text as literal quote characters.
        ''' </summary>
        Public Property Frm_Title_Settings As String = "Breaklineview Assistant: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "''Settings'' "
        Public Property Lbl_Add_DimText As String = "Additional text"
        Public Property Lbl_CoordCalc As String = "CoordCalc"
        Public Property Btn_CreateDummyCurve As String = "DummyCurves"
        Public Property Lbl_CalcOption As String = "Calculation option"
        Public Property Lbl_ProgressBar As String = "Show Progress"
        Public Property Lbl_Add_DimTextPos As String = "Text alignment"
        Public Property Lbl_PasteFromClipB As String = "Paste from clipboard"
        Public Property Lbl_ClearnTheList As String = "Clean the list"
        Public Property Cmd_Change_Appeareance As String = "Change view appearance"
        Public Property Btn_Accept As String = "Accept"
        Public Property Btn_Escape As String = "Cancel"
        Public Property Cmd_Add_Diminfo As String = "Add Dimensioninfo"
        Public Property Cmd_Create_Breaklinesv2 As String = "Create Breaklines v2"
        Public Property Msg_Wrong_SelType As String = "Select circles only"
        Public Property Lbl_Add_LeftText As String = "Text left of dimension"
        Public Property Lbl_Add_RightText As String = "Text right of dimension"
        Public Property Cmd_Calc_BreakPos As String = "Calculate Breaklines"
        ''' <summary>
        ''' Each property has a setter, so this default can be replaced at run time.
        ''' </summary>
        Public Property Msg_Error_Wrong_Configuration_in_Assy As String = "Please change in the featuretree (Top level) the configuration manually in the assembly in the feature tree to show the special configuration"
        Public Property Btn_Load As String = "Load custom settings"
        Public Property Btn_ResultReset As String = "Reset results"
        Public Property Lbl_Color As String = "Color:"
        Public Property Lbl_PointPositions As String = "Points to obervate"
        Public Property Lbl_Zoom As String = "Zoom"
        Public Property Lbl_Thickness As String = "Thickness:"
        Public Property Lbl_Line As String = "Line:"
        Public Property Lbl_TotalLen As String = "Total length"
        Public Property Lbl_UsedLenY As String = "Used length (Y)"
        Public Property Lbl_TextCalcDirection As String = "Setting for calculation of text position value"
        Public Property Lbl_Break_Position_X As String = "Breakup Postion (X)"
        ''' <summary>
        ''' The same CR LF pair splits this tooltip into the rule and its example on separate lines;
        ''' the option 1 tooltip below is built the same way.
        ''' </summary>
        Public Property Tollip_CoordCalc_Option0 As String = "0 = IntercectionPoint is a Pair from smallest X and smallest Y" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. calculated from only one object"
        Public Property Lbl_Break_Position_Y As String = "Breakup Postion (Y)"
        Public Property Tollip_CoordCalc_Option1 As String = "1 = IntercectionPoint is a Pair from largest X and smallest Y" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. calculated from two objects"
        Public Property Lbl_Style As String = "Style"
    End Module
End Namespace
