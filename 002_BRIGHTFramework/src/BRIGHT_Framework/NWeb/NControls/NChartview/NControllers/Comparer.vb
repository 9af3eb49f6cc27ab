Imports System.Collections.Generic
Imports System.Web.UI.DataVisualization.Charting

Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NControllers
    ''' <summary>
    ''' Orders chart DataPoints by the pOrderBy value of NRender.Point, in the direction set on the
    ''' X axis settings.
    ''' </summary>
    Public Class Comparer
        Implements IComparer(Of DataPoint)

        Private _settings As NModels.Settings

        Public Sub New(ByVal iSettings As NModels.Settings)
            _settings = iSettings
        End Sub

        Public Function Compare(ByVal x As System.Web.UI.DataVisualization.Charting.DataPoint, ByVal y As System.Web.UI.DataVisualization.Charting.DataPoint) As Integer Implements Generic.IComparer(Of System.Web.UI.DataVisualization.Charting.DataPoint).Compare
            Dim aResponse As Integer = 0

            ' Each point passed in must convert to NRender.Point; the assignment performs that
            ' conversion.
            Dim aX As NRender.Point = x
            Dim aY As NRender.Point = y

            ' Equal keys give 0. With keys 2 and 5, ascending returns -1 and descending returns 1,
            ' so descending simply flips the sign.
            If aX.pOrderBy < aY.pOrderBy Then
                aResponse = If(_settings.pAxisX.pOrderByDirection = Web.UI.WebControls.SortDirection.Ascending, -1, 1)
            ElseIf aX.pOrderBy > aY.pOrderBy Then
                aResponse = If(_settings.pAxisX.pOrderByDirection = Web.UI.WebControls.SortDirection.Ascending, 1, -1)
            End If

            Return aResponse
        End Function
    End Class
End Namespace
