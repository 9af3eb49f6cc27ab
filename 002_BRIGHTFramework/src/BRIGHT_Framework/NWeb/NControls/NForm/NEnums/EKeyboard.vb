Namespace BRIGHT_Framework.NWeb.NControls.NForm.NEnums
  ''' <summary>
  ''' NONE is value 0, which is what an unassigned field holds.
  ''' </summary>
  Public Enum EKeyboard
    NONE
    NUMERIC
  End Enum
End Namespace
