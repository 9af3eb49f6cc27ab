Namespace BRIGHT_Framework.NControls.NGridview.NEnums
  ''' <summary>
  ''' There is no unset member, so ASCENDING at 0 is the default.
  ''' </summary>
  Public Enum EOrderByDirection
    ASCENDING
    DESCENDING
  End Enum
End Namespace
