' Adapts a PCDLRN CadModel object by implementing its interface and forwarding each call to one
' wrapped instance held behind the public CadModel property. The geometric queries pass their
' inputs through unchanged and hand their ByRef output arguments straight to the wrapped call, so
' values written there reach the caller's own variables, while the returned ENUM_CAD_RESULT
' carries the outcome. The Filename and File properties return the same values as the
' CADModelFilename and CADModelFile functions. The wrapped instance must be set, by constructor or
' by property, before any other member is used.
Imports PCDLRN
Imports System.ComponentModel
Imports System.Windows
Imports CommunityToolkit.Diagnostics


Public Class ClsCADModelWrapper
    Implements CadModel
    Implements INotifyPropertyChanged


#Region "PropertyChanged"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves _CadModel as Nothing; assign the CadModel property before calling any forwarding
    ''' member, or that call throws a NullReferenceException.
    ''' </summary>
    Sub New()
    End Sub
    ''' <summary>
    ''' The ByRef parameter is only read, so the caller's variable is not changed; an exception
    ''' during assignment is shown in a warning box instead of being thrown.
    ''' </summary>
    Sub New(ByRef _CadModel As CadModel)
        Try
            CadModel = _CadModel
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ClsCommandWrapper", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

#End Region

    Private _CadModel As CadModel

    ''' <summary>
    ''' Publicly settable, so one wrapper can be pointed at a different model later; assigning it
    ''' raises no PropertyChanged event.
    ''' </summary>
    Public Property CadModel As CadModel
        Get
            Return _CadModel
        End Get
        Set(value As CadModel)
            _CadModel = value
        End Set
    End Property

    ''' <summary>
    ''' Same value as the CADModelFilename function, offered as a read-only property.
    ''' </summary>
    ReadOnly Property Filename As String
        Get
            Return CadModel.CADModelFilename
        End Get
    End Property

    ReadOnly Property File As String
        Get
            Return CadModel.CADModelFile
        End Get
    End Property

    Public Function HighlightElement(Name As String, All As Boolean) As Boolean Implements ICadModel.HighlightElement
        HighlightElement = CadModel.HighlightElement(Name, All)
    End Function
    Public Function GetEmptyCadHandle() As CadHandle Implements ICadModel.GetEmptyCadHandle
        GetEmptyCadHandle = CadModel.GetEmptyCadHandle
    End Function
    ''' <summary>
    ''' The line is passed as a point (X, Y, Z) and a vector (I, J, K); the filter and option flags
    ''' go through untouched, and the intersection point, its vector and a CadHandle come back
    ''' through the ByRef arguments.
    ''' </summary>
    Public Function CADIntersectLine(linePointX As Double, linePointY As Double, linePointZ As Double, lineVectorI As Double, lineVectorJ As Double, lineVectorK As Double, geometryFilterFlags As ENUM_CAD_GEOMETRY_FILTER_FLAGS, vectorOption As ENUM_CAD_VECTOR_OPTION, surfaceBoundaryOption As ENUM_CAD_SURFACE_BOUNDARY_OPTION, lineIntersectFlags As ENUM_CAD_LINE_INTERSECT_FLAGS, ByRef pIntersectPointX As Double, ByRef pIntersectPointY As Double, ByRef pIntersectPointZ As Double, ByRef pIntersectVectorI As Double, ByRef pIntersectVectorJ As Double, ByRef pIntersectVectorK As Double, ByRef pCadHandle As CadHandle) As ENUM_CAD_RESULT Implements ICadModel.CADIntersectLine
        CADIntersectLine = CadModel.CADIntersectLine(linePointX, linePointY, linePointZ, lineVectorI, lineVectorJ, lineVectorK, geometryFilterFlags, vectorOption, surfaceBoundaryOption, lineIntersectFlags, pIntersectPointX, pIntersectPointY, pIntersectPointZ, pIntersectVectorI, pIntersectVectorJ, pIntersectVectorK, pCadHandle)

    End Function
    ''' <summary>
    ''' Works like CADIntersectLine but takes a single point; the projected point, its vector and a
    ''' CadHandle are returned through the ByRef arguments, with the status as the function result.
    ''' </summary>
    Public Function CADProjectPoint(pointX As Double, pointY As Double, pointZ As Double, geometryFilterFlags As ENUM_CAD_GEOMETRY_FILTER_FLAGS, vectorOption As ENUM_CAD_VECTOR_OPTION, surfaceBoundaryOption As ENUM_CAD_SURFACE_BOUNDARY_OPTION, ByRef pProjectPointX As Double, ByRef pProjectPointY As Double, ByRef pProjectPointZ As Double, ByRef pProjectVectorI As Double, ByRef pProjectVectorJ As Double, ByRef pProjectVectorK As Double, ByRef pCadHandle As CadHandle) As ENUM_CAD_RESULT Implements ICadModel.CADProjectPoint
        CADProjectPoint = CadModel.CADProjectPoint(pointX, pointY, pointZ, geometryFilterFlags, vectorOption, surfaceBoundaryOption, pProjectPointX, pProjectPointY, pProjectPointZ, pProjectVectorI, pProjectVectorJ, pProjectVectorK, pCadHandle)
    End Function
    Public Function CADModelFile() As String Implements ICadModel.CADModelFile
        CADModelFile = CadModel.CADModelFile
    End Function
    Public Function CADModelFilename() As String Implements ICadModel.CADModelFilename
        CADModelFilename = CadModel.CADModelFilename
    End Function
    ''' <summary>
    ''' Returns the wrapped model's parent PartProgram directly, without wrapping it.
    ''' </summary>
    ReadOnly Property Parent As PartProgram Implements ICadModel.Parent
        Get
            Return CadModel.Parent
        End Get
    End Property
End Class
