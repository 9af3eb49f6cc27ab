Namespace BRIGHT_Framework.NReport.NEnums
  ''' <summary>
  ''' Read through ICollection.pRepeatDirection; HORIZONTAL at 0 is the default.
  ''' </summary>
  Public Enum ERepeatDirection
    HORIZONTAL
    VERTICAL
  End Enum
End Namespace
