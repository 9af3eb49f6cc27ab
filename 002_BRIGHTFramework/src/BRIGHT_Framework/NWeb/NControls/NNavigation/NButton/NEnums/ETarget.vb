Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NButton.NEnums
  ''' <summary>
  ''' THIS is value 0, so an unset target is THIS.
  ''' </summary>
  Public Enum ETarget
    THIS
    BLANK
  End Enum
End Namespace
