Imports System.Runtime.InteropServices.ComTypes

Namespace BRIGHT_Framework.GetDocText.Native
  ''' <summary>
  ''' COM import of the structured-storage IStorage, identified by its IID. Members bind by vtable
  ''' slot, so none may be reordered, inserted or removed, even ones never called.
  ''' </summary>
  <Runtime.InteropServices.Guid("0000000b-0000-0000-c000-000000000046"), Runtime.InteropServices.InterfaceType(Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), Runtime.InteropServices.ComImportAttribute(), Runtime.InteropServices.ComConversionLoss()> _
  Friend Interface IStorage

    Function CreateStream(ByVal pwcsName As String, ByVal grfMode As Integer, ByVal reserved1 As Integer, ByVal reserved2 As Integer, ByRef ppstm As IStream) As Integer

    ''' <summary>
    ''' By the COM contract, reserved1 must be IntPtr.Zero and reserved2 zero, and grfMode takes
    ''' STGM access and share flags.
    ''' </summary>
    Function OpenStream(ByVal pwcsName As String, ByVal reserved1 As IntPtr, ByVal grfMode As Integer, ByVal reserved2 As Integer, ByRef ppstm As IStream) As Integer

    Function CreateStorage(ByVal pwcsName As String, ByVal grfMode As Integer, ByVal reserved1 As Integer, ByVal reserved2 As Integer, ByRef ppstg As IStorage) As Integer

    ''' <summary>
    ''' pstgPriority and snbExclude may be Nothing when no priority storage or exclusion list is
    ''' wanted.
    ''' </summary>
    Function OpenStorage(ByVal pwcsName As String, ByVal pstgPriority As IStorage, ByVal grfMode As Integer, ByVal snbExclude As tagRemSNB, ByVal reserved As Integer, ByRef ppstg As IStorage) As Integer

    Function CopyTo(ByVal ciidExclude As Integer, ByRef rgiidExclude As Guid, ByRef snbExclude As tagRemSNB, ByVal pstgDest As IStorage) As Integer

    Function MoveElementTo(ByVal pwcsName As String, ByVal pstgDest As IStorage, ByVal pwcsNewName As String, ByVal grfFlags As Integer) As Integer

    Function Commit(ByVal grfCommitFlags As Integer) As Integer

    Function Revert() As Integer

    ''' <summary>
    ''' Yields an IEnumSTATSTG for walking child elements; all three reserved arguments must be zero
    ''' or IntPtr.Zero.
    ''' </summary>
    Function EnumElements(ByVal reserved1 As Integer, ByVal reserved2 As IntPtr, ByVal reserved3 As Integer, ByRef ppenum As IEnumSTATSTG) As Integer
    Function DestroyElement(ByVal pwcsName As String) As Integer

    Function RenameElement(ByVal pwcsOldName As String, ByVal pwcsNewName As String) As Integer
    ''' <summary>
    ''' Sets creation, access and modification times using FILETIME structures.
    ''' </summary>
    Function SetElementTimes(ByVal pwcsName As String, ByRef pctime As FILETIME, ByRef patime As FILETIME, ByRef pmtime As FILETIME) As Integer

    Function SetClass(ByRef clsid As Guid) As Integer

    Function SetStateBits(ByVal grfStateBits As Integer, ByVal grfMask As Integer) As Integer

    ''' <summary>
    ''' grfStatFlag takes a StatFlag value, and the resulting STATSTG type field compares against
    ''' STGTYFlag.
    ''' </summary>
    Function Stat(ByRef pstatstg As STATSTG, ByVal grfStatFlag As Integer) As Integer

  End Interface
End Namespace
