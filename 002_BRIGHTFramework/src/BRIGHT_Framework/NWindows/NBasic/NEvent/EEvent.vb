Namespace BRIGHT_Framework.NWindows.NBasic.NEvent
  ''' <summary>
  ''' The window messages Filter turns into events.
  ''' </summary>
  Public Enum EEvent
    WM_MOUSEMOVE = &H200
    WM_LBUTTONDOWN = &H201
    WM_LBUTTONUP = &H202
    WM_MOUSEWHEEL = &H20A
  End Enum
End Namespace
