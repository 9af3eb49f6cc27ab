' Empty class in the NControls namespace with no members.
Namespace NControls
Public Class Basic

End Class
End Namespace
