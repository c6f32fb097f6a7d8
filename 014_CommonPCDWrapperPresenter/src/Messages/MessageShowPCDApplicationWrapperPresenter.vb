' Carries a ClsPCDApplicationWrapperPresenter as the payload of a show request sent through the
' messenger; IsMessageProcessed starts False and is left for a recipient to set once it has acted
' on the message.
Imports Common.PCDWrapperPresenter.Presenter

Namespace Messages
    Public Class MessageShowPCDApplicationWrapperPresenter

        Private _PCDApplicationWrapperPresenter As ClsPCDApplicationWrapperPresenter
        Private _IsMessageProcessed As Boolean

        ''' <summary>
        ''' Because the parameter hides the private field of the same name, the assignment goes
        ''' through the property rather than the field.
        ''' </summary>
        Sub New(ByVal _PCDApplicationWrapperPresenter As ClsPCDApplicationWrapperPresenter)
            MyBase.New()
            PCDApplicationWrapperPresenter = _PCDApplicationWrapperPresenter
        End Sub

        Public Property PCDApplicationWrapperPresenter As ClsPCDApplicationWrapperPresenter
            Get
                Return _PCDApplicationWrapperPresenter
            End Get
            Set(value As ClsPCDApplicationWrapperPresenter)
                _PCDApplicationWrapperPresenter = value
            End Set
        End Property

        Public Property IsMessageProcessed As Boolean
            Get
                Return _IsMessageProcessed
            End Get
            Set(value As Boolean)
                _IsMessageProcessed = value
            End Set
        End Property

    End Class
End Namespace
