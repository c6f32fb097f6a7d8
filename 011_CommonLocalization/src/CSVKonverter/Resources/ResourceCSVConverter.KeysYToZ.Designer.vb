Option Strict On
Option Explicit On

Imports System

Namespace CSVKonverter.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    Partial Public Class ResourceCSVConverter
        
        Public Shared ReadOnly Property Y_Coordinate_ToolTip() As String
            Get
                Return ResourceManager.GetString("Y_Coordinate_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Z_Coordinate_ToolTip() As String
            Get
                Return ResourceManager.GetString("Z_Coordinate_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ZeigeESFs_ToolTip() As String
            Get
                Return ResourceManager.GetString("ZeigeESFs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ZeigeLayerbitFilter_ToolTip() As String
            Get
                Return ResourceManager.GetString("ZeigeLayerbitFilter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ZeigeMessprogramm_ToolTip() As String
            Get
                Return ResourceManager.GetString("ZeigeMessprogramm_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ZeigeNormteile_ToolTip() As String
            Get
                Return ResourceManager.GetString("ZeigeNormteile_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ZeigeProductStructure_ToolTip() As String
            Get
                Return ResourceManager.GetString("ZeigeProductStructure_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ZeigeSchnittebenen_ToolTip() As String
            Get
                Return ResourceManager.GetString("ZeigeSchnittebenen_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ZeigeSortedLists_ToolTip() As String
            Get
                Return ResourceManager.GetString("ZeigeSortedLists_ToolTip", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
