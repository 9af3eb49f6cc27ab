Namespace BRIGHT_Framework.NControls.NGridview.NEnums
  ''' <summary>
  ''' Same four members and order as EBackgroundColor, with DEFAULT at 0.
  ''' </summary>
  Public Enum EFontColor
    [DEFAULT]
    LIGHT
    NORMAL
    DARK
  End Enum
End Namespace
