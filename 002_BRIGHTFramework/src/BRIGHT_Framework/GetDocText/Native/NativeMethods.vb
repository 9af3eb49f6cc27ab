Imports System.Runtime.InteropServices
Namespace BRIGHT_Framework.GetDocText.Native
  Friend Class NativeMethods
    Private Const Ole32Dll As String = "ole32.dll"

    ''' <summary>
    ''' Opens an existing structured storage (compound) file by path. It returns an HRESULT, where
    ''' zero means success, and on success the opened root storage is passed back through ppstgOpen.
    ''' </summary>
    <DllImport(Ole32Dll, CharSet:=CharSet.Unicode)> _
    Public Shared Function StgOpenStorage(pwcsName As String, pstgPriority As IStorage, grfMode As Integer, snbExclude As IntPtr, reserved As Integer, _
  ByRef ppstgOpen As IStorage) As Integer
    End Function

    ''' <summary>
    ''' Returns an HRESULT that tells whether the named file is a structured storage file.
    ''' </summary>
    <DllImport(Ole32Dll, CharSet:=CharSet.Unicode)> _
    Public Shared Function StgIsStorageFile(pwcsName As String) As Integer
    End Function

    Private Sub New()
    End Sub
  End Class
End Namespace
