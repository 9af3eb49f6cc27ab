Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NEnums
  ''' <summary>
  ''' Same two members as the grid's EOrderByDirection, yet a distinct type.
  ''' </summary>
  Public Enum EOrderByDirection
    ASCENDING
    DESCENDING
  End Enum
End Namespace
