Namespace BRIGHT_Framework.GetDocText.Native
  ''' <summary>
  ''' COM import of the structured-storage element enumerator, identified by its IID. Binding goes
  ''' by vtable slot, so members must stay in this exact order.
  ''' </summary>
  <Runtime.InteropServices.Guid("0000000d-0000-0000-c000-000000000046"), Runtime.InteropServices.InterfaceType(Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), Runtime.InteropServices.ComImport()> _
  Friend Interface IEnumSTATSTG
    ''' <summary>
    ''' Fills up to celt STATSTG entries and reports through pceltFetched how many were actually
    ''' returned.
    ''' </summary>
    Function [Next](ByVal celt As UInteger, ByRef rgelt As Runtime.InteropServices.ComTypes.STATSTG, ByRef pceltFetched As UInteger) As Integer
    Function Skip(ByVal celt As UInteger) As Integer
    Function Reset() As Integer
    Function Clone(ByRef ppenum As IEnumSTATSTG) As Integer
    Function RemoteNext(ByVal celt As UInteger, ByRef rgelt As Runtime.InteropServices.ComTypes.STATSTG, ByRef pceltFetched As UInteger) As Integer
  End Interface
End Namespace
