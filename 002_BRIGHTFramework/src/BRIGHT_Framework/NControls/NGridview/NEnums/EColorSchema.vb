Namespace BRIGHT_Framework.NControls.NGridview.NEnums
  ''' <summary>
  ''' Same members in the same order as ERowType, so the numeric values match.
  ''' </summary>
  Public Enum EColorSchema
    HEADER
    GROUP
    RECORD
    FOOTER
  End Enum
End Namespace
