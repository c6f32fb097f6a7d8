' Aggregates the application's localized string groups under one object that bindings can reach
' through a single resource. The constructor registers the instance as the "AppLocalize"
' application resource when an object of this type is already stored there. It then creates one
' child view model per string group. RefreshAllStrings fans out to the base and to every child, so
' a single call re-announces every translated string. Each settable property raises
' PropertyChanged, so bindings that reach a group through this object pick up a replaced group.
Namespace CSVConverterView.ViewModel
    Public Class LocalizeCSV
        Inherits Localize_Base
        ''' <summary>
        ''' Backing fields for the group properties. Derived classes can assign them directly, which
        ''' bypasses the change notification that the setters raise.
        ''' </summary>
        Protected _Dialog As Localize_Dialog
        Protected _Label As Localize_Label
        Protected _ToolTip As Localize_ToolTip
        Protected _MenuItems As Localize_MenuItems
        Protected _Title As Localize_Title
        Protected _Activity As Localize_Message
        Protected _Buttons As Localize_Buttons
        Protected _Text As Localize_Text
        Protected _Header As Localize_Header
        Protected _Filter As Localize_Filter
        Protected _TaskDialogs As Localize_TaskDialogs
        Protected _Validation As Localize_Validation
        Protected _Enumeration As Localize_Enumeration
        Protected _MessageBoxLocalize As Localize_MessageBox
        ''' <summary>
        ''' The base constructor has already run RefreshAllStrings and subscribed to dictionary
        ''' changes before this body executes.
        ''' </summary>
        Public Sub New()
            Dim sERROR_MSG As String = String.Format("{0} - Sub New()", "Localize")
            Try
                ' Without a running WPF application nothing is registered, and only the children
                ' are created.
                If System.Windows.Application.Current IsNot Nothing Then
                    Dim obj As Object = System.Windows.Application.Current.TryFindResource("AppLocalize")
                    ' Replaces the entry only when it already holds a LocalizeCSV, so a resource
                    ' declared under that key ends up pointing at the newest instance. If the key
                    ' is absent or holds another type, nothing is stored.
                    If obj IsNot Nothing AndAlso TypeOf obj Is LocalizeCSV Then
                        System.Windows.Application.Current.Resources("AppLocalize") = Me
                    End If
                End If
                ' Each child is itself a Localize_Base, so its own constructor refreshes it and
                ' subscribes it to merged dictionary changes.
                _ToolTip = New Localize_ToolTip
                _Label = New Localize_Label
                _MenuItems = New Localize_MenuItems
                _Title = New Localize_Title
                _Buttons = New Localize_Buttons
                _Activity = New Localize_Message
                _Text = New Localize_Text
                _Header = New Localize_Header
                _Filter = New Localize_Filter
                _Dialog = New Localize_Dialog
                _Enumeration = New Localize_Enumeration
                _MessageBoxLocalize = New Localize_MessageBox
                _Validation = New Localize_Validation
                _TaskDialogs = New Localize_TaskDialogs
            Catch ex As System.Exception
                ' A failure here leaves the groups not yet created as Nothing; the
                ' null-conditional calls in RefreshAllStrings tolerate that.
                System.Windows.MessageBox.Show(ex.Message, sERROR_MSG, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' First called from the base constructor, before this class's constructor body assigns the
        ''' groups, so every child is still Nothing at that point. The ?. calls skip them instead of
        ''' throwing.
        ''' </summary>
        Public Overrides Sub RefreshAllStrings()
            Try
                ' The base call raises PropertyChanged with an empty name for this object, telling
                ' bindings that every property may have changed.
                MyBase.RefreshAllStrings()
                ToolTip?.RefreshAllStrings()
                Label?.RefreshAllStrings()
                MenuItems?.RefreshAllStrings()
                Title?.RefreshAllStrings()
                Buttons?.RefreshAllStrings()
                Activity?.RefreshAllStrings()
                Text?.RefreshAllStrings()
                Header?.RefreshAllStrings()
                Filter?.RefreshAllStrings()
                Dialog?.RefreshAllStrings()
                Enumeration?.RefreshAllStrings()
                MessageBoxLocalize?.RefreshAllStrings()
                Validation?.RefreshAllStrings()
                TaskDialogs?.RefreshAllStrings()
            Catch ex As System.Exception
                ' An exception from any child silently stops the refreshes that follow it.
                Return
            End Try
        End Sub

        Public Property Dialog As Localize_Dialog
            Get
                Return _Dialog
            End Get
            Set(ByVal value As Localize_Dialog)
                _Dialog = value
                ' Setters notify by name, so a binding path such as Dialog.XmlFileTitle re-reads
                ' after the whole group is swapped.
                OnPropertyChanged("Dialog")
            End Set
        End Property

        Public Property Label As Localize_Label
            Get
                Return _Label
            End Get
            Set(ByVal value As Localize_Label)
                _Label = value
                OnPropertyChanged("Label")
            End Set
        End Property

        Public Property ToolTip As Localize_ToolTip
            Get
                Return _ToolTip
            End Get
            Set(ByVal value As Localize_ToolTip)
                _ToolTip = value
                OnPropertyChanged("ToolTip")
            End Set
        End Property


        Public Property MenuItems As Localize_MenuItems
            Get
                Return _MenuItems
            End Get
            Set(ByVal value As Localize_MenuItems)
                _MenuItems = value
                OnPropertyChanged("MenuItems")
            End Set
        End Property

        Public Property Title As Localize_Title
            Get
                Return _Title
            End Get
            Set(ByVal value As Localize_Title)
                _Title = value
                OnPropertyChanged("Title")
            End Set
        End Property

        Public Property Activity As Localize_Message
            Get
                Return _Activity
            End Get
            Set(ByVal value As Localize_Message)
                _Activity = value
                OnPropertyChanged("Activity")
            End Set
        End Property

        ''' <summary>
        ''' Alias that returns the same group as Activity. Setting Activity raises a notification
        ''' only under the name Activity.
        ''' </summary>
        Public ReadOnly Property Message As Localize_Message
            Get
                Return Activity
            End Get
        End Property

        Public Property Buttons As Localize_Buttons
            Get
                Return _Buttons
            End Get
            Set(ByVal value As Localize_Buttons)
                _Buttons = value
                OnPropertyChanged("Buttons")
            End Set
        End Property

        Public Property Text As Localize_Text
            Get
                Return _Text
            End Get
            Set(ByVal value As Localize_Text)
                _Text = value
                OnPropertyChanged("Text")
            End Set
        End Property

        Public Property Header As Localize_Header
            Get
                Return _Header
            End Get
            Set(ByVal value As Localize_Header)
                _Header = value
                OnPropertyChanged("Header")
            End Set
        End Property

        Public Property Filter As Localize_Filter
            Get
                Return _Filter
            End Get
            Set(ByVal value As Localize_Filter)
                _Filter = value
                OnPropertyChanged("Filter")
            End Set
        End Property

        Public Property TaskDialogs As Localize_TaskDialogs
            Get
                Return _TaskDialogs
            End Get
            Set(ByVal value As Localize_TaskDialogs)
                _TaskDialogs = value
                OnPropertyChanged("TaskDialogs")
            End Set
        End Property

        Public Property Validation As Localize_Validation
            Get
                Return _Validation
            End Get
            Set(ByVal value As Localize_Validation)
                _Validation = value
                OnPropertyChanged("Validation")
            End Set
        End Property

        Public Property Enumeration As Localize_Enumeration
            Get
                Return _Enumeration
            End Get
            Set(ByVal value As Localize_Enumeration)
                _Enumeration = value
                OnPropertyChanged("Enumeration")
            End Set
        End Property

        Public Property MessageBoxLocalize As Localize_MessageBox
            Get
                Return _MessageBoxLocalize
            End Get
            Set(ByVal value As Localize_MessageBox)
                _MessageBoxLocalize = value
                OnPropertyChanged("MessageBoxLocalize")
            End Set
        End Property

    End Class
End Namespace
