''' <summary>
''' Carries one drawing view together with slider, gap, break-direction and break-line-style values
''' as public fields. init copies each argument into the field of matching meaning with no checks or
''' conversion, so the object holds exactly what the caller passed; since the fields are public,
''' they can also be read or changed directly.
''' </summary>
Public Class PMPSettings

    'Used for passing information between FrudFreeViews functions and PMPageHandler class

    Public moDrawingView As SolidWorks.Interop.sldworks.View
    Public miSliderViewFactorVertValue As Integer
    Public miSliderViewFactorHorValue As Integer
    Public miSliderGapVertValue As Integer
    Public miSliderGapHorValue As Integer
    Public mbBreakViewVertical As Boolean
    Public mbBreakViewHorinzontal As Boolean
    Public mdblBreakLineGap As Double
    Public mbCheckBreakLineStyle As Boolean
    Public miComboBreakLineStyle As Integer

    ''' <summary>
    ''' Arguments are assigned in a different order from the parameter list, but each goes to its
    ''' own field, so the order of assignments has no effect.
    ''' </summary>
    Public Sub init(oView As SolidWorks.Interop.sldworks.View, iSliderViewFactorVertValue As Integer, iSliderViewFactorHorValue As Integer, iSliderGapVertValue As Integer, iSliderGapHorValue As Integer, bBreakViewVertical As Boolean, bBreakViewHorinzontal As Boolean, dblBreakLineGap As Double, bCheckBoxBreakLineStyle As Boolean, iComboBreakLineStyle As Integer)
        moDrawingView = oView
        miSliderGapVertValue = iSliderGapVertValue
        miSliderGapHorValue = iSliderGapHorValue
        miSliderViewFactorVertValue = iSliderViewFactorVertValue
        miSliderViewFactorHorValue = iSliderViewFactorHorValue
        mbBreakViewVertical = bBreakViewVertical
        mbBreakViewHorinzontal = bBreakViewHorinzontal
        mdblBreakLineGap = dblBreakLineGap
        mbCheckBreakLineStyle = bCheckBoxBreakLineStyle
        miComboBreakLineStyle = iComboBreakLineStyle
    End Sub
End Class
