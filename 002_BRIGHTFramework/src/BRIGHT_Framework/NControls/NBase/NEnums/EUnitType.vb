Namespace BRIGHT_Framework.NControls.NBase.NEnums
  ''' <summary>
  ''' NOTSET at 0 is the default; the others choose pixels or percentages.
  ''' </summary>
  Public Enum EUnitType
    NOTSET
    PIXEL
    PERCENTAGE
  End Enum
End Namespace
