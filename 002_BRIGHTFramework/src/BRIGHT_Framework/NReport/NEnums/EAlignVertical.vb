Namespace BRIGHT_Framework.NReport.NEnums
  ''' <summary>
  ''' Separate from NControls' EAlignVertical, though the members are identical.
  ''' </summary>
  Public Enum EAlignVertical
    NOTSET
    TOP
    MIDDLE
    BOTTOM
  End Enum
End Namespace
