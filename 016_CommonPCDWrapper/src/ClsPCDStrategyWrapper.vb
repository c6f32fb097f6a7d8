' Holds one PC-DMIS Strategy object and implements Strategy by forwarding every read-only member
' to it. This lets ClsPCDStrategiesWrapper keep its own list of these wrappers.
Imports PCDLRN

''' <summary>
''' Hilfsklasse - Dient nur zum Doublicate der Strategies
''' </summary>
Public Class ClsPCDStrategyWrapper
    Implements PCDLRN.Strategy

    Sub New(ByRef _Strategy As PCDLRN.Strategy)
        Dim MethodeBase As String = String.Format("{0} - Sub New()", ConstClassName)

        Try

            ' Only the reference is stored; the wrapper reads through it each time and never
            ' copies the name, index or type.
            Strategy = _Strategy

        Catch ex As Exception
            ' A failure is reported in a message box titled with the class name, and the
            ' constructor returns anyway.
            System.Windows.MessageBox.Show(ex.Message, MethodeBase, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)

        End Try
    End Sub


    Private Const ConstClassName As String = "ClsPCDStrategyWrapper"

    Public Property Strategy As PCDLRN.Strategy

    ''' <summary>
    ''' Combines the strategy's name with its default flag, e.g. a strategy named "A" that is the
    ''' default gives "A IsDefaultStrategy = True".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0} IsDefaultStrategy = {1}", Strategy.Name, Strategy.IsDefaultStrategy)
    End Function

    Public ReadOnly Property Application As Application Implements Strategy.Application
        Get
            Return Strategy.Application
        End Get
    End Property

    Public ReadOnly Property Parent As Strategies Implements Strategy.Parent
        Get
            Return Strategy.Parent
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Strategy.Name
        Get
            Return Strategy.Name
        End Get
    End Property

    Public ReadOnly Property IsDefaultStrategy As Boolean Implements Strategy.IsDefaultStrategy
        Get
            Return Strategy.IsDefaultStrategy
        End Get
    End Property

    Public ReadOnly Property index As Integer Implements Strategy.index
        Get
            Return Strategy.index
        End Get
    End Property

    Public ReadOnly Property Type As Integer Implements Strategy.Type
        Get
            Return Strategy.Type
        End Get
    End Property
End Class
