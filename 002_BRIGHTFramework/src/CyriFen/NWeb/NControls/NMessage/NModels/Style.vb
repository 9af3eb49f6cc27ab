' Holds the look of a message: one Group style for each of the confirm, failed, information and
' warning types, plus one button style each for OK, Yes and No. Every slot starts with a new
' default instance, so a Message can read any of them without a null check unless a caller assigns
' Nothing. Message picks the group style that matches its type and assigns all three button styles
' at prerender.
Namespace BRIGHT_Framework.NWeb.NControls.NMessage.NModels

    Public Class Style

        ''' <summary>
        ''' Only one of these four is applied to the Group at a time, chosen by the message type in
        ''' mUpdateType.
        ''' </summary>
        Private _groupConfirm As New NGroup.NModels.Style
        Private _groupFailed As New NGroup.NModels.Style
        Private _groupInformation As New NGroup.NModels.Style
        Private _groupWarning As New NGroup.NModels.Style

        ''' <summary>
        ''' Applied to their buttons on every prerender whatever the type, even when a button's cell
        ''' is hidden.
        ''' </summary>
        Private _buttonOk As New NNavigation.NButton.NModels.Style
        Private _buttonYes As New NNavigation.NButton.NModels.Style
        Private _buttonNo As New NNavigation.NButton.NModels.Style

#Region " Property "

        Public Property pGroupConfirm As NGroup.NModels.Style
            Get
                Return _groupConfirm
            End Get
            Set(value As NGroup.NModels.Style)
                _groupConfirm = value
            End Set
        End Property

        Public Property pGroupFailed As NGroup.NModels.Style
            Get
                Return _groupFailed
            End Get
            Set(value As NGroup.NModels.Style)
                _groupFailed = value
            End Set
        End Property

        Public Property pGroupInformation As NGroup.NModels.Style
            Get
                Return _groupInformation
            End Get
            Set(value As NGroup.NModels.Style)
                _groupInformation = value
            End Set
        End Property

        Public Property pGroupWarning As NGroup.NModels.Style
            Get
                Return _groupWarning
            End Get
            Set(value As NGroup.NModels.Style)
                _groupWarning = value
            End Set
        End Property

        Public Property pButtonOk As NNavigation.NButton.NModels.Style
            Get
                Return _buttonOk
            End Get
            Set(value As NNavigation.NButton.NModels.Style)
                _buttonOk = value
            End Set
        End Property

        Public Property pButtonYes As NNavigation.NButton.NModels.Style
            Get
                Return _buttonYes
            End Get
            Set(value As NNavigation.NButton.NModels.Style)
                _buttonYes = value
            End Set
        End Property

        Public Property pButtonNo As NNavigation.NButton.NModels.Style
            Get
                Return _buttonNo
            End Get
            Set(value As NNavigation.NButton.NModels.Style)
                _buttonNo = value
            End Set
        End Property

#End Region ' Property

    End Class

End Namespace
