Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NModels
    ''' <summary>
    ''' What a chart needs to draw itself in a later request: data, axes, mode and layout, kept under pGuid.
    ''' </summary>
    Public Class Settings
        Public Property pGuid As String = Guid.NewGuid.ToString
        Public Property pClientId As String
        Public Property pMode As NEnums.EMode = NEnums.EMode.COLUMN
        Public Property pAxisX As New Axis
        Public Property pAxisY As New Axis
        Public Property pAxisZ As New Axis
        Public Property pDataSource As IList
        Public Property pLayout As New Layout With {.pBackgroundColor = "White", .pColorDefault = "SteelBlue", .pBorderDefault = "Black", .pColorInsideTarget = "Green", .pBorderInsideTarget = "DarkGreen", .pColorOutsideTarget = "Red", .pBorderOutsideTarget = "DarkRed"}
    End Class
End Namespace
