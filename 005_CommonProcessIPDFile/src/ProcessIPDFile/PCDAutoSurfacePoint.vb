' Keeps the default settings for an auto surface point and writes them onto a PCDLRN command in
' Write_Defaults, after the base class has written the shared settings. Snap_Type and Void_Detect
' become toggle indexes, while the hit count and spacer are set on the command's FeatCmd object.
' The stored Init_Hits value is not written, because InitHits is set to 0.
Imports PCDLRN
Imports System.Windows

Namespace ProcessIPDFile
    <Serializable()> Public Class PCDAutoSurfacePoint
        Inherits PCDCommonPropertysForAllAutoFeatutes
        Private iSnap_Type As Integer
        Private iInit_Hits As Integer
        Private iPerm_Hits As Integer
        Private dF_Spacer As Double
        Private iVoid_Detect As Integer
        Property Snap_Type() As Integer
            Get
                Return iSnap_Type
            End Get
            Set(ByVal value As Integer)
                iSnap_Type = value
            End Set
        End Property

        Property Init_Hits() As Integer
            Get
                Return iInit_Hits
            End Get
            Set(ByVal value As Integer)
                iInit_Hits = value
            End Set
        End Property


        Property Perm_Hits() As Integer
            Get
                Return iPerm_Hits
            End Get
            Set(ByVal value As Integer)
                iPerm_Hits = value
            End Set
        End Property
        Property F_Spacer() As Double
            Get
                Return dF_Spacer
            End Get
            Set(ByVal value As Double)
                dF_Spacer = value
            End Set
        End Property

        Property Void_Detect() As Integer
            Get
                Return iVoid_Detect
            End Get
            Set(ByVal value As Integer)
                iVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' True once every write has completed. Errors, including a missing command, appear only as a
        ''' warning box and give False.
        ''' </summary>
        Public Overrides Function Write_Defaults(ByRef cmd As Command) As Boolean
            Dim bReturn As Boolean = False
            Dim feat_cmd As PCDLRN.FeatCmd
            Try
                If cmd Is Nothing Then
                    Throw New System.Exception("Write_Defaults - Cmd is Nothing")
                End If
                ' The base settings go first. Their result becomes the return value, but the
                ' fields below are written even when it is False.
                Dim bCommonOk As Boolean = MyBase.Write_Defaults(cmd)
                feat_cmd = cmd.FeatureCommand
                ' Snap_Type is used directly as the toggle index, with no range check.
                cmd.SetToggleString(Snap_Type, CType(43, PCDLRN.ENUM_FIELD_TYPES), 0)
                feat_cmd.PermHits = Perm_Hits
                ' InitHits is always set to 0 here, whatever Init_Hits holds.
                feat_cmd.InitHits = 0

                feat_cmd.Spacer = F_Spacer
                cmd.SetToggleString(Void_Detect, CType(512, PCDLRN.ENUM_FIELD_TYPES), 0)


                ' Called after all field writes, so the redraw reflects the final values.
                cmd.ReDraw()
                bReturn = bCommonOk
            Catch ex As Exception
                ' Shown instead of rethrown, so a missing command or a failed write reaches the
                ' caller only as False.
                MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return bReturn
        End Function
    End Class

End Namespace
