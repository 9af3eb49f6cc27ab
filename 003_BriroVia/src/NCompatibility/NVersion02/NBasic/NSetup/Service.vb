Imports BriroVia.NApplication
Imports BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion02.NBasic.NSetup
    ''' <summary>
    ''' Lets a client read and change the hosting port and the upload and download directories, each
    ''' change saved through Memory.pCollections.pSettings, and ask for a server restart.
    ''' </summary>
    Public Class Service
        Implements BriroVia.NCompatibility.NVersion02.NBasic.NSetup.IService
        '''<summary>
        ''' Represents the interface of the host server.
        ''' </summary>

        'Variables.
        Private _index As Index

        Public Sub New(ByRef iIndex As Index)
            Me._index = iIndex
        End Sub

        ''' <summary>
        ''' The restart thread is started in Finally, after the return value True is fixed, so the
        ''' caller gets True without waiting for the restart, and the result never reflects whether
        ''' the restart worked.
        ''' </summary>
        Public Function mRestart() As Boolean Implements BriroVia.NCompatibility.NVersion02.NBasic.NSetup.IService.mRestart
            Try
                Return True
            Finally
                Dim vStarter As New System.Threading.Thread(AddressOf Memory.pServer.mRestart)
                vStarter.Start()
            End Try
        End Function

        ''' <summary>
        ''' Returns -1 only when reading the setting throws; otherwise it is the stored port, which
        ''' can differ from the one the hosts opened on.
        ''' </summary>
        Public Function mGetPort() As Integer Implements NBasic.NSetup.IService.mGetPort
            Dim vIndex As Integer = -1
            Try
                vIndex = Memory.pSettings.pHostingPort
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vIndex
        End Function

        ''' <summary>
        ''' The hosts read pHostingPort only in mStart, so a new port takes effect when they are
        ''' next started.
        ''' </summary>
        Public Function mSetPort(ByVal iPort As Integer) As Boolean Implements NBasic.NSetup.IService.mSetPort
            Dim vCheck As Boolean = False
            Try
                ' The in-memory value changes before the save, so if mSave throws, memory holds
                ' the new port while the method returns False.
                Memory.pSettings.pHostingPort = iPort
                Memory.pCollections.pSettings.mSave(Memory.pSettings)
                vCheck = True
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vCheck
        End Function

        ''' <summary>
        ''' UPLOAD maps to pFileDirectoryToServer and DOWNLOAD to pFileDirectoryToClient, as in
        ''' NIO.Service; any other value or an exception returns Nothing.
        ''' </summary>
        Public Function mGetIOPath(ByVal iDirectory As BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory) As String Implements NBasic.NSetup.IService.mGetIOPath
            Dim vPath As String = Nothing
            Try
                Select Case iDirectory
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD
                        vPath = Memory.pSettings.pFileDirectoryToServer
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.DOWNLOAD
                        vPath = Memory.pSettings.pFileDirectoryToClient
                End Select
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vPath
        End Function

        ''' <summary>
        ''' Stores the path as given, without checking or creating it; NIO.Service creates the
        ''' directory on first use. Any value other than UPLOAD or DOWNLOAD leaves the settings
        ''' unchanged and returns False.
        ''' </summary>
        Public Function mSetIOPath(ByVal iDirectory As BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory, ByVal iPath As String) As Boolean Implements NBasic.NSetup.IService.mSetIOPath
            Dim vCheck As Boolean = False
            Try
                Select Case iDirectory
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.UPLOAD
                        ' As with the port, the memory value is already changed if the save that
                        ' follows throws.
                        Memory.pSettings.pFileDirectoryToServer = iPath
                        Memory.pCollections.pSettings.mSave(Memory.pSettings)
                        vCheck = True
                    Case BriroVia.NCompatibility.NVersion02.NIO.NEnums.EDirectory.DOWNLOAD
                        Memory.pSettings.pFileDirectoryToClient = iPath
                        Memory.pCollections.pSettings.mSave(Memory.pSettings)
                        vCheck = True
                End Select
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE_SYSTEM, ex)
            End Try
            Return vCheck
        End Function

    End Class
End Namespace
