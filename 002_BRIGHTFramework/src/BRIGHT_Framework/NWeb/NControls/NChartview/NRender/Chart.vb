' Builds a web chart from a settings object and its data source. The caller constructs it with the
' settings and then calls mInit, which runs four steps in a fixed order. First it attaches and
' styles the chart area and legend. Next it wraps each source object in a Record and groups the
' records by Z key and then by X key. Then it turns each Z group into a Series whose points each
' hold one X group, and finally it sets the chart type for the chosen mode. Points read the X-key
' flags back from this chart, so the grouping step must finish before any series is built.
Imports BRIGHT_Framework.NWeb.NControls.NChartview.NControllers
Imports BRIGHT_Framework.NWeb.NControls.NChartview.NEnums
Imports BRIGHT_Framework.NWeb.NControls.NChartview.NModels
Imports System.Drawing
Imports System.Web.UI.DataVisualization.Charting

Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NRender
    Public Class Chart
        Inherits System.Web.UI.DataVisualization.Charting.Chart

#Region "Attributs"

        ''' <summary>
        ''' Shared with every Record and Point through pSettings, which they use to read axis
        ''' values, labels and colors.
        ''' </summary>
        Private _settings As NModels.Settings
        Private _chartArea As ChartArea
        Private _chartLegend As Legend

        Private _chartSeries As IList(Of Series)
        ''' <summary>
        ''' A nested map from Z key to X key to the records in that cell; keys that would be Nothing
        ''' are stored under the NTools.NType.Null.pValue placeholder.
        ''' </summary>
        Private _dictionary As IDictionary(Of Object, IDictionary(Of Object, IList(Of Record)))
        Private _dataRecord As IList(Of Record)

        ''' <summary>
        ''' The distinct raw X values, so unlike the dictionary keys they can contain Nothing.
        ''' </summary>
        Private _keyXList As IList(Of Object)
        Private _keyXIsNumeric As Boolean
        Private _keyXIsDate As Boolean

        ''' <summary>
        ''' The distinct Z values; more than one of them turns the legend on.
        ''' </summary>
        Private _keysZ As IList(Of Object)

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Only creates the area and legend; neither is attached to the control until mInit runs.
        ''' </summary>
        Public Sub New(ByVal iSettings As NModels.Settings)
            MyBase.New()
            _settings = iSettings
            _chartArea = New ChartArea("Chart")
            _chartLegend = New Legend("Chart")
        End Sub

#End Region

#Region "Methodes"

        ''' <summary>
        ''' Order matters: mInitAxis needs the grouped data and the X flags from mInitData, and
        ''' mInitMode needs the series list built by mInitAxis.
        ''' </summary>
        Public Sub mInit()
            mInitRoot()
            mInitData()
            mInitAxis()
            mInitMode()
        End Sub

#Region "Private"

        Private Sub mInitRoot()
            Me.ChartAreas.Add(_chartArea)
            Me.BorderlineWidth = 0
            Me.BorderlineDashStyle = ChartDashStyle.Solid
            Me.BorderlineColor = Color.Black

            _chartArea.AxisX.MajorGrid.LineWidth = 0
            ' An interval of 1 gives every category its own label, and the labels are tilted 45
            ' degrees so that they fit.
            _chartArea.AxisX.Interval = 1
            _chartArea.AxisX.LabelStyle.Angle = 45
            _chartArea.AxisX.LabelStyle.IsEndLabelVisible = True
            _chartArea.AxisX.LabelStyle.Enabled = True

            _chartLegend.LegendStyle = LegendStyle.Table
            _chartLegend.Docking = Docking.Top
            _chartLegend.Alignment = StringAlignment.Center
            ' Starts hidden; mInitMode turns it on only when there are several Z values.
            _chartLegend.Enabled = False
            Me.Legends.Add(_chartLegend)

            Me.BackColor = ColorTranslator.FromHtml(_settings.pLayout.pBackgroundColor)
            _chartArea.BackColor = ColorTranslator.FromHtml(_settings.pLayout.pBackgroundColor)
            _chartLegend.BackColor = ColorTranslator.FromHtml(_settings.pLayout.pBackgroundColor)
        End Sub

        Private Sub mInitData()
            _dictionary = New Dictionary(Of Object, IDictionary(Of Object, IList(Of Record)))
            _dataRecord = New List(Of Record)

            ' Each object becomes a Record that reads its X, Y and Z values once through the axis
            ' settings. For example, records (Jan, A), (Jan, A) and (Feb, B) group as {A: {Jan:
            ' [r1, r2]}, B: {Feb: [r3]}}.
            For Each lObject In _settings.pDataSource
                Dim lRecord As New Record(Me, lObject)
                _dataRecord.Add(lRecord)

                ' The placeholder is needed because Dictionary throws on a Nothing key.
                Dim lKeyX As Object = If(lRecord.pAxisX IsNot Nothing, lRecord.pAxisX, NTools.NType.Null.pValue)
                Dim lKeyZ As Object = If(lRecord.pAxisZ IsNot Nothing, lRecord.pAxisZ, NTools.NType.Null.pValue)

                If _dictionary.ContainsKey(lKeyZ) = False Then
                    _dictionary.Add(lKeyZ, New Dictionary(Of Object, IList(Of Record)))
                End If

                If _dictionary(lKeyZ).ContainsKey(lKeyX) = False Then
                    _dictionary(lKeyZ).Add(lKeyX, New List(Of Record))
                End If

                _dictionary(lKeyZ)(lKeyX).Add(lRecord)
            Next

            _keyXList = (From lRecord As Record In _dataRecord Select lRecord.pAxisX).Distinct.ToList
            ' On an empty source both counts are zero, so both flags come out True.
            _keyXIsDate = (From q In _keyXList Where TypeOf q Is DateTime Select q).Count = _keyXList.Count
            _keyXIsNumeric = (From q In _keyXList Where IsNumeric(q) Select q).Count = _keyXList.Count

            _keysZ = (From lRecord As Record In _dataRecord Select lRecord.pAxisZ).Distinct.ToList
        End Sub

        Private Sub mInitAxis()
            Me.Series.Clear()
            _chartSeries = New List(Of Series)

            ' Only when no range is set and every X key is a date does this pad the range by one
            ' day on each side, so keys from the 10th to the 12th give a range from the 9th to the
            ' 13th.
            If _settings.pAxisX.pRangeFrom Is Nothing And _settings.pAxisX.pRangeUntil Is Nothing Then
                If _keyXIsDate = True Then
                    _settings.pAxisX.pRangeFrom = CDate(_keyXList.Min).AddDays(-1)
                    _settings.pAxisX.pRangeUntil = CDate(_keyXList.Max).AddDays(1)
                End If
            End If

            Dim lComparer As New Comparer(_settings)

            ' Each Z group produces exactly one series, named and labelled in the legend by its
            ' key's text.
            For Each lDict In _dictionary
                Dim lKeyZ As Object = lDict.Key
                Dim lSerie As New Series
                lSerie.Name = If(lKeyZ Is Nothing, "", lKeyZ.ToString())
                lSerie.Legend = _chartLegend.Name
                lSerie.LegendText = If(lKeyZ Is Nothing, "", lKeyZ.ToString())
                lSerie.ChartArea = _chartArea.Name
                lSerie.ShadowOffset = 1
                lSerie.ShadowColor = Color.Black
                ' With auto-indexing off the series is X-value indexed, so points are drawn in
                ' index order and their X values are not used for placement.
                lSerie.IsXValueIndexed = Not _settings.pAxisX.pEnableAutoIndexingYN

                ' Custom colors and dash styles are looked up per Z key; otherwise the layout's
                ' default color and a solid line are used.
                If _settings.pAxisZ.pColorCustom IsNot Nothing Then
                    lSerie.Color = _settings.pAxisZ.pColorCustom(lKeyZ)
                Else
                    lSerie.Color = System.Drawing.ColorTranslator.FromHtml(_settings.pLayout.pColorDefault)
                End If

                If _settings.pAxisZ.pBorderCustom IsNot Nothing Then
                    lSerie.BorderDashStyle = _settings.pAxisZ.pBorderCustom(lKeyZ)
                Else
                    lSerie.BorderDashStyle = ChartDashStyle.Solid
                End If

                If _settings.pMode = EMode.LINE Then
                    ' Markers apply in line mode only, for keys where no marker customization
                    ' exists or where it yields True for this key.
                    If _settings.pAxisZ.pMarkerCustom Is Nothing OrElse _settings.pAxisZ.pMarkerCustom(lKeyZ) Then
                        lSerie.MarkerStyle = MarkerStyle.Circle
                        lSerie.MarkerSize = 6
                    End If
                End If

                _chartSeries.Add(lSerie)
                Me.Series.Add(lSerie)
                For Each lKeyX In lDict.Value
                    ' Builds one point per X group, and its constructor reads pKeyXIsDate and
                    ' pKeyXIsNumeric from this chart; a point whose YValues array is empty is
                    ' skipped.
                    Dim lPoint As New Point(Me, lKeyX.Key, lKeyZ, lKeyX.Value)
                    If lPoint.YValues.Length <> 0 Then
                        lSerie.Points.Add(lPoint)
                    End If
                Next

                ' Sorting happens after all the points are added, using a comparer built from the
                ' settings.
                lSerie.Sort(lComparer)
            Next

            ' The axes are updated last so that they see the finished series.
            _settings.pAxisX.mUpdate(Me, _chartArea.AxisX)
            _settings.pAxisY.mUpdate(Me, _chartArea.AxisY)
        End Sub

        Private Sub mInitMode()
            If _keysZ.Count > 1 Then
                _chartLegend.Enabled = True
            End If
            For Each serie In _chartSeries
                ' The shared 3D area style is rewritten with the same values for each series; the
                ' column mode clusters the series side by side, while the stacked mode does not.
                Select Case _settings.pMode
                    Case EMode.STACKEDCOLUMN
                        serie.ChartType = SeriesChartType.StackedColumn
                        _chartArea.Area3DStyle.Enable3D = True
                        _chartArea.Area3DStyle.IsRightAngleAxes = True
                        _chartArea.Area3DStyle.IsClustered = False
                        _chartArea.Area3DStyle.Inclination = 0
                        _chartArea.Area3DStyle.PointDepth = 50
                        _chartArea.Area3DStyle.Rotation = 10
                        _chartArea.Area3DStyle.WallWidth = 0
                    Case EMode.COLUMN
                        serie.ChartType = SeriesChartType.Column
                        _chartArea.Area3DStyle.Enable3D = True
                        _chartArea.Area3DStyle.IsRightAngleAxes = True
                        _chartArea.Area3DStyle.IsClustered = True
                        _chartArea.Area3DStyle.Inclination = 0
                        _chartArea.Area3DStyle.PointDepth = 50
                        _chartArea.Area3DStyle.Rotation = 10
                        _chartArea.Area3DStyle.WallWidth = 0
                    Case EMode.LINE
                        serie.ChartType = SeriesChartType.Line
                        serie.IsValueShownAsLabel = False
                        serie.BorderWidth = 2
                    Case EMode.PIE
                        serie.ChartType = SeriesChartType.Pie
                        serie.BorderWidth = 2
                        serie.IsValueShownAsLabel = False
                        ' Custom series attributes that place pie labels outside the slices, with
                        ' 3D label lines of size 30.
                        serie("PieLabelStyle") = "Outside"
                        serie("3DLabelLineSize") = "30"
                        _chartArea.Area3DStyle.Enable3D = True
                        _chartArea.Area3DStyle.IsRightAngleAxes = True
                        _chartArea.Area3DStyle.IsClustered = False
                        _chartArea.Area3DStyle.Inclination = 50
                        _chartArea.Area3DStyle.PointDepth = 50
                        _chartArea.Area3DStyle.WallWidth = 0
                        _chartArea.BackColor = ColorTranslator.FromHtml(_settings.pLayout.pBackgroundColor)
                End Select
            Next
        End Sub

#End Region

#End Region

#Region "Properties"

        Public ReadOnly Property pSettings As NModels.Settings
            Get
                Return _settings
            End Get
        End Property

        ''' <summary>
        ''' These members expose the state from mInitData to other classes in the assembly, so they
        ''' are only filled after mInit has run.
        ''' </summary>
        Protected Friend ReadOnly Property pDataRecords As IList(Of Record)
            Get
                Return _dataRecord
            End Get
        End Property

        Protected Friend ReadOnly Property pKeyXList As IList(Of Object)
            Get
                Return _keyXList
            End Get
        End Property

        Protected Friend ReadOnly Property pKeyXIsDate As Boolean
            Get
                Return _keyXIsDate
            End Get
        End Property

        Protected Friend ReadOnly Property pKeyXIsNumeric As Boolean
            Get
                Return _keyXIsNumeric
            End Get
        End Property

#End Region

    End Class
End Namespace
