Imports System.Web.UI.DataVisualization.Charting
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NModels
    ''' <summary>
    ''' One axis of a chart: the record property it reads (pField), its title, order and range, and the
    ''' optional callbacks that colour, dash and mark a series by its Z key.
    ''' </summary>
    Public Class Axis
        Public Delegate Function DColorCustom(ByVal iKey As Object) As System.Drawing.Color
        Public Delegate Function DBorderCustom(ByVal iKey As Object) As ChartDashStyle
        Public Delegate Function DMarkerCustom(ByVal iKey As Object) As Boolean

        Public Property pField As String
        Public Property pTitle As String
        Public Property pFormat As String
        Public Property pOrderByField As String
        Public Property pOrderByDirection As SortDirection = SortDirection.Ascending
        Public Property pRangeFrom As DateTime?
        Public Property pRangeUntil As DateTime?
        Public Property pEnableAutoIndexingYN As Boolean
        Public Property pColorCustom As DColorCustom
        Public Property pBorderCustom As DBorderCustom
        Public Property pMarkerCustom As DMarkerCustom

        ''' <summary>
        ''' Reads a DataRow or DataRowView column by name, otherwise a public property found by
        ''' reflection; a null record or empty name gives Nothing, an unknown property name gives
        ''' Nothing, but a missing column in a row raises an error.
        ''' </summary>
        Private Shared Function mGetField(ByVal iObject As Object, ByVal iField As String) As Object
            If iObject Is Nothing OrElse String.IsNullOrEmpty(iField) Then Return Nothing
            If TypeOf iObject Is DataRowView Then Return CType(iObject, DataRowView)(iField)
            If TypeOf iObject Is DataRow Then Return CType(iObject, DataRow)(iField)
            Dim lProperty As Reflection.PropertyInfo = iObject.GetType.GetProperty(iField)
            Return If(lProperty Is Nothing, Nothing, lProperty.GetValue(iObject, Nothing))
        End Function

        Public Function mGetDefaultValue(ByVal iObject As Object) As Object
            Dim lValue As Object = mGetField(iObject, pField)
            ' Database nulls become Nothing, so callers test one empty case only.
            Return If(TypeOf lValue Is DBNull, Nothing, lValue)
        End Function

        Public Function mGetLabelValue(ByVal iObject As Object, ByVal iFormat As String, ByVal iProvider As IFormatProvider) As Object
            Dim lValue As Object = mGetDefaultValue(iObject)
            ' An explicit format wins over pFormat, and it applies only to IFormattable values;
            ' with no provider, the current culture is used, so 3.14159 with "0.00" gives 3.14
            ' with that culture's decimal separator.
            Dim lFormat As String = If(iFormat, pFormat)
            ' An empty value yields an empty string, never Nothing, so labels always receive text.
            If lValue Is Nothing Then Return ""
            If lFormat IsNot Nothing AndAlso TypeOf lValue Is IFormattable Then Return CType(lValue, IFormattable).ToString(lFormat, iProvider)
            Return lValue.ToString
        End Function

        Public Function mGetTooltipValue(ByVal iObject As Object) As Object
            ' An axis without a title adds no tooltip part, and the tooltip uses pFormat.
            If String.IsNullOrEmpty(pTitle) Then Return Nothing
            Return mGetLabelValue(iObject, Nothing, Nothing)
        End Function

        Public Function mGetOrderByValue(ByVal iObject As Object) As Object
            ' The order key falls back to pField when no pOrderByField is set, and dates become
            ' OLE Automation numbers that sort and plot numerically, e.g. noon on 1 January 1900
            ' gives 2.5.
            Dim lValue As Object = If(String.IsNullOrEmpty(pOrderByField), mGetDefaultValue(iObject), mGetField(iObject, pOrderByField))
            Return If(TypeOf lValue Is Date, CDate(lValue).ToOADate, lValue)
        End Function

        Public Sub mUpdate(ByVal iChart As NRender.Chart, ByVal iAxis As System.Web.UI.DataVisualization.Charting.Axis)
            If pTitle IsNot Nothing Then iAxis.Title = pTitle
            ' Both range bounds take effect only when the chart's X axis has auto indexing on,
            ' whichever axis is being updated, and they are converted to OLE Automation numbers to
            ' match the values from mGetOrderByValue.
            If pRangeFrom.HasValue AndAlso iChart.pSettings.pAxisX.pEnableAutoIndexingYN Then iAxis.Minimum = pRangeFrom.Value.ToOADate
            If pRangeUntil.HasValue AndAlso iChart.pSettings.pAxisX.pEnableAutoIndexingYN Then iAxis.Maximum = pRangeUntil.Value.ToOADate
        End Sub
    End Class
End Namespace
