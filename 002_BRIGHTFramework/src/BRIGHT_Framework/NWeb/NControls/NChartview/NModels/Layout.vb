' A serializable bag of color strings that the chart rendering reads: the background and default
' series color are read when the chart is built, and the inside-target and outside-target pairs
' are read when a data point is colored. Every value is kept as a plain string and is only turned
' into a color by ColorTranslator.FromHtml at the point of use, so a malformed value fails there
' rather than when it is assigned.
Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NModels
    ''' <summary>
    ''' Marked serializable so a Layout can travel through .NET serialization together with the
    ''' settings object that holds it as pLayout.
    ''' </summary>
    <Serializable()> _
    Public Class Layout

#Region "Attributs"

        ''' <summary>
        ''' Applied to the chart control, its chart area and its legend, and reapplied to the chart
        ''' area in pie mode.
        ''' </summary>
        Private _backgroundColor As String
        ''' <summary>
        ''' The series color used when the Z axis settings give no custom color for a series.
        ''' </summary>
        Private _colorDefault As String
        Private _borderDefault As String
        ''' <summary>
        ''' The fill and border pairs below are applied per point, and only when the point's first
        ''' record reports a value for pInsideTarget: True picks the inside pair and False picks the
        ''' outside pair.
        ''' </summary>
        Private _colorInsideTarget As String
        Private _borderInsideTarget As String
        Private _colorOutsideTarget As String
        Private _borderOutsideTarget As String

#End Region

#Region "Properties"

        Public Property pBackgroundColor As String
            Get
                Return _backgroundColor
            End Get
            Set(value As String)
                _backgroundColor = value
            End Set
        End Property

        Public Property pColorDefault As String
            Get
                Return _colorDefault
            End Get
            Set(value As String)
                _colorDefault = value
            End Set
        End Property

        Public Property pBorderDefault As String
            Get
                Return _borderDefault
            End Get
            Set(value As String)
                _borderDefault = value
            End Set
        End Property

        Public Property pColorInsideTarget As String
            Get
                Return _colorInsideTarget
            End Get
            Set(value As String)
                _colorInsideTarget = value
            End Set
        End Property

        Public Property pBorderInsideTarget As String
            Get
                Return _borderInsideTarget
            End Get
            Set(value As String)
                _borderInsideTarget = value
            End Set
        End Property

        Public Property pColorOutsideTarget As String
            Get
                Return _colorOutsideTarget
            End Get
            Set(value As String)
                _colorOutsideTarget = value
            End Set
        End Property

        Public Property pBorderOutsideTarget As String
            Get
                Return _borderOutsideTarget
            End Get
            Set(value As String)
                _borderOutsideTarget = value
            End Set
        End Property

#End Region

    End Class
End Namespace
