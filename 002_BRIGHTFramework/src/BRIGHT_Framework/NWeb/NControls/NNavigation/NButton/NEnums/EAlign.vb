Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NButton.NEnums
  ''' <summary>
  ''' TOP is value 0 and therefore the default alignment.
  ''' </summary>
  Public Enum EAlign
    TOP
    LEFT
    RIGHT
    BOTTOM
  End Enum
End Namespace
