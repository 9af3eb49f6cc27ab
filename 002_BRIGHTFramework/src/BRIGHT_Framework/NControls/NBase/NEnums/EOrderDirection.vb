Namespace BRIGHT_Framework.NControls.NBase.NEnums
  ''' <summary>
  ''' NOTSET at 0 separates "no order chosen" from ascending.
  ''' </summary>
  Public Enum EOrderDirection
    NOTSET
    ASCENDING
    DESCENDING
  End Enum
End Namespace
