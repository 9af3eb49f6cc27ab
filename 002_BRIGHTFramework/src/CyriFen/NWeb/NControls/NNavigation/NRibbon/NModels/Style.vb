' Holds the ribbon's look as plain values: gradient start and end colors, a border color, a border
' radius and a font color. Ribbon.mUpdateColor reads the color strings at PreRender. It puts the
' two gradient colors into CSS gradient text and parses the border and font colors with
' ColorTranslator.FromHtml.
Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NRibbon.NModels
  Public Class Style
    ''' <summary>
    ''' Gradient start color; pBackgroundColorUntil is the end color. Both are concatenated into CSS
    ''' text as given.
    ''' </summary>
    Private _backgroundColorFrom As String
    Private _backgroundColorUntil As String
    Private _borderColor As String
    Private _borderRadius As Integer
    Private _fontColor As String

    Public Property pBackgroundColorFrom() As String
      Get
        Return _backgroundColorFrom
      End Get
      Set(ByVal iPBackgroundColorFrom As String)
        _backgroundColorFrom = iPBackgroundColorFrom
      End Set
    End Property
    Public Property pBackgroundColorUntil() As String
      Get
        Return _backgroundColorUntil
      End Get
      Set(ByVal iPBackgroundColorUntil As String)
        _backgroundColorUntil = iPBackgroundColorUntil
      End Set
    End Property
    Public Property pBorderColor() As String
      Get
        Return _borderColor
      End Get
      Set(ByVal iPBorderColor As String)
        _borderColor = iPBorderColor
      End Set
    End Property
    Public Property pBorderRadius() As Integer
      Get
        Return _borderRadius
      End Get
      Set(ByVal iPBorderRadius As Integer)
        _borderRadius = iPBorderRadius
      End Set
    End Property
    Public Property pFontColor() As String
      Get
        Return _fontColor
      End Get
      Set(ByVal iPFontColor As String)
        _fontColor = iPFontColor
      End Set
    End Property
  End Class
End Namespace
