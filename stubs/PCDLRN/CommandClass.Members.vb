' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of CommandClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class CommandClass

        ''' <summary>
        ''' The read/write values in this file only go into the command's property bag. Setting one
        ''' does nothing else to the program. Reading one that was never set gives the type's
        ''' default: Nothing, False or 0.
        ''' </summary>
        Public Property IPuid As String Implements ICommand.IPuid
            Get
                Return Prop(Of String)("IPuid")
            End Get
            Set(value As String)
                SetProp("IPuid", value)
            End Set
        End Property
        Public ReadOnly Property Count As Integer Implements ICommand.Count
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property SlotType As Integer Implements ICommand.SlotType
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property Skipped As Boolean Implements ICommand.Skipped
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MissedHit As Boolean Implements ICommand.MissedHit
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property UnexpectedHit As Boolean Implements ICommand.UnexpectedHit
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ModalCommand As ModalCmd Implements ICommand.ModalCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>Stored per command; set it on the stand-in (the interface reads it only).</summary>
        Public Property Feature As ENUM_FEATURE_TYPES Implements ICommand.Feature
            Get
                Return _data.FeatureType
            End Get
            Set(value As ENUM_FEATURE_TYPES)
                _data.FeatureType = value
            End Set
        End Property
        Public ReadOnly Property BladeScanCommand As BladeScanCommand Implements ICommand.BladeScanCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property BasicScanCommand As IBasicScan Implements ICommand.BasicScanCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ScanCommand As IBasicScan Implements ICommand.ScanCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property CopyMeasToNom As Boolean Implements ICommand.CopyMeasToNom
            Get
                Return Prop(Of Boolean)("CopyMeasToNom")
            End Get
            Set(value As Boolean)
                SetProp("CopyMeasToNom", value)
            End Set
        End Property
        Public Property RecalculateINOUT As Boolean Implements ICommand.RecalculateINOUT
            Get
                Return Prop(Of Boolean)("RecalculateINOUT")
            End Get
            Set(value As Boolean)
                SetProp("RecalculateINOUT", value)
            End Set
        End Property
        Public Property HasBreakpoint As Boolean Implements ICommand.HasBreakpoint
            Get
                Return Prop(Of Boolean)("HasBreakpoint")
            End Get
            Set(value As Boolean)
                SetProp("HasBreakpoint", value)
            End Set
        End Property
        Public Property TracksErrors As Boolean Implements ICommand.TracksErrors
            Get
                Return Prop(Of Boolean)("TracksErrors")
            End Get
            Set(value As Boolean)
                SetProp("TracksErrors", value)
            End Set
        End Property
        Public Property ExpectsMiss As Boolean Implements ICommand.ExpectsMiss
            Get
                Return Prop(Of Boolean)("ExpectsMiss")
            End Get
            Set(value As Boolean)
                SetProp("ExpectsMiss", value)
            End Set
        End Property
        Public ReadOnly Property CalibrationCommand As Calibration Implements ICommand.CalibrationCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property AttachCommand As Attach Implements ICommand.AttachCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ExternalCommand As ExternalCommand Implements ICommand.ExternalCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property OptionProbeCommand As OPTIONPROBE Implements ICommand.OptionProbeCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property LeapfrogCommand As LEAPFROG Implements ICommand.LeapfrogCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property OptMotionCommand As OptMotion Implements ICommand.OptMotionCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ArrayIndexCommand As ArrayIndex Implements ICommand.ArrayIndexCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property FileIOCommand As FileIO Implements ICommand.FileIOCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property TempCompCommand As TempComp Implements ICommand.TempCompCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property DisplayMetaFileCommand As DispMetaFile Implements ICommand.DisplayMetaFileCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property StatisticCommand As STATISTICS Implements ICommand.StatisticCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property DimFormatCommand As DimFormat Implements ICommand.DimFormatCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property DimInfoCommand As DimInfo Implements ICommand.DimInfoCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property LoadMachineCommand As LoadMachine Implements ICommand.LoadMachineCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property DisplayID As String Implements ICommand.DisplayID
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CommandGUIDString As String Implements ICommand.CommandGUIDString
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property DataTypes As DataTypes Implements ICommand.DataTypes
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property CadPointerCount As Integer Implements ICommand.CadPointerCount
            Get
                Return Prop(Of Integer)("CadPointerCount")
            End Get
            Set(value As Integer)
                SetProp("CadPointerCount", value)
            End Set
        End Property
        Public Property ItemIndex As Integer Implements ICommand.ItemIndex
            Get
                Return Prop(Of Integer)("ItemIndex")
            End Get
            Set(value As Integer)
                SetProp("ItemIndex", value)
            End Set
        End Property
        Public Property UserDefinedUniqueID As Integer Implements ICommand.UserDefinedUniqueID
            Get
                Return Prop(Of Integer)("UserDefinedUniqueID")
            End Get
            Set(value As Integer)
                SetProp("UserDefinedUniqueID", value)
            End Set
        End Property
        Public ReadOnly Property ToolkitInternalCommands As ToolkitInternalCommands Implements ICommand.ToolkitInternalCommands
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property Strategies As Strategies Implements ICommand.Strategies
            Get
                Return New StrategiesClass(_cmds.Cursor(_data))
            End Get
        End Property
        Public ReadOnly Property FCFCommand As FCFCommand Implements ICommand.FCFCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ToleranceCommand As ToleranceCommand Implements ICommand.ToleranceCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ToolkitParentCommand As Command Implements ICommand.ToolkitParentCommand
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Function Dialog() As Boolean Implements ICommand.Dialog
            Throw New NotImplementedException()
        End Function
        Public Function Item(Num As Integer) As Command Implements ICommand.Item
            Throw New NotImplementedException()
        End Function
        Public Function Dialog2(ByRef DialogObject As DmisDialog) As Boolean Implements ICommand.Dialog2
            Throw New NotImplementedException()
        End Function
        Public Function Execute() As Boolean Implements ICommand.Execute
            Throw New NotImplementedException()
        End Function
        Public Function IsExpressionValid(Expression As String) As Boolean Implements ICommand.IsExpressionValid
            Throw New NotImplementedException()
        End Function
        Public Sub CadPointerAdd(sNewValue As String) Implements ICommand.CadPointerAdd
            Throw New NotImplementedException()
        End Sub
        Public Function CadPointerRemove(index As Integer) As String Implements ICommand.CadPointerRemove
            Throw New NotImplementedException()
        End Function
        Public Sub UpdateDimensionNominals(UpdateObjectText As Boolean) Implements ICommand.UpdateDimensionNominals
            Throw New NotImplementedException()
        End Sub
        Public Function ToggleCommandType(MinorWordOrToggleIndex As Object) As Command Implements ICommand.ToggleCommandType
            Throw New NotImplementedException()
        End Function
        Public Function RemoveBundleInstance(StationIndex As Integer) As Boolean Implements ICommand.RemoveBundleInstance
            Throw New NotImplementedException()
        End Function
        Public Function GetBundleInstance(StationIndex As Integer) As Command Implements ICommand.GetBundleInstance
            Throw New NotImplementedException()
        End Function
        Public Function AddBundleInstance(StationIndex As Integer) As Boolean Implements ICommand.AddBundleInstance
            Throw New NotImplementedException()
        End Function
        Public Function CreateBundleFeatures() As Boolean Implements ICommand.CreateBundleFeatures
            Throw New NotImplementedException()
        End Function
        Public Function IsBundledCommand() As Boolean Implements ICommand.IsBundledCommand
            Throw New NotImplementedException()
        End Function
        Public Function SetExpressionEx(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements ICommand.SetExpressionEx
            Throw New NotImplementedException()
        End Function
        Public Function GetExpressionEx(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String Implements ICommand.GetExpressionEx
            Throw New NotImplementedException()
        End Function
        Public Sub RemoveExpressionEx(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) Implements ICommand.RemoveExpressionEx
            Throw New NotImplementedException()
        End Sub
        Public Function GetTextEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String Implements ICommand.GetTextEx
            Throw New NotImplementedException()
        End Function
        Public Function PutTextEx(NewVal As String, DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements ICommand.PutTextEx
            Throw New NotImplementedException()
        End Function
        Public Function GetToggleStringEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String Implements ICommand.GetToggleStringEx
            Throw New NotImplementedException()
        End Function
        Public Function SetToggleStringEx(ToggleIndex As Integer, DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements ICommand.SetToggleStringEx
            Throw New NotImplementedException()
        End Function
        Public Function OptimizedSetExpressionEx(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements ICommand.OptimizedSetExpressionEx
            Throw New NotImplementedException()
        End Function
        Public Function GetDigitalThreadIDForCharacteristic() As DigitalThreadID Implements ICommand.GetDigitalThreadIDForCharacteristic
            Throw New NotImplementedException()
        End Function
        Public Function SetDigitalThreadIDForCharacteristic(CharacteristicID As DigitalThreadID) As Boolean Implements ICommand.SetDigitalThreadIDForCharacteristic
            Throw New NotImplementedException()
        End Function
        Public Function GetDigitalThreadIDForFeatureByCharacteristic(CharacteristicID As DigitalThreadID) As DigitalThreadID Implements ICommand.GetDigitalThreadIDForFeatureByCharacteristic
            Throw New NotImplementedException()
        End Function
        Public Function SetDigitalThreadIDForFeatureByCharacteristic(FeatureID As DigitalThreadID, CharacteristicID As DigitalThreadID) As Boolean Implements ICommand.SetDigitalThreadIDForFeatureByCharacteristic
            Throw New NotImplementedException()
        End Function
        Public Function GetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex As Integer, SegmentIndex As Integer) As DigitalThreadID Implements ICommand.GetDigitalThreadIDForCharacteristicFeatureSegment
            Throw New NotImplementedException()
        End Function
        Public Function SetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex As Integer, SegmentIndex As Integer, CharacteristicID As DigitalThreadID) As Boolean Implements ICommand.SetDigitalThreadIDForCharacteristicFeatureSegment
            Throw New NotImplementedException()
        End Function
        Public Function GetDigitalThreadIDForMultiSegmentCharacteristic() As DigitalThreadIDArray Implements ICommand.GetDigitalThreadIDForMultiSegmentCharacteristic
            Throw New NotImplementedException()
        End Function
        Public Function GetDigitalThreadIDsForFeature() As DigitalThreadIDPairArray Implements ICommand.GetDigitalThreadIDsForFeature
            Throw New NotImplementedException()
        End Function
        Public Property CadPointer(index As Integer) As String Implements ICommand.CadPointer
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As String)
                Throw New NotImplementedException()
            End Set
        End Property
        Public ReadOnly Property GetFieldValue(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Object Implements ICommand.GetFieldValue
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property HasField(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean Implements ICommand.HasField
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetDataTypeCount(DataType As ENUM_FIELD_TYPES) As Integer Implements ICommand.GetDataTypeCount
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetDataTypeCountUniqueIndex(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Integer Implements ICommand.GetDataTypeCountUniqueIndex
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetFieldValueEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Object Implements ICommand.GetFieldValueEx
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property HasFieldEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements ICommand.HasFieldEx
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetToggleValueEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Integer Implements ICommand.GetToggleValueEx
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetDataTypeCountUniqueIndexEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Integer Implements ICommand.GetDataTypeCountUniqueIndexEx
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetDataTypeCountEx(DataType As ENUM_FIELD_TYPES, Content As String) As Integer Implements ICommand.GetDataTypeCountEx
            Get
                Throw New NotImplementedException()
            End Get
        End Property

    End Class

End Namespace
