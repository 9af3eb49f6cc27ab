Namespace BRIGHT_Framework.GetDocText.Native
  ''' <summary>
  ''' Values of the STATSTG type field, telling storages apart from streams and other element kinds.
  ''' </summary>
  Friend Enum STGTYFlag
    STGTY_STORAGE = 1
    STGTY_STREAM = 2
    STGTY_LOCKBYTES = 3
    STGTY_PROPERTY = 4
  End Enum
End Namespace
