' Appearance settings for the navigation button, read by its mUpdateAttributes and mUpdateStyle at
' prerender. Each property reads or writes its field. The defaults are border on, shadow on, a
' 2-pixel margin and a radius of 0, and the colors stay Nothing until set.
Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NButton.NModels
    Public Class Style
#Region "Fields"

        ''' <summary>
        ''' Both background colors go into CSS and attributes as given, as the two ends of a
        ''' top-to-bottom gradient.
        ''' </summary>
        Dim _backgroundColorFrom As String
        Dim _backgroundColorUntil As String
        ''' <summary>
        ''' Gates border color, radius and shadow together. With it false, none of them is applied
        ''' even if set.
        ''' </summary>
        Dim _borderEnabled As Boolean = True
        Dim _borderColor As String
        ''' <summary>
        ''' A value of 0 or less adds no border-radius rules.
        ''' </summary>
        Dim _borderRadius As Integer
        Dim _borderShadow As Boolean = True
        ''' <summary>
        ''' Parsed by ColorTranslator.FromHtml when it is applied, so it must be in a form that
        ''' method accepts.
        ''' </summary>
        Dim _fontColor As String
        ''' <summary>
        ''' Written as "&lt;value&gt;px". 0 or less adds no margin.
        ''' </summary>
        Dim _marginSize As Integer = 2

#End Region

#Region "Properties"

        Public Property pBackgroundColorFrom As String
            Get
                Return _backgroundColorFrom
            End Get
            Set(value As String)
                _backgroundColorFrom = value
            End Set
        End Property

        Public Property pBackgroundColorUntil As String
            Get
                Return _backgroundColorUntil
            End Get
            Set(value As String)
                _backgroundColorUntil = value
            End Set
        End Property

        Public Property pBorderEnabled As Boolean
            Get
                Return _borderEnabled
            End Get
            Set(value As Boolean)
                _borderEnabled = value
            End Set
        End Property

        Public Property pBorderColor As String
            Get
                Return _borderColor
            End Get
            Set(value As String)
                _borderColor = value
            End Set
        End Property

        Public Property pBorderRadius As Integer
            Get
                Return _borderRadius
            End Get
            Set(value As Integer)
                _borderRadius = value
            End Set
        End Property

        Public Property pBorderShadow As Boolean
            Get
                Return _borderShadow
            End Get
            Set(value As Boolean)
                _borderShadow = value
            End Set
        End Property

        Public Property pFontColor As String
            Get
                Return _fontColor
            End Get
            Set(value As String)
                _fontColor = value
            End Set
        End Property

        Public Property pMarginSize As Integer
            Get
                Return _marginSize
            End Get
            Set(value As Integer)
                _marginSize = value
            End Set
        End Property

#End Region

    End Class
End NameSpace
