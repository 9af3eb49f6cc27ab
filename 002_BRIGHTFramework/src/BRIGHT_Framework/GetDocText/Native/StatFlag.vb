Namespace BRIGHT_Framework.GetDocText.Native
  ''' <summary>
  ''' Passed to IStorage.Stat; NONAME skips returning the element's name.
  ''' </summary>
  Friend Enum StatFlag
      STATFLAG_DEFAULT = 0
      STATFLAG_NONAME = 1
      STATFLAG_NOOPEN = 2
  End Enum
End Namespace
