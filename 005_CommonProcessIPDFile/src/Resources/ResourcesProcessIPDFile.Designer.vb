Option Strict On
Option Explicit On

Imports System

Namespace Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "18.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class ResourcesProcessIPDFile
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Common.ProcessIPDFile.ResourcesProcessIPDFile", GetType(ResourcesProcessIPDFile).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Assign IPD File ähnelt.
        '''</summary>
        Public Shared ReadOnly Property Button_AssignIPDFile_Text() As String
            Get
                Return ResourceManager.GetString("Button_AssignIPDFile_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Import without IPD File ähnelt.
        '''</summary>
        Public Shared ReadOnly Property Button_ImportWithoutIPDFile_Text() As String
            Get
                Return ResourceManager.GetString("Button_ImportWithoutIPDFile_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die IPD-File was not found ähnelt.
        '''</summary>
        Public Shared ReadOnly Property Message_IPDFileIsMissing_Caption() As String
            Get
                Return ResourceManager.GetString("Message_IPDFileIsMissing_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die For the whole import a IPD-File is required. But a IPD-File was not found in the from the Catman .dat file contained group with the .clf file.If no IPD-File is found and the import is &apos;" &amp; _
        '''&quot;continued without IPD-File, then&amp;#xD;&amp;#xA;*) &apos;end of row&apos; channel values are ignored and treated as invalid values.&amp;#xD;&amp;#xA;*) &apos;start of event&apos; channels become invisible.&amp;#xD;&amp;#xA;*) &apos;time from start of event&apos; c [rest of string was truncated]&quot;; ähnelt.
        '''</summary>
        Public Shared ReadOnly Property Message_IPDFileIsMissing_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("Message_IPDFileIsMissing_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die No IPD-File was found in the group with the .clf-File to automatically process during the import the catman events.
        '''If for this group a IPD-File should be imported, , press &quot;Assign IPD-File&quot;. Select a IPD-file (*.clf.ipd) to assign it to the selected .clf-File (*.clf). For this file the catman events will be processed.
        '''If no IPD-File should be a [rest of string was truncated]&quot;; ähnelt.
        '''</summary>
        Public Shared ReadOnly Property Message_IPDFileIsMissing_Message() As String
            Get
                Return ResourceManager.GetString("Message_IPDFileIsMissing_Message", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
