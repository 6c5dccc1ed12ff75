' Starts a visible SolidWorks session and builds a rectangular block part in it. CreateSolidWorks
' must run before CreateBlock, because CreateBlock uses the module-level swApp that it sets.
Imports SolidWorks.Interop.swconst

Module SolidWorks
    Dim swApp As Global.SolidWorks.Interop.sldworks.SldWorks

    Public Sub CreateSolidWorks()

        swApp = CreateObject("SldWorks.Application.22")
        If Not swApp Is Nothing Then
            swApp.Visible = True
        End If

    End Sub

    Public Sub CreateBlock(ByVal height As Double, ByVal length As Double, ByVal depth As Double)

        Dim myHeight As Double
        Dim myLength As Double
        Dim myDepth As Double
        Dim partTemplate As String
        Dim swPart As Global.SolidWorks.Interop.sldworks.ModelDoc2
        Dim swFeat As Global.SolidWorks.Interop.sldworks.Feature
        Dim i As Integer

        ' Treats the inputs as millimetres and converts them to the metres the API takes, so 50
        ' becomes 0.05.
        myHeight = height / 1000
        myLength = length / 1000
        myDepth = depth / 1000

        partTemplate = swApp.GetUserPreferenceStringValue(swUserPreferenceStringValue_e.swDefaultTemplatePart)
        swPart = swApp.NewDocument(partTemplate, 0, 0, 0)

        swFeat = swPart.FirstFeature()

        i = 0

        ' Walks the feature tree in order and selects the second RefPlane found, so the new sketch
        ' is placed on that plane.
        Do While Not swFeat Is Nothing

            If swFeat.GetTypeName() = "RefPlane" Then
                i = i + 1
                If i = 2 Then
                    swFeat.Select(False)
                    Exit Do

                End If

            End If
            swFeat = swFeat.GetNextFeature()

        Loop

        swPart.SketchManager.InsertSketch(True)
        ' Centres the rectangle on the origin with its corner at half the length and height, so
        ' length 100 gives corner x 0.05 and full width 0.1.
        swPart.SketchManager.CreateCenterRectangle(0, 0, 0, myLength / 2, myHeight / 2, 0)

        ' Extrudes the active sketch by myDepth metres to form the block.
        swPart.FeatureManager.FeatureExtrusion2(True, False, False, 0 _
            , 0, myDepth, 0.01, False, False, False, False, 0, 0, False, False, False, False, True, True _
            , True, 0, 0, False)

    End Sub

End Module
