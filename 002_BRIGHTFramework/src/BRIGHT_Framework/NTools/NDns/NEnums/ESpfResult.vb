Namespace BRIGHT_Framework.NTools.NDns.NEnums
  ''' <summary>
  ''' Exception and Unresolved jump to 10 and 11, apart from the outcomes 0 through 4.
  ''' </summary>
  Public Enum ESpfResult
    None
    Fail
    Pass
    Neutral
    SoftFail
    Exception = 10
    Unresolved = 11
  End Enum
End Namespace
