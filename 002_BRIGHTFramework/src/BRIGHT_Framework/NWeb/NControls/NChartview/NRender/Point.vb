' A chart data point for one X key within one Z series, holding every record that falls in that
' cell. The constructor derives all of its visible state in one pass: the axis label, the tooltip,
' the sort key, the color, the X value, and one Y value per record. Most of these come from the
' chart's axis settings applied to the first record's source object, and the X value also depends
' on flags the chart computed while grouping.
Imports BRIGHT_Framework.NWeb.NControls.NChartview.NControllers
Imports BRIGHT_Framework.NWeb.NControls.NChartview.NEnums
Imports BRIGHT_Framework.NWeb.NControls.NChartview.NModels
Imports System.Drawing
Imports System.Web.UI.DataVisualization.Charting
Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NRender
    Public Class Point
        Inherits System.Web.UI.DataVisualization.Charting.DataPoint

#Region "Attributs"

        Private _chart As Chart

        Private _keyX As Object
        Private _keyZ As Object
        Private _records As IList(Of Record)

        Private _orderBy As Object

#End Region

#Region "Constructors"

        ''' <summary>
        ''' mUpdateOrderBy must run before mUpdateXValue, because an X value is only assigned when
        ''' no order-by value was found.
        ''' </summary>
        Public Sub New(ByVal iChart As Chart, ByVal iKeyX As Object, ByVal iKeyZ As Object, ByVal iRecords As IList(Of Record))
            MyBase.New()
            _chart = iChart
            _keyX = iKeyX
            _keyZ = iKeyZ
            _records = iRecords
            mUpdateLabel()
            mUpdateTooltip()
            mUpdateOrderBy()
            mUpdateColor()
            mUpdateXValue()
            mUpdateYValues()

        End Sub

#End Region

#Region "Methodes"

#Region "Private"

        ''' <summary>
        ''' With no records the raw key's text is used; otherwise the X axis settings format the
        ''' first record's source object.
        ''' </summary>
        Private Sub mUpdateLabel()
            If _records.Count = 0 Then
                MyBase.AxisLabel = _keyX.ToString
            End If

            If _records.Count > 0 Then
                MyBase.AxisLabel = CStr(_chart.pSettings.pAxisX.mGetLabelValue(_records.FirstOrDefault.pObject, Nothing, Nothing))
            End If

        End Sub

        ''' <summary>
        ''' Lines are added in the order Z, X, Y as "title: value", and a line is skipped when its
        ''' tooltip value is Nothing. Because VB strings have no escapes, the separator is the two
        ''' characters \n as written. For example: "Region: North\nMonth: Jan".
        ''' </summary>
        Private Sub mUpdateTooltip()
            If _records.Count > 0 Then
                Me.ToolTip = ""

                Dim lTooltipZValue As Object = _chart.pSettings.pAxisZ.mGetTooltipValue(_records.FirstOrDefault.pObject)
                If lTooltipZValue IsNot Nothing Then
                    Me.ToolTip &= If(Me.ToolTip.Length > 0, "\n", "")
                    Me.ToolTip &= _chart.pSettings.pAxisZ.pTitle & ": " & lTooltipZValue.ToString
                End If

                Dim lTooltipXValue As Object = _chart.pSettings.pAxisX.mGetTooltipValue(_records.FirstOrDefault.pObject)
                If lTooltipXValue IsNot Nothing Then
                    Me.ToolTip &= If(Me.ToolTip.Length > 0, "\n", "")
                    Me.ToolTip &= _chart.pSettings.pAxisX.pTitle & ": " & lTooltipXValue.ToString
                End If

                Dim lTooltipYValue As Object = _chart.pSettings.pAxisY.mGetTooltipValue(_records.FirstOrDefault.pObject)
                If lTooltipYValue IsNot Nothing Then
                    Me.ToolTip &= If(Me.ToolTip.Length > 0, "\n", "")
                    Me.ToolTip &= _chart.pSettings.pAxisY.pTitle & ": " & lTooltipYValue.ToString
                End If

            End If

        End Sub

        ''' <summary>
        ''' With no records a date key becomes its OLE Automation number and other keys are kept as
        ''' they are; otherwise the X axis settings supply the sort key from the first record.
        ''' </summary>
        Private Sub mUpdateOrderBy()
            If _records.Count = 0 Then
                _orderBy = If(_keyX IsNot Nothing AndAlso TypeOf _keyX Is Date, CDate(_keyX).ToOADate, _keyX)
            End If

            If _records.Count > 0 Then
                _orderBy = _chart.pSettings.pAxisX.mGetOrderByValue(_records.FirstOrDefault.pObject)
            End If
        End Sub

        Private Sub mUpdateColor()
            ' Only a first record whose source implements ICDataRecord and has a pInsideTarget
            ' value changes the color; all other points keep the series color.
            If _records.Count > 0 AndAlso TypeOf _records.First.pObject Is BS_Web.BS_Basic.Range.ICDataRecord Then
                Dim lObject As BS_Web.BS_Basic.Range.ICDataRecord = _records.First.pObject
                If lObject.pInsideTarget.HasValue Then
                    If lObject.pInsideTarget.Value Then
                        MyBase.Color = ColorTranslator.FromHtml(_chart.pSettings.pLayout.pColorInsideTarget)
                        Me.BorderColor = ColorTranslator.FromHtml(_chart.pSettings.pLayout.pBorderInsideTarget)
                    Else
                        MyBase.Color = ColorTranslator.FromHtml(_chart.pSettings.pLayout.pColorOutsideTarget)
                        Me.BorderColor = ColorTranslator.FromHtml(_chart.pSettings.pLayout.pBorderOutsideTarget)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sets XValue only when there is no order-by value, and only when all X keys on the chart
        ''' are dates or all are numeric; otherwise XValue stays at its default.
        ''' </summary>
        Private Sub mUpdateXValue()
            If _orderBy Is Nothing Then
                If _chart.pKeyXIsDate = True Then
                    Me.XValue = CDate(_keyX).ToOADate
                End If

                If _chart.pKeyXIsNumeric = True Then
                    Me.XValue = CDbl(_keyX)
                End If
            End If
        End Sub

        Private Sub mUpdateYValues()
            ' Each record gives one Y value, and Nothing becomes NaN. Double.Parse uses the
            ' current culture, so under a dot-decimal culture the values "1.5", Nothing and "2"
            ' give [1.5, NaN, 2].
            YValues = (From lRecord In _records Select If(lRecord.pAxisY IsNot Nothing, Double.Parse(lRecord.pAxisY), Double.NaN)).ToArray
        End Sub

#End Region

#End Region

#Region "Properties"

        ''' <summary>
        ''' Falls back to XValue when no order-by value was set, so dates and numbers still get a
        ''' usable sort key.
        ''' </summary>
        Public ReadOnly Property pOrderBy As Object
            Get
                Dim lOrderBy As Object = Nothing
                lOrderBy = _orderBy
                If lOrderBy Is Nothing Then
                    lOrderBy = Me.XValue
                End If
                Return lOrderBy
            End Get
        End Property

#End Region

    End Class
End Namespace
