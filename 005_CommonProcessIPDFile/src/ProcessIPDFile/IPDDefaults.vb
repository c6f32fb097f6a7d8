Namespace ProcessIPDFile
    ''' <summary>
    ''' Holds one template of each auto feature, as filled by IPDFile.ImportTheIPDefaultsFile.
    ''' </summary>
    <Serializable()>
    Public Class IPDDefaults

        Public Property AutoLine As PCDAutoLine
        Public Property AutoPlane As PCDAutoPlane
        Public Property AutoCircle As PCDAutoCircle
        Public Property AutoCylinder As PCDAutoCylinder
        Public Property AutoRoundSlot As PCDAutoRoundSlot
        Public Property AutoSphere As PCDAutoSphere
        Public Property AutoSquareSlot As PCDAutoSquareSlot
        Public Property AutoEdge As PCDAutoEdge
        Public Property AutoSurfacePoint As PCDAutoSurfacePoint
        Public Property AutoVectorPoint As PCDAutoVectorPoint
        Public Property AutoPolygon As PCDAutoPolygon

        Public Sub New()
            AutoLine = New PCDAutoLine
            AutoPlane = New PCDAutoPlane
            AutoCircle = New PCDAutoCircle
            AutoCylinder = New PCDAutoCylinder
            AutoRoundSlot = New PCDAutoRoundSlot
            AutoSphere = New PCDAutoSphere
            AutoSquareSlot = New PCDAutoSquareSlot
            AutoEdge = New PCDAutoEdge
            AutoSurfacePoint = New PCDAutoSurfacePoint
            AutoVectorPoint = New PCDAutoVectorPoint
            AutoPolygon = New PCDAutoPolygon
        End Sub

    End Class
End Namespace
