' Carries the message control that raised eYes or eNo and whether the user chose YES or NO; both
' values are fixed when the object is constructed and can only be read.
Namespace BRIGHT_Framework.NWeb.NControls.NMessage.NModels

    Public Class MessageEventArgs
        Inherits EventArgs

        Private _message As NMessage.Message
        Private _state As NEnums.EMessageState

        Public Sub New(ByVal iMessage As NMessage.Message, iState As NEnums.EMessageState)
            _message = iMessage
            _state = iState
        End Sub

#Region " Property "

        Public ReadOnly Property pMessage As NMessage.Message
            Get
                Return _message
            End Get
        End Property

        Public ReadOnly Property pState As NEnums.EMessageState
            Get
                Return _state
            End Get
        End Property

#End Region ' Property

    End Class

End Namespace
