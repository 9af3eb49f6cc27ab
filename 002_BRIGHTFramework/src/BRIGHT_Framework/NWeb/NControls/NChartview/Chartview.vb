Imports System.Web.UI
Imports System.Web.UI.DataVisualization.Charting
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NChartview
    <ToolboxData("<{0}:Chartview runat=""server""/>")>
    Public Class Chartview
        Inherits Panel

        ''' <summary>
        ''' Every public chart property reads and writes this one Settings object. It is stored in
        ''' application storage under its guid and later rendered by mWrite.
        ''' </summary>
        Private _settings As NModels.Settings

        Public Sub New()
            MyBase.New()

            _settings = New NModels.Settings
        End Sub

#Region "Core"
        Protected Overrides Sub OnInit(ByVal e As EventArgs)
            mInitRoot()
            mInitPanel()
            MyBase.OnInit(e)
        End Sub

        ''' <summary>
        ''' Settings are stored only when there is data, and mUpdateAttributes uses the same test
        ''' before emitting bs-settings-guid. So the client gets a guid only when settings were
        ''' stored for it.
        ''' </summary>
        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            If _settings.pDataSource IsNot Nothing AndAlso _settings.pDataSource.Count > 0 Then
                pStorageSettings(_settings.pGuid) = _settings
            End If

            mUpdateAttributes()
            mUpdateSettings()
            MyBase.OnPreRender(e)
        End Sub
#End Region

#Region "Write"
        ''' <summary>
        ''' Handles the image request. It looks up the settings by the "guid" query value, removes
        ''' them from storage, renders the chart to a PNG in the temp folder, and answers with JSON
        ''' holding the image path and the HTML image map. On any failure it writes nothing to the
        ''' response.
        ''' </summary>
        Public Shared Sub mWrite(ByVal iContext As System.Web.HttpContext)
            Dim aSettings As NModels.Settings = Nothing
            Try
                Dim aGuid As String = iContext.Request.QueryString("guid")
                aSettings = Chartview.pStorageSettings(aGuid)
                If aSettings Is Nothing Then
                    Return
                Else
                    ' Clearing the entry right after reading makes it one-shot: a second request
                    ' with the same guid finds Nothing and returns with an empty response.
                    Chartview.pStorageSettings(aGuid) = Nothing
                End If

                If aSettings.pDataSource Is Nothing OrElse aSettings.pDataSource.Count = 0 Then Return
                Dim aRender As New NRender.Chart(aSettings)
                aRender.Width = 100
                ' Width starts at 100 and is replaced only by a numeric query value above 100. For
                ' example, width=50 stays 100, width=800 gives 800, and width=9000 gives 4096.
                If iContext.Request.QueryString.AllKeys.Contains("width") AndAlso IsNumeric(iContext.Request.QueryString("width")) AndAlso CInt(iContext.Request.QueryString("width")) > 100 Then
                    ' At most 4096 pixels a side, so the picture stays within what a screen shows.
                    aRender.Width = Math.Min(CInt(iContext.Request.QueryString("width")), 4096)
                End If
                aRender.Height = 100
                If iContext.Request.QueryString.AllKeys.Contains("height") AndAlso IsNumeric(iContext.Request.QueryString("height")) AndAlso CInt(iContext.Request.QueryString("height")) > 100 Then
                    aRender.Height = Math.Min(CInt(iContext.Request.QueryString("height")), 4096)
                End If
                ' Width is raised to at least the height. For example, width 300 and height 500
                ' become 500 by 500.
                If aRender.Width.Value < aRender.Height.Value Then aRender.Width = CInt(aRender.Height.Value)

                aRender.mInit()
                ' A new guid per file name keeps concurrent requests from overwriting each other's
                ' images in the shared temp folder.
                Dim aFileName As String = Guid.NewGuid.ToString + ".png"
                ' Backslashes become forward slashes so the value works as a virtual path for
                ' MapPath. A slash is added only when the folder lacks one, so "~\temp" becomes
                ' "~/temp/<guid>.png".
                Dim aFolderTemp As String = Settings.pFolderTemp.Replace("\", "/")
                Dim aFileRelativePath As String = aFolderTemp + If(aFolderTemp.EndsWith("/"), "", "/") + aFileName
                Dim aFileAbsolutePath As String = iContext.Server.MapPath(aFileRelativePath)
                BS_Tools.BS_System.FileSystem.mCreateDirectoryIfNotExists(iContext.Server.MapPath(aFolderTemp))
                aRender.SaveImage(aFileAbsolutePath, ChartImageFormat.Png)
                ' The image map is named after the request guid.
                Dim aHmtl As String = aRender.GetHtmlImageMap(aGuid)

                Dim aStringBuilder As New System.Text.StringBuilder
                Dim aStringWriter As New System.IO.StringWriter(aStringBuilder)
                Dim aJson As New Newtonsoft.Json.JsonTextWriter(aStringWriter)
                aJson.Formatting = Newtonsoft.Json.Formatting.None
                aJson.QuoteChar = ControlChars.Quote
                aJson.WriteStartObject()
                aJson.WritePropertyName("path")
                ' A leading "~" is dropped, so "~/temp/x.png" is sent as "/temp/x.png".
                aJson.WriteValue(If(aFileRelativePath.StartsWith("~"), aFileRelativePath.Substring(1), aFileRelativePath))
                aJson.WritePropertyName("usemap")
                aJson.WriteValue(aHmtl)
                aJson.WriteEndObject()
                iContext.Response.Headers.Add("Content-Type", "application/json")
                iContext.Response.Write(aStringBuilder.ToString)
                aStringWriter.Close()
                aJson.Close()
            Catch ex As Exception
                Dim aMessage As String = ""
                aMessage += vbNewLine + "ClientId: " + If(aSettings IsNot Nothing AndAlso aSettings.pClientId IsNot Nothing, aSettings.pClientId, "")
                aMessage += vbNewLine + "Axis-X: " + If(aSettings IsNot Nothing AndAlso aSettings.pAxisX IsNot Nothing AndAlso aSettings.pAxisX.pTitle IsNot Nothing, aSettings.pAxisX.pTitle, "")
                aMessage += vbNewLine + "Axis-Y: " + If(aSettings IsNot Nothing AndAlso aSettings.pAxisY IsNot Nothing AndAlso aSettings.pAxisY.pTitle IsNot Nothing, aSettings.pAxisY.pTitle, "")
                aMessage += vbNewLine + "Axis-Z: " + If(aSettings IsNot Nothing AndAlso aSettings.pAxisZ IsNot Nothing AndAlso aSettings.pAxisZ.pTitle IsNot Nothing, aSettings.pAxisZ.pTitle, "")
                aMessage += vbNewLine + "Exception: " + ex.ToString
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Warning, aMessage)
            End Try
        End Sub
#End Region

#Region "Methods Init"
        Private Sub mInitRoot()
            ' The cast requires the hosting page to be an NPage.Page; any other page type makes
            ' the cast throw.
            CType(Page, NPage.Page).pClientScript.mAddResource(Me, "BRIGHT_Framework.Chartview.js", False)
        End Sub

        Private Sub mInitPanel()
            ' These minimums match the 100-pixel floor that mWrite applies to the rendered image.
            Style.Add("min-width", "100px")
            Style.Add("min-height", "100px")
        End Sub
#End Region

#Region "Methods Pre-Render"
        Private Sub mUpdateAttributes()
            ' Added only when absent, so a bs-class already set in markup is kept.
            If Me.Attributes("bs-class") Is Nothing Then Me.Attributes.Add("bs-class", "Chartview")
            If _settings.pDataSource IsNot Nothing AndAlso _settings.pDataSource.Count > 0 Then
                Me.Attributes.Add("bs-settings-guid", _settings.pGuid)
            End If
        End Sub

        Private Sub mUpdateSettings()
            ' The client id is taken at pre-render. mWrite later puts it in its log message.
            _settings.pClientId = Me.ClientID
        End Sub
#End Region

#Region "Properties"
        Public Property pMode As NEnums.EMode
            Set(ByVal iValue As NEnums.EMode)
                _settings.pMode = iValue
            End Set
            Get
                Return _settings.pMode
            End Get
        End Property

        Public Property pAxisX As NModels.Axis
            Set(ByVal iValue As NModels.Axis)
                _settings.pAxisX = iValue
            End Set
            Get
                Return _settings.pAxisX
            End Get
        End Property

        Public Property pAxisY As NModels.Axis
            Set(ByVal iValue As NModels.Axis)
                _settings.pAxisY = iValue
            End Set
            Get
                Return _settings.pAxisY
            End Get
        End Property

        Public Property pAxisZ As NModels.Axis
            Set(ByVal iValue As NModels.Axis)
                _settings.pAxisZ = iValue
            End Set
            Get
                Return _settings.pAxisZ
            End Get
        End Property

        Public Property pDataSource As IList
            Set(ByVal iValue As IList)
                _settings.pDataSource = iValue
            End Set
            Get
                Return _settings.pDataSource
            End Get
        End Property

        Public Property pLayout As NModels.Layout
            Set(ByVal iValue As NModels.Layout)
                _settings.pLayout = iValue
            End Set
            Get
                Return _settings.pLayout
            End Get
        End Property

        ''' <summary>
        ''' The entry lives in application-wide storage, shared across requests, under a key built
        ''' from the guid. Assigning Nothing is how mWrite clears it.
        ''' </summary>
        Public Shared Property pStorageSettings(ByVal iGuid As String) As NModels.Settings
            Set(ByVal iValue As NModels.Settings)
                NMemory.Storage.pApplcation.mSet(Of NModels.Settings)("BS_FW_Charview_" + iGuid + "_settings", iValue)
            End Set
            Get
                Return NMemory.Storage.pApplcation.mGet(Of NModels.Settings)("BS_FW_Charview_" + iGuid + "_settings")
            End Get
        End Property
#End Region
    End Class
End Namespace
