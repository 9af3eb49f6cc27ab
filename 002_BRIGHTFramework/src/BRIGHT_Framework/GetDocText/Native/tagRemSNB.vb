Namespace BRIGHT_Framework.GetDocText.Native
  ''' <summary>
  ''' Managed layout of a remote string-name block: a pointer to the strings, the number of strings,
  ''' and the number of characters.
  ''' </summary>
  Friend Class tagRemSNB
    Public rgString As IntPtr
    Public ulCntStr As UInteger
    Public ulCntChar As UInteger

    Public Sub New(rgString As IntPtr, ulCntStr As UInteger, ulCntChar As UInteger)
      Me.rgString = rgString
      Me.ulCntStr = ulCntStr
      Me.ulCntChar = ulCntChar
    End Sub
  End Class
End Namespace
