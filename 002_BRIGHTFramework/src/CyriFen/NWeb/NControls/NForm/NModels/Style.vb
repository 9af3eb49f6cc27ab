Namespace BRIGHT_Framework.NWeb.NControls.NForm.NModels
''' <summary>
''' Holds colour, radius and popup-header settings as plain values with defaults. No property
''' validates its input, so any string, including Nothing, is accepted and returned unchanged.
''' </summary>
Public Class Style

#Region " Constructors "

#End Region

    ''' <summary>
    ''' Border colours for the default, focused and invalid states, stored as "#RRGGBB" hex strings.
    ''' </summary>
    Private _borderColorDefault As String = "#999999"
    Private _borderColorFocus As String = "#7DA0D2"
    Private _borderColorInvalid As String = "#990000"
    ''' <summary>
    ''' Plain integer with no unit attached. The setter accepts any value, zero and negatives
    ''' included.
    ''' </summary>
    Private _borderRadius As Integer = 1

    ''' <summary>
    ''' Focus and default backgrounds start with the same value, so focus shows no background change
    ''' unless one of them is set.
    ''' </summary>
    Private _backgroundColorDefault As String = "#FFFFFF"
    Private _backgroundColorFocus As String = "#FFFFFF"
    Private _backgroundColorNavigation As String = "#EEEEEE"

    Private _fontColor As String = "#000000"

    ''' <summary>
    ''' Settings for the top bar of a popup: background, border and font colour, each a hex string.
    ''' </summary>
    Private _popupTopBackgroundColor As String = "#AAAAAA"
    Private _popupTopBorderColor As String = "#CCCCCC"
    Private _popupTopFontColor As String = "#000000"

#Region " Properties "
    ''' <summary>
    ''' Each property reads or writes its backing field directly, so a new instance always starts
    ''' from the defaults declared above.
    ''' </summary>
    Public Property pBorderColorDefault As String
        Get
            Return Me._borderColorDefault
        End Get
        Set(iBorderColorDefault As String)
            Me._borderColorDefault = iBorderColorDefault
        End Set
    End Property

    Public Property pBorderColorFocus As String
        Get
            Return Me._borderColorFocus
        End Get
        Set(iBorderColorFocus As String)
            Me._borderColorFocus = iBorderColorFocus
        End Set
    End Property

    Public Property pBorderColorInvalid As String
        Get
            Return Me._borderColorInvalid
        End Get
        Set(iBorderColorInvalid As String)
            Me._borderColorInvalid = iBorderColorInvalid
        End Set
    End Property

    Public Property pBorderRadius As Integer
        Get
            Return Me._borderRadius
        End Get
        Set(iBorderRadius As Integer)
            Me._borderRadius = iBorderRadius
        End Set
    End Property

    Public Property pBackgroundColorDefault As String
        Get
            Return Me._backgroundColorDefault
        End Get
        Set(iBackgroundColorDefault As String)
            Me._backgroundColorDefault = iBackgroundColorDefault
        End Set
    End Property

    Public Property pBackgroundColorFocus As String
        Get
            Return Me._backgroundColorFocus
        End Get
        Set(iBackgroundColorFocus As String)
            Me._backgroundColorFocus = iBackgroundColorFocus
        End Set
    End Property

    Public Property pBackgroundColorNavigation As String
        Get
            Return Me._backgroundColorNavigation
        End Get
        Set(iBackgroundColorNavigation As String)
            Me._backgroundColorNavigation = iBackgroundColorNavigation
        End Set
    End Property

    Public Property pFontColor As String
        Get
            Return Me._fontColor
        End Get
        Set(iFontColor As String)
            Me._fontColor = iFontColor
        End Set
    End Property

    Public Property pPopupTopBackgroundColor As String
        Get
            Return Me._popupTopBackgroundColor
        End Get
        Set(iPopupTopBackgroundColor As String)
            Me._popupTopBackgroundColor = iPopupTopBackgroundColor
        End Set
    End Property

    Public Property pPopupTopBorderColor As String
        Get
            Return Me._popupTopBorderColor
        End Get
        Set(iPopupTopBorderColor As String)
            Me._popupTopBorderColor = iPopupTopBorderColor
        End Set
    End Property

    Public Property pPopupTopFontColor As String
        Get
            Return Me._popupTopFontColor
        End Get
        Set(iPopupTopFontColor As String)
            Me._popupTopFontColor = iPopupTopFontColor
        End Set
    End Property
#End Region

End Class
End Namespace
