Namespace BRIGHT_Framework.NWeb.NControls.NChartview.NEnums
  ''' <summary>
  ''' X is value 0 and therefore the default axis.
  ''' </summary>
  Public Enum EAxisDirection
    X
    Y
    Z
  End Enum
End Namespace
