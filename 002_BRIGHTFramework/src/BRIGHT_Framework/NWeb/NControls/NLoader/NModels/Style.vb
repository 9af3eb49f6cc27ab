' Holds the appearance settings of a loader control: a nested group style and four slider color
' strings. Each property only reads or writes its backing field, with no checking or conversion.
Namespace BRIGHT_Framework.NWeb.NControls.NLoader.NModels
    Public Class Style

#Region "Fields"

        ''' <summary>
        ''' Created with the instance, so pGroup returns a ready style object unless a caller
        ''' assigns Nothing to it.
        ''' </summary>
        Dim _group As NGroup.NModels.Style = New NGroup.NModels.Style
        ''' <summary>
        ''' The four slider colors start as Nothing and are stored exactly as given, so any color
        ''' format is accepted here and only checked wherever they are used.
        ''' </summary>
        Dim _sliderBackgroundColorFrom As String
        Dim _sliderBackgroundColorUntil As String
        Dim _sliderBorderColor As String
        Dim _sliderFontColor As String

#End Region

#Region "Properties"

        Public Property pGroup As NGroup.NModels.Style
            Get
                Return _group
            End Get
            Set(value As NGroup.NModels.Style)
                _group = value
            End Set
        End Property

        Public Property pSliderBackgroundColorFrom As String
            Get
                Return _sliderBackgroundColorFrom
            End Get
            Set(value As String)
                _sliderBackgroundColorFrom = value
            End Set
        End Property

        Public Property pSliderBackgroundColorUntil As String
            Get
                Return _sliderBackgroundColorUntil
            End Get
            Set(value As String)
                _sliderBackgroundColorUntil = value
            End Set
        End Property

        Public Property pSliderBorderColor As String
            Get
                Return _sliderBorderColor
            End Get
            Set(value As String)
                _sliderBorderColor = value
            End Set
        End Property

        Public Property pSliderFontColor As String
            Get
                Return _sliderFontColor
            End Get
            Set(value As String)
                _sliderFontColor = value
            End Set
        End Property

#End Region

    End Class

End Namespace
