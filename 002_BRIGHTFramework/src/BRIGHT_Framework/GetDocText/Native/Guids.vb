Namespace BRIGHT_Framework.GetDocText.Native
  ''' <summary>
  ''' Holds COM interface identifiers as string constants; the private constructor stops anyone
  ''' creating an instance.
  ''' </summary>
  Friend Class Guids
    Public Const IStorage As String = "0000000b-0000-0000-c000-000000000046"
    Public Const IEnumSTATSTG As String = "0000000d-0000-0000-c000-000000000046"
    Private Sub New()
    End Sub
  End Class
End Namespace
