Namespace BRIGHT_Framework.NReport.NEnums
  ''' <summary>
  ''' LANDSCAPE is value 0 and therefore the default orientation.
  ''' </summary>
  Public Enum EOrientation
    LANDSCAPE
    PORTRAIT
  End Enum
End Namespace
