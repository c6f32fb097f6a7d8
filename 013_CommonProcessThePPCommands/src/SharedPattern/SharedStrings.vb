' Marker strings and dimension prefixes that identify FIDES lines and BMWIPP comments, labels,
' imports and file attributes within text.
Namespace SharedPattern
    Public Class SharedStrings

        Public Shared Property CSVFidesLineIndicator As String = "FIDES:"

        Public Shared Property BMWIppFeatureCommentIndicator As String = "BMWIPP:"

        Public Shared Property BMWIppImportLabelIndicator As String = "BMWIPP_IMPORT"

        Public Shared Property BMWIppFeatureLabelIndicator As String = "BMWIPP_"

        Public Shared Property BMWIppFileAttributesIndicator As String = "BMWIPP."

        ''' <summary>
        ''' A shared property returns the same array instance to every caller, so editing an element
        ''' affects all users.
        ''' </summary>
        Public Shared Property BMWIppDimensionPrefix As String() = {"X_", "Y_", "Z_", "XY_", "YZ_", "ZX_", "3D_", "DA_"}


    End Class


End Namespace
