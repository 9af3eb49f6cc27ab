Namespace BRIGHT_Framework.NWindows.NControls.NGridview.NEnums
  ''' <summary>
  ''' HEADER is listed first, so an unset ERowType reads HEADER.
  ''' </summary>
  Public Enum ERowType
    HEADER
    RECORD
  End Enum
End Namespace
