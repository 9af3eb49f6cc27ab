Namespace BRIGHT_Framework.NWindows.NControls.NKeyboard
  ''' <summary>
  ''' Key set shown by the keyboard. The designer writes ALPHA and the key draws ALPAHANUMERIC:
  ''' both name the letter set.
  ''' </summary>
  Public Enum EMode
    ALPHA
    ALPAHANUMERIC = ALPHA
    NUMERIC
  End Enum
End Namespace
