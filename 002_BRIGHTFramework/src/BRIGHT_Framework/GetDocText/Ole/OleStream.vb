Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Namespace BRIGHT_Framework.GetDocText.Ole
  Friend Class OleStream
    Public Sub New(stream As IStream, name As String)
      _Stream = stream
      _Name = name
    End Sub

    Private _Stream As IStream

    Private _Name As String

    ''' <summary>
    ''' Releases the wrapped COM stream at most once. Pending changes are committed first only on an
    ''' explicit dispose. Setting _Stream to Nothing is what IsDisposed checks, so every later call
    ''' is skipped.
    ''' </summary>
    Protected Sub Dispose(isDisposing As Boolean)
      If _Stream IsNot Nothing Then
        If isDisposing Then
          _Stream.Commit(0)
        End If
        Marshal.ReleaseComObject(_Stream)
        _Stream = Nothing
      End If
    End Sub

    Public Sub Dispose()
      ' Do some check before to prevent a double dispose
      If IsDisposed = False Then
        GC.SuppressFinalize(Me)
        Dispose(True)
      End If
    End Sub

    ''' <summary>
    ''' Asks the stream for its size through Stat, then reads that many bytes in one call, starting
    ''' from the stream's current position. A size of 0 gives an empty array. A size above Integer
    ''' range makes CInt throw.
    ''' </summary>
    Public Function ReadToEnd() As Byte()
      Dim stat As New System.Runtime.InteropServices.ComTypes.STATSTG()
      _Stream.Stat(stat, 0)
      Dim size As Long = stat.cbSize

      Dim bytes As Byte() = New Byte(CInt(size - 1)) {}
      _Stream.Read(bytes, CInt(size), IntPtr.Zero)
      Return bytes
    End Function

    Public Sub Write(data As Byte())
      _Stream.Write(data, data.Length, IntPtr.Zero)
    End Sub

    ''' <summary>
    ''' Close just forwards to Dispose, so it also commits and releases the underlying stream.
    ''' </summary>
    Public Sub Close()
      Me.Dispose()
    End Sub

    Public ReadOnly Property Name() As String
      Get
        Return _Name
      End Get
    End Property

    Public ReadOnly Property IsDisposed() As Boolean
      Get
        Return _Stream Is Nothing
      End Get
    End Property
  End Class
End Namespace
