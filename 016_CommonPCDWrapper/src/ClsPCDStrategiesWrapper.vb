' Presents the strategy list of a PC-DMIS command, located by a ClsUID, as a Strategies
' collection. Live members go through Command and Strategies, which resolve the command from the
' Uid on every access. wStrategies holds wrappers that are filled once in the constructor.
Imports Common.PCDWrapper.Interfaces
Imports PCDLRN

Public Class ClsPCDStrategiesWrapper
    Implements PCDLRN.Strategies

    Sub New(ByRef _uid As ClsUID)
        Dim MethodeBase As String = String.Format("{0} - Sub New()", ConstClassName)

        Try

            ' This must come first, because Count and Item in the loop below resolve the command
            ' through this Uid.
            uid = _uid

            ' Requests indexes 0 through Count - 1 from the command's collection. With a Count of
            ' 0 the loop body never runs and wStrategies stays empty.
            For iStrategy As Integer = 0 To Count - 1
                Dim PcDStrategy As PCDLRN.Strategy
                Dim WrapperPcdStrategy As ClsPCDStrategyWrapper
                PcDStrategy = Item(iStrategy)
                WrapperPcdStrategy = New ClsPCDStrategyWrapper(PcDStrategy)

                wStrategies.Add(WrapperPcdStrategy)

            Next

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, MethodeBase, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try
    End Sub

    Private Const ConstClassName As String = "ClsPCDStrategiesWrapper"

    Public Property uid As ClsUID

    Public ReadOnly Property Command As PCDLRN.Command
        Get
            Return uid.FindCommandFromUid()
        End Get
    End Property

    Public ReadOnly Property Strategies As Strategies
        Get
            Return Command.Strategies
        End Get
    End Property


    ''' <summary>
    ''' The initializer runs before the constructor body, so the list exists when the loop adds to
    ''' it.
    ''' </summary>
    Public Property wStrategies As New Generic.List(Of ClsPCDStrategyWrapper)

    Public Function Item(IndexOrName As Object) As Strategy Implements Strategies.Item
        Return Strategies.Item(IndexOrName)
    End Function

    Public ReadOnly Property Application As Application Implements Strategies.Application
        Get
            Return Command.Application
        End Get
    End Property

    Public ReadOnly Property Parent As Command Implements Strategies.Parent
        Get
            Return Strategies.Parent
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements Strategies.Count
        Get
            Return Strategies.Count
        End Get
    End Property

    Public Property CurrentStrategy As Strategy Implements Strategies.CurrentStrategy
        Get
            ' Each read wraps the current strategy in a new ClsPCDStrategyWrapper, so two reads
            ' return different objects even for the same strategy.
            Dim RetVal As ClsPCDStrategyWrapper
            RetVal = New ClsPCDStrategyWrapper(Strategies.CurrentStrategy)
            Return RetVal
        End Get
        Set(value As Strategy)
            Strategies.CurrentStrategy = value
        End Set
    End Property
End Class
