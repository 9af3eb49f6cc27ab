' Base class that only records whether Dispose was called; it frees nothing itself.
Namespace BRIGHT_Framework.BS_Tools.BS_System
    <Serializable()>
    Public Class Disposable
        Implements IDisposable
        Private _disposed As Boolean

        ''' <summary>
        ''' An overriding class keeps pIsDisposed in step only if it calls MyBase.Dispose.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            _disposed = True
            GC.SuppressFinalize(Me)
        End Sub

        Public ReadOnly Property pIsDisposed As Boolean
            Get
                Return _disposed
            End Get
        End Property
    End Class
End Namespace
