Imports BrokenViewAssistant.CommonFunctions
Imports SolidWorks.Interop.sldworks


Module BroVAst_Tansformation

    Public Function ModelToViewTranformation(ByVal swApp As SolidWorks.Interop.sldworks.SldWorks, ByVal pView As SolidWorks.Interop.sldworks.View, _
    ByVal swModelPoint As SolidWorks.Interop.sldworks.MathPoint, ByVal ScalePoint As Boolean) As SolidWorks.Interop.sldworks.MathPoint

        'dim values to transform vertices
        Dim swMathUtility As SolidWorks.Interop.sldworks.MathUtility
        Dim utransform_data As SolidWorks.Interop.sldworks.MathTransform
        Dim TempPoint As SolidWorks.Interop.sldworks.MathPoint
        Dim fx As Double
        Dim fy As Double
        Dim finvscale As Double
        Dim vViewXform As Object
        Dim vTransData As Object
        Dim viewXform(15) As Double
        Dim returnPoint(2) As Double

        'Get data from SWinterface
        swMathUtility = swApp.GetMathUtility

        'Now we get the transform and offset data from the view to the model space.
        vViewXform = pView.GetViewXform
        vTransData = pView.GetXform()
        fx = vTransData(0)
        fy = vTransData(1)
        finvscale = vTransData(2)

        'set transform matrix
        viewXform(0) = vViewXform(0)
        viewXform(1) = vViewXform(1)
        viewXform(2) = vViewXform(2)
        viewXform(3) = vViewXform(3)
        viewXform(4) = vViewXform(4)
        viewXform(5) = vViewXform(5)
        viewXform(6) = vViewXform(6)
        viewXform(7) = vViewXform(7)
        viewXform(8) = vViewXform(8)
        viewXform(9) = vViewXform(9)
        viewXform(10) = vViewXform(10)
        viewXform(11) = vViewXform(11)
        viewXform(12) = vViewXform(12)
        viewXform(13) = 0
        viewXform(14) = 0
        viewXform(15) = 0

        'Create the view (model-to-view) matrix
        utransform_data = swMathUtility.CreateTransform(viewXform)

        If (utransform_data Is Nothing) Then
            MsgBox(My.Resources.LanguageRes.Msg_Error_Transform_is_Nothing)
        End If

        'Create transformed data
        TempPoint = swModelPoint.MultiplyTransform(utransform_data)
        vTransData = TempPoint.ArrayData

        ' Pick up X,Y and Z values (already transformed)
        returnPoint(0) = vTransData(0)
        returnPoint(1) = vTransData(1)
        returnPoint(2) = vTransData(2)

        ' Subtract the (transformed) view origin position in modeling space.
        returnPoint(0) = returnPoint(0) - fx
        returnPoint(1) = returnPoint(1) - fy
        returnPoint(2) = returnPoint(2) - 0


        If ScalePoint = True Then
            returnPoint(0) = returnPoint(0) / finvscale
            returnPoint(1) = returnPoint(1) / finvscale
            returnPoint(2) = returnPoint(2) / finvscale
        End If

        ' Make back into a data
        vTransData = returnPoint
        ModelToViewTranformation = swMathUtility.CreatePoint(vTransData)

    End Function

End Module
