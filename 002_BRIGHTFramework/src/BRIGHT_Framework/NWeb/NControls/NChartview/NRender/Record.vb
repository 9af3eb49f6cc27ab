' Wraps one data-source object for the chart and captures its X, Y and Z values once, at
' construction, through the chart's axis settings. Those values are cached, so later changes to
' the source object are not seen. The chart groups records by the cached X and Z values, and
' points read the Y value and pass the source object back to the axis settings for labels,
' tooltips, sort keys and colors.
Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NRender
    Public Class Record

#Region "Attributes"

        Private _chart As Chart
        Private _object As Object
        Private _axisX As Object
        Private _axisY As Object
        Private _axisZ As Object

#End Region

#Region "Constructors"

        ''' <summary>
        ''' The chart's settings must already be set, because mUpdate reads all three axes
        ''' immediately.
        ''' </summary>
        Public Sub New(ByVal iChart As Chart, ByVal iObject As Object)
            _chart = iChart
            _object = iObject
            mUpdate()
        End Sub

#End Region

#Region "Methodes"

#Region "Protected Friend"

        ''' <summary>
        ''' Returns the cached value for the given direction; any other direction gives Nothing.
        ''' </summary>
        Protected Friend Function mGetValue(ByVal iAxisDirection As NEnums.EAxisDirection) As Object
            Dim lValue As Object = Nothing

            Select Case iAxisDirection
                Case NEnums.EAxisDirection.X
                    lValue = _axisX
                Case NEnums.EAxisDirection.Y
                    lValue = _axisY
                Case NEnums.EAxisDirection.Z
                    lValue = _axisZ
            End Select

            Return lValue
        End Function

#End Region

#Region "Private"

        ''' <summary>
        ''' Each axis applies its own mGetDefaultValue to the same source object, so each value is
        ''' only as current as the moment of construction.
        ''' </summary>
        Private Sub mUpdate()
            _axisX = _chart.pSettings.pAxisX.mGetDefaultValue(_object)
            _axisY = _chart.pSettings.pAxisY.mGetDefaultValue(_object)
            _axisZ = _chart.pSettings.pAxisZ.mGetDefaultValue(_object)
        End Sub

#End Region

#End Region

#Region "Properties"

        ''' <summary>
        ''' The unwrapped source object, which points pass to the axis settings for labels,
        ''' tooltips, sort keys and target colors.
        ''' </summary>
        Public ReadOnly Property pObject As Object
            Get
                Return _object
            End Get
        End Property

        Public ReadOnly Property pAxisX As Object
            Get
                Return _axisX
            End Get
        End Property

        Public ReadOnly Property pAxisY As Object
            Get
                Return _axisY
            End Get
        End Property

        Public ReadOnly Property pAxisZ As Object
            Get
                Return _axisZ
            End Get
        End Property

#End Region

    End Class
End Namespace
