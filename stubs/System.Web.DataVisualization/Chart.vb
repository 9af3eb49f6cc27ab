' Stand-in for the chart engine System.Web.UI.DataVisualization.Charting (System.Web.DataVisualization),
' which Mono doesn't have: only the types and members the framework's web chart (NChartview) uses. The
' chart keeps what its caller sets; SaveImage draws it plainly with System.Drawing (on the chart's and
' the area's background colour, each series' points in its colour as columns, stacked columns, a line or
' a pie, as its chart type says, side by side in their order) and GetHtmlImageMap gives one <area> a
' point, at the place it is drawn, with the point's tooltip.

Public Enum ChartDashStyle
    Solid
End Enum

Public Enum ChartImageFormat
    Png
End Enum

Public Enum Docking
    Top
End Enum

Public Enum LegendStyle
    Table
End Enum

Public Enum MarkerStyle
    None
    Circle
End Enum

Public Enum SeriesChartType
    Column
    StackedColumn
    Line
    Pie
End Enum

Public Class Chart
    Public Property Width As Unit = Unit.Pixel(300)
    Public Property Height As Unit = Unit.Pixel(300)
    Public Property BackColor As Color = Color.White
    Public Property BorderlineWidth As Integer = 1
    Public Property BorderlineDashStyle As ChartDashStyle
    Public Property BorderlineColor As Color = Color.Black
    Public ReadOnly Property ChartAreas As New List(Of ChartArea)
    Public ReadOnly Property Legends As New List(Of Legend)
    Public ReadOnly Property Series As New List(Of Series)

    ''' <summary>
    ''' The format argument is never read, so the file is always written as PNG; the real chart
    ''' writes the image format it is given.
    ''' </summary>
    Public Sub SaveImage(ByVal iPath As String, ByVal iFormat As ChartImageFormat)
        Using lBitmap As New Bitmap(CInt(Width.Value), CInt(Height.Value)), lGraphics As Graphics = Graphics.FromImage(lBitmap)
            mDraw(lGraphics)
            lBitmap.Save(iPath, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' The chart is drawn again on a throwaway bitmap only to find where each point lands, and
    ''' every drawn point gets an area, with or without a tooltip; the real chart makes areas only
    ''' for points that have a tooltip, link or map attributes set.
    ''' </summary>
    Public Function GetHtmlImageMap(ByVal iName As String) As String
        Using lBitmap As New Bitmap(CInt(Width.Value), CInt(Height.Value)), lGraphics As Graphics = Graphics.FromImage(lBitmap)
            Return String.Format("<map name=""{0}"" id=""{0}"">{1}</map>", Web.HttpUtility.HtmlAttributeEncode(iName), String.Concat(mDraw(lGraphics)))
        End Using
    End Function

    ''' <summary>Draws the chart and answers the image map's areas, one a point.</summary>
    Private Function mDraw(ByVal iGraphics As Graphics) As List(Of String)
        Dim lAreas As New List(Of String)
        Dim lWidth As Integer = CInt(Width.Value), lHeight As Integer = CInt(Height.Value)
        iGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        iGraphics.Clear(BackColor)
        ' The border is drawn whenever BorderlineWidth is above zero, and the dash style is never
        ' read; in the real chart the default dash style is NotSet, which draws no border.
        If BorderlineWidth > 0 Then
            Using lPen As New Pen(BorderlineColor, BorderlineWidth)
                iGraphics.DrawRectangle(lPen, 0, 0, lWidth - 1, lHeight - 1)
            End Using
        End If
        Dim lTop As Integer = 10
        Using lFont As New Font(FontFamily.GenericSansSerif, 8)
            ' Only the first enabled legend is drawn, always as one centred row across the top,
            ' holding every series. Docking, Alignment, LegendStyle and each series' Legend and
            ' ChartArea names are not read, and all series go into the first chart area; the real
            ' chart places legends and series by these settings.
            Dim lLegend As Legend = Legends.FirstOrDefault(Function(l) l.Enabled)
            If lLegend IsNot Nothing Then
                Dim lTexts As String() = (From s In Series Select If(String.IsNullOrEmpty(s.LegendText), s.Name, s.LegendText)).ToArray
                Dim lX As Single = (lWidth - lTexts.Sum(Function(t) iGraphics.MeasureString(t, lFont).Width + 20)) / 2
                Using lBrush As New SolidBrush(lLegend.BackColor)
                    iGraphics.FillRectangle(lBrush, 0, 4, lWidth, 16)
                End Using
                For i = 0 To Series.Count - 1
                    Using lBrush As New SolidBrush(Series(i).pColor(Nothing))
                        iGraphics.FillRectangle(lBrush, lX, 7, 10, 10)
                    End Using
                    iGraphics.DrawString(lTexts(i), lFont, Brushes.Black, lX + 12, 5)
                    lX += iGraphics.MeasureString(lTexts(i), lFont).Width + 20
                Next
                lTop += 16
            End If
            Dim lArea As ChartArea = If(ChartAreas.FirstOrDefault, New ChartArea(""))
            Dim lPlot As New Rectangle(40, lTop, lWidth - 50, lHeight - lTop - 40)
            Using lBrush As New SolidBrush(lArea.BackColor)
                iGraphics.FillRectangle(lBrush, lPlot)
            End Using
            Dim lPie As Series = Series.FirstOrDefault(Function(s) s.ChartType = SeriesChartType.Pie)
            If lPie IsNot Nothing Then
                mDrawPie(iGraphics, lPie, lArea, lPlot, lAreas)
            Else
                mDrawAxes(iGraphics, lFont, lArea, lPlot, lAreas)
            End If
        End Using
        Return lAreas
    End Function

    Private Sub mDrawPie(ByVal iGraphics As Graphics, ByVal iSeries As Series, ByVal iArea As ChartArea, ByVal iPlot As Rectangle, ByVal iAreas As List(Of String))
        Dim lSize As Integer = Math.Min(iPlot.Width, iPlot.Height) - 20
        Dim lBox As New Rectangle(iPlot.Left + (iPlot.Width - lSize) \ 2, iPlot.Top + (iPlot.Height - lSize) \ 2, lSize, lSize)
        Dim lTotal As Double = iSeries.Points.Sum(Function(p) Math.Max(0, p.pY))
        If lTotal <= 0 OrElse lSize <= 0 Then Return
        Dim lAngle As Single = -90
        For Each lPoint In iSeries.Points
            Dim lSweep As Single = CSng(Math.Max(0, lPoint.pY) / lTotal * 360)
            Using lBrush As New SolidBrush(iSeries.pColor(lPoint)), lPen As New Pen(iArea.BackColor, iSeries.BorderWidth)
                iGraphics.FillPie(lBrush, lBox, lAngle, lSweep)
                iGraphics.DrawPie(lPen, lBox, lAngle, lSweep)
            End Using
            Dim lCoords As New List(Of Integer) From {lBox.Left + lSize \ 2, lBox.Top + lSize \ 2}
            For lStep = 0 To 8
                Dim lRadians As Double = (lAngle + lSweep * lStep / 8) * Math.PI / 180
                lCoords.Add(CInt(lBox.Left + lSize / 2 + lSize / 2 * Math.Cos(lRadians)))
                lCoords.Add(CInt(lBox.Top + lSize / 2 + lSize / 2 * Math.Sin(lRadians)))
            Next
            iAreas.Add(lPoint.mArea("poly", lCoords.ToArray))
            lAngle += lSweep
        Next
    End Sub

    Private Sub mDrawAxes(ByVal iGraphics As Graphics, ByVal iFont As Font, ByVal iArea As ChartArea, ByVal iPlot As Rectangle, ByVal iAreas As List(Of String))
        Dim lSlots As Integer = Math.Max(1, If(Series.Count = 0, 0, Series.Max(Function(s) s.Points.Count)))
        Dim lUp(lSlots - 1) As Double, lDown(lSlots - 1) As Double
        Dim lMin As Double = 0, lMax As Double = 0
        For Each lSeries In Series
            For i = 0 To lSeries.Points.Count - 1
                Dim lY As Double = lSeries.Points(i).pY
                If Double.IsNaN(lY) Then Continue For
                If lSeries.ChartType = SeriesChartType.StackedColumn Then
                    If lY >= 0 Then lUp(i) += lY Else lDown(i) += lY
                    lMax = Math.Max(lMax, lUp(i)) : lMin = Math.Min(lMin, lDown(i))
                Else
                    lMax = Math.Max(lMax, lY) : lMin = Math.Min(lMin, lY)
                End If
            Next
        Next
        If Not Double.IsNaN(iArea.AxisY.Minimum) Then lMin = iArea.AxisY.Minimum
        If Not Double.IsNaN(iArea.AxisY.Maximum) Then lMax = iArea.AxisY.Maximum
        If lMax <= lMin Then lMax = lMin + 1
        Dim lScale As Func(Of Double, Single) = Function(v) CSng(iPlot.Bottom - (Math.Min(Math.Max(v, lMin), lMax) - lMin) / (lMax - lMin) * iPlot.Height)
        Dim lSlot As Single = CSng(iPlot.Width / lSlots)

        ' The grid and the values of the Y axis, the labels of the X axis, then the axes.
        For lStep = 0 To 4
            ' The Y axis always gets five evenly spread values, from the minimum to the maximum.
            ' Interval and Title are not read here, whereas the real chart steps by Interval when
            ' it is set and draws the axis title.
            Dim lValue As Double = lMin + (lMax - lMin) * lStep / 4
            If iArea.AxisY.MajorGrid.LineWidth > 0 Then iGraphics.DrawLine(Pens.LightGray, iPlot.Left, lScale(lValue), iPlot.Right, lScale(lValue))
            If iArea.AxisY.LabelStyle.Enabled Then iGraphics.DrawString(lValue.ToString("0.##"), iFont, Brushes.Black, New RectangleF(0, lScale(lValue) - 7, iPlot.Left - 2, 14), New StringFormat With {.Alignment = StringAlignment.Far})
        Next
        For i = 0 To lSlots - 1
            If iArea.AxisX.MajorGrid.LineWidth > 0 Then iGraphics.DrawLine(Pens.LightGray, iPlot.Left + lSlot * (i + 0.5F), iPlot.Top, iPlot.Left + lSlot * (i + 0.5F), iPlot.Bottom)
            Dim lLabel As String = (From s In Series Where s.Points.Count > i Select s.Points(i).AxisLabel).FirstOrDefault
            If iArea.AxisX.LabelStyle.Enabled AndAlso Not String.IsNullOrEmpty(lLabel) Then
                iGraphics.TranslateTransform(iPlot.Left + lSlot * (i + 0.5F), iPlot.Bottom + 2)
                iGraphics.RotateTransform(iArea.AxisX.LabelStyle.Angle)
                iGraphics.DrawString(lLabel, iFont, Brushes.Black, 0, 0)
                iGraphics.ResetTransform()
            End If
        Next
        iGraphics.DrawLine(Pens.Black, iPlot.Left, iPlot.Top, iPlot.Left, iPlot.Bottom)
        iGraphics.DrawLine(Pens.Black, iPlot.Left, lScale(0), iPlot.Right, lScale(0))

        Dim lColumns As List(Of Series) = Series.Where(Function(s) s.ChartType = SeriesChartType.Column).ToList
        Dim lBaseUp(lSlots - 1) As Double, lBaseDown(lSlots - 1) As Double
        For Each lSeries In Series
            Dim lLine As New List(Of PointF)
            For i = 0 To lSeries.Points.Count - 1
                Dim lPoint As DataPoint = lSeries.Points(i)
                Dim lY As Double = lPoint.pY
                If Double.IsNaN(lY) Then Continue For
                Dim lFrom As Double = 0
                Dim lLeft As Single = iPlot.Left + lSlot * i, lBarWidth As Single = lSlot * 0.6F
                Select Case lSeries.ChartType
                    Case SeriesChartType.Line
                        Dim lCentre As New PointF(iPlot.Left + lSlot * (i + 0.5F), lScale(lY))
                        lLine.Add(lCentre)
                        If lSeries.MarkerStyle = MarkerStyle.Circle Then
                            Using lBrush As New SolidBrush(lSeries.pColor(lPoint))
                                iGraphics.FillEllipse(lBrush, lCentre.X - lSeries.MarkerSize / 2.0F, lCentre.Y - lSeries.MarkerSize / 2.0F, lSeries.MarkerSize, lSeries.MarkerSize)
                            End Using
                        End If
                        iAreas.Add(lPoint.mArea("circle", {CInt(lCentre.X), CInt(lCentre.Y), Math.Max(5, lSeries.MarkerSize)}))
                        Continue For
                    Case SeriesChartType.StackedColumn
                        lFrom = If(lY >= 0, lBaseUp(i), lBaseDown(i))
                        If lY >= 0 Then lBaseUp(i) += lY Else lBaseDown(i) += lY
                        ' A stacked column takes 0.6 of its slot and a plain column group takes
                        ' 0.8; the real chart's default point width is 0.8 for both.
                        lLeft += lSlot * 0.2F
                    Case Else
                        lBarWidth = lSlot * 0.8F / lColumns.Count
                        lLeft += lSlot * 0.1F + lBarWidth * lColumns.IndexOf(lSeries)
                End Select
                Dim lTop As Single = Math.Min(lScale(lFrom), lScale(lFrom + lY)), lBottom As Single = Math.Max(lScale(lFrom), lScale(lFrom + lY))
                Dim lBar As New RectangleF(lLeft, lTop, lBarWidth, Math.Max(1, lBottom - lTop))
                Using lBrush As New SolidBrush(lSeries.pColor(lPoint))
                    iGraphics.FillRectangle(lBrush, lBar)
                End Using
                If Not lPoint.BorderColor.IsEmpty Then
                    Using lPen As New Pen(lPoint.BorderColor)
                        iGraphics.DrawRectangle(lPen, lBar.X, lBar.Y, lBar.Width, lBar.Height)
                    End Using
                End If
                iAreas.Add(lPoint.mArea("rect", {CInt(lBar.Left), CInt(lBar.Top), CInt(lBar.Right), CInt(lBar.Bottom)}))
            Next
            If lLine.Count > 1 Then
                Using lPen As New Pen(lSeries.pColor(Nothing), lSeries.BorderWidth)
                    iGraphics.DrawLines(lPen, lLine.ToArray)
                End Using
            End If
        Next
    End Sub
End Class

Public Class ChartArea
    Public Sub New(ByVal iName As String)
        Name = iName
    End Sub

    Public Property Name As String
    Public Property BackColor As Color = Color.White
    Public ReadOnly Property AxisX As New Axis
    Public ReadOnly Property AxisY As New Axis
    ''' <summary>
    ''' Kept only: the chart is always drawn flat here, while the real chart draws in 3D when
    ''' Enable3D is set.
    ''' </summary>
    Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
End Class

Public Class ChartArea3DStyle
    Public Property Enable3D As Boolean
    Public Property IsRightAngleAxes As Boolean
    Public Property IsClustered As Boolean
    Public Property Inclination As Integer
    Public Property PointDepth As Integer
    Public Property Rotation As Integer
    Public Property WallWidth As Integer
End Class

Public Class Axis
    Public Property Title As String
    Public Property Minimum As Double = Double.NaN
    Public Property Maximum As Double = Double.NaN
    Public Property Interval As Double
    Public ReadOnly Property MajorGrid As New Grid
    Public ReadOnly Property LabelStyle As New LabelStyle
End Class

Public Class Grid
    Public Property LineWidth As Integer = 1
End Class

Public Class LabelStyle
    Public Property Angle As Integer
    Public Property IsEndLabelVisible As Boolean
    Public Property Enabled As Boolean = True
End Class

Public Class Legend
    Public Sub New(ByVal iName As String)
        Name = iName
    End Sub

    Public Property Name As String
    Public Property LegendStyle As LegendStyle
    Public Property Docking As Docking
    Public Property Alignment As StringAlignment
    Public Property Enabled As Boolean = True
    Public Property BackColor As Color = Color.White
End Class

Public Class Series
    Private ReadOnly _customProperties As New Dictionary(Of String, String)

    Public Property Name As String
    Public Property Legend As String
    Public Property LegendText As String
    Public Property ChartArea As String
    Public Property ChartType As SeriesChartType
    ''' <summary>
    ''' An empty colour draws gray here (see pColor); the real chart takes the next colour from its
    ''' palette.
    ''' </summary>
    Public Property Color As Color
    Public Property BorderWidth As Integer = 1
    Public Property BorderDashStyle As ChartDashStyle
    Public Property ShadowOffset As Integer
    Public Property ShadowColor As Color
    Public Property MarkerStyle As MarkerStyle
    Public Property MarkerSize As Integer = 5
    Public Property IsXValueIndexed As Boolean
    ''' <summary>
    ''' Shadows and values shown as labels are kept but never drawn here, unlike the real chart.
    ''' </summary>
    Public Property IsValueShownAsLabel As Boolean
    Public ReadOnly Property Points As New List(Of DataPoint)

    ''' <summary>The named custom properties (such as "PieLabelStyle"), kept as text.</summary>
    Default Public Property Item(ByVal iName As String) As String
        Get
            ' Custom properties are only stored and nothing in the drawing reads them, so effects
            ' such as a pie label style do not appear.
            Return If(_customProperties.ContainsKey(iName), _customProperties(iName), Nothing)
        End Get
        Set(ByVal iValue As String)
            _customProperties(iName) = iValue
        End Set
    End Property

    Public Sub Sort(ByVal iComparer As IComparer(Of DataPoint))
        Points.Sort(iComparer)
    End Sub

    ''' <summary>The point's own colour, else the series' colour.</summary>
    Friend Function pColor(ByVal iPoint As DataPoint) As Color
        If iPoint IsNot Nothing AndAlso Not iPoint.Color.IsEmpty Then Return iPoint.Color
        Return If(Color.IsEmpty, Color.Gray, Color)
    End Function
End Class

Public Class DataPoint
    Public Property AxisLabel As String
    Public Property ToolTip As String
    Public Property Color As Color
    Public Property BorderColor As Color
    Public Property XValue As Double
    Public Property YValues As Double() = {}

    ''' <summary>The first Y value, which columns, lines and pies show; NaN when there is none.</summary>
    Friend ReadOnly Property pY As Double
        Get
            Return If(YValues.Length = 0, Double.NaN, YValues(0))
        End Get
    End Property

    ''' <summary>The point's image map area; "\n" in the tooltip breaks the line.</summary>
    Friend Function mArea(ByVal iShape As String, ByVal iCoords As Integer()) As String
        Dim lTitle As String = Web.HttpUtility.HtmlAttributeEncode(If(ToolTip, "").Replace("\n", vbLf))
        Return String.Format("<area shape=""{0}"" coords=""{1}"" title=""{2}"" alt=""{2}"" />", iShape, String.Join(",", iCoords), lTitle)
    End Function
End Class
