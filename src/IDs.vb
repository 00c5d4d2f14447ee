''' <summary>
''' Holds the integer ID constants for controls on three pages: page one uses 0 to 4 and 10, page
''' two uses 11 to 22, and page three uses 5 and 30.
''' </summary>
Module IDs
    '--- Main Controls for Page one 
    Public Const PMPGroupSelectionID = 0
    Public Const PMPGroupVerticalID = 1
    Public Const PMPGroupHorizontalID = 2
    Public Const PMPGroupOptionsID = 3
    Public Const PMPGroupPreviewID = 4
    Public Const PMPBreakSelectionID = 10
    '--- Main Controls for Page 2 
    Public Const PMPcmdRefreshID = 11
    Public Const PMPsliderViewFactorVertID = 12
    Public Const PMPsliderViewFactorHorID = 13
    Public Const PMPsliderGapVertID = 14
    Public Const PMPsliderGapHorID = 15
    Public Const PMPLabelViewFactorID = 16
    Public Const PMPLabelGapVertID = 17
    Public Const PMPLabelGapHorID = 18
    Public Const PMPComboBreakLineStyleID = 19
    Public Const PMPCheckboxUseDefaultBreakLineStyleID = 20
    Public Const PMPLabelBreakLineGapID = 21
    Public Const PMPNumberBoxBreakLineGapID = 22
    ''' <summary>
    ''' This has the same value, 22, as PMPNumberBoxBreakLineGapID, which is the highest ID among
    ''' the page-two controls.
    ''' </summary>
    Public Const PMPBreakLastID = 22
    '--- Main Controls for Page 3
    Public Const PMPDelBreaksGroupSelectionID = 5
    Public Const PMPDelBreaksSelectionID = 30

End Module
