Namespace BRIGHT_Framework.NControls.NGridview.NEnums
  ''' <summary>
  ''' Matches EColorSchema member for member, so a cast between them keeps the name.
  ''' </summary>
  Public Enum ERowType
    HEADER
    GROUP
    RECORD
    FOOTER
  End Enum
End Namespace
