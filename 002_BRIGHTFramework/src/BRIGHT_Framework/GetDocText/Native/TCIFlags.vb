Namespace BRIGHT_Framework.GetDocText.Native
  ''' <summary>
  ''' Source-argument kinds for Windows TranslateCharsetInfo: charset, code page or font signature.
  ''' </summary>
  Friend Enum TCIFlags
    TCI_SRCCHARSET = &H1
    TCI_SRCCODEPAGE = &H2
    TCI_SRCFONTSIG = &H3
  End Enum
End Namespace
