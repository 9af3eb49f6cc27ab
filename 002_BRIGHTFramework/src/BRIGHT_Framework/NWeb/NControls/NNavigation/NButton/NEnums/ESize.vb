Namespace BRIGHT_Framework.NWeb.NControls.NNavigation.NButton.NEnums
  ''' <summary>
  ''' SMALL is value 0 and therefore the default size.
  ''' </summary>
  Public Enum ESize
    SMALL
    MEDIUM
    NORMAL
    LARGE
  End Enum
End Namespace
