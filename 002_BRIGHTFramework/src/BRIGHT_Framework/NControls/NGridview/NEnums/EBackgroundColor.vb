Namespace BRIGHT_Framework.NControls.NGridview.NEnums
  ''' <summary>
  ''' DEFAULT is bracketed because Default is a keyword, and it is value 0.
  ''' </summary>
  Public Enum EBackgroundColor
    [DEFAULT]
    LIGHT
    NORMAL
    DARK
  End Enum
End Namespace
