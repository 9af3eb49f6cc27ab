Namespace BRIGHT_Framework
  ''' <summary>
  ''' Process-wide shared settings with no locking, so concurrent writers simply overwrite each
  ''' other.
  ''' </summary>
  Public Class Settings
    ''' <summary>
    ''' A Const, so other assemblies compile this value in rather than reading it at run time.
    ''' </summary>
    Public Const DEVICE As NGeneral.EDeviceType = NGeneral.EDeviceType.DESKTOP

    ''' <summary>
    ''' Shared fields start as Nothing until a caller assigns them.
    ''' </summary>
    Private Shared _folderTemp As String
    Private Shared _translationConstructor As Reflection.MethodInfo

    Public Shared Property pFolderTemp As String
      Get
        Return _folderTemp
      End Get
      Set(value As String)
        _folderTemp = value
      End Set
    End Property

    ''' <summary>
    ''' Stored without any checks; a Nothing value is accepted.
    ''' </summary>
    Public Shared Property pTranslationConstructor As Reflection.MethodInfo
      Get
        Return _translationConstructor
      End Get
      Set(value As Reflection.MethodInfo)
        _translationConstructor = value
      End Set
    End Property
  End Class
End Namespace
