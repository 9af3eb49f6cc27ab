Namespace BRIGHT_Framework.NControls.NGridview.NEnums
  ''' <summary>
  ''' DEFAULT is value 0 and is bracketed because Default is a keyword.
  ''' </summary>
  Public Enum ECellType
    [DEFAULT]
    IDENTITATION
    COLLAPSE_EXPAND
  End Enum
End Namespace
