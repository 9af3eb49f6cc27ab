Namespace BRIGHT_Framework.NWeb.NControls.NGroup.NModels
    ''' <summary>
    ''' Settings holder for a Group's colours and border. Colours are HTML colour strings, and
    ''' Nothing means leave the colour unset.
    ''' </summary>
    Public Class Style
        Implements ICloneable

#Region "Constructors"

        Public Sub New()

        End Sub

        Public Sub New(ByVal iStyle As Style)
            _backgroundColor = iStyle.pBackgroundColor
            _borderEnabled = iStyle.pBorderEnabled
            _borderColor = iStyle.pBorderColor
            _borderRadius = iStyle.pBorderRadius
            _borderCorners = iStyle.pBorderCorners
            _borderShadow = iStyle.pBorderShadow
            _fontColorTitle = iStyle.pFontColorTitle
            _fontColorContent = iStyle.pFontColorContent
        End Sub

#End Region

#Region "Variables"

        Private _backgroundColor As String
        Private _borderEnabled As Boolean = True
        Private _borderColor As String
        Private _borderRadius As Integer
        ''' <summary>
        ''' Border and shadow are on and all corners are selected by default, but with a radius of 0
        ''' nothing is rounded until a radius is set.
        ''' </summary>
        Private _borderCorners As ECorner = Style.ECorner.ALL
        Private _borderShadow As Boolean = True
        Private _fontColorTitle As String
        Private _fontColorContent As String

#End Region

#Region "Functions"

        ''' <summary>
        ''' ALL (1) is a value of its own, not TOPLEFT Or TOPRIGHT Or BOTTOMLEFT Or BOTTOMRIGHT
        ''' (30). The corner values are bit flags to combine with Or; for example, TOPLEFT Or
        ''' TOPRIGHT = 6 rounds the top two.
        ''' </summary>
        Public Enum ECorner
            NONE = 0
            ALL = 1
            TOPLEFT = 2
            TOPRIGHT = 4
            BOTTOMLEFT = 8
            BOTTOMRIGHT = 16
        End Enum

#Region "Clone"

        ''' <summary>
        ''' This returns a new instance built by the copy constructor.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return New Style(Me)
        End Function

#End Region

#End Region

#Region "Properties"

        ''' <summary>
        ''' Define the background color
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pBackgroundColor As String
            Get
                Return _backgroundColor
            End Get
            Set(ByVal value As String)
                _backgroundColor = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set if enable the border
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pBorderEnabled As Boolean
            Get
                Return _borderEnabled
            End Get
            Set(ByVal value As Boolean)
                _borderEnabled = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the coler of the border
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pBorderColor As String
            Get
                ' The border colour goes through ColorTranslator.FromHtml and is also written as
                ' raw CSS for the title's bottom border, so it must be valid in both.
                Return _borderColor
            End Get
            Set(ByVal value As String)
                _borderColor = value
            End Set
        End Property
        ''' <summary>
        ''' Get or se the radius of the border
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pBorderRadius As Integer
            Get
                ' The radius is in pixels. Only values above 0 round corners, though Group always
                ' emits the value as an attribute.
                Return _borderRadius
            End Get
            Set(ByVal value As Integer)
                _borderRadius = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the current corners
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pBorderCorners As ECorner
            Get
                Return _borderCorners
            End Get
            Set(ByVal value As ECorner)
                _borderCorners = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set if the shadow is enabled
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pBorderShadow As Boolean
            Get
                Return _borderShadow
            End Get
            Set(ByVal value As Boolean)
                _borderShadow = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the font color of the title
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pFontColorTitle As String
            Get
                Return _fontColorTitle
            End Get
            Set(ByVal value As String)
                _fontColorTitle = value
            End Set
        End Property
        ''' <summary>
        ''' Get or set the font cxolor of content
        ''' </summary>
        ''' <remarks></remarks>
        Public Property pFontColorContent As String
            Get
                Return _fontColorContent
            End Get
            Set(ByVal value As String)
                _fontColorContent = value
            End Set
        End Property

#End Region

    End Class
End Namespace
