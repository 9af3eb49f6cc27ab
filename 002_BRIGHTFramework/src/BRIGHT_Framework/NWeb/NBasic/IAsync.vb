Namespace BRIGHT_Framework.NWeb.NBasic
  ''' <summary>
  ''' Implementers answer both questions separately, and neither method takes any arguments.
  ''' </summary>
  Public Interface IAsync
    Function mIsInitRequired() As Boolean
    Function mIsPreRenderRequired() As Boolean
  End Interface
End Namespace
