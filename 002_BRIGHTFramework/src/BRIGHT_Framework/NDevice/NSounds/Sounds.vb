' Plays the framework's embedded WAV sounds and reads or sets the wave output volume as a
' percentage. mPlay hands each request to a new Player running on its own thread, so the caller is
' not held up. Player opens a manifest resource stream by name and plays it through SoundPlayer.
' Volume goes through waveOutGetVolume and waveOutSetVolume from coredll, and pVolume is the only
' public way in. Errors in volume handling are logged, while a missing or unplayable sound is
' silently ignored.
Imports BRIGHT_Framework_Lib_Log.Log
Imports System.Runtime.InteropServices

Namespace BRIGHT_Framework.NDevice.NSounds
''' <summary>
''' Spelen van geluiden
''' </summary>
''' <remarks></remarks>
Public Class Sounds

    ' Imports the waveOutSetVolume function.
    Private Declare Function waveOutSetVolume Lib "coredll" (ByVal hMod As IntPtr, ByVal dwVolume As UInteger) As Integer

    ' Imports the waveOutGetVolume function.
    Private Declare Function waveOutGetVolume Lib "coredll" (ByVal hMod As IntPtr, ByRef dwVolume As UInteger) As Integer

    ''' <summary>
    ''' Each call starts a separate thread, so this returns at once.
    ''' </summary>
    Public Shared Sub mPlay(ByVal iSound As NEnums.ESound)
        Dim lPlayer As New Player(iSound)
        Dim tThread As Threading.Thread = New Threading.Thread(AddressOf lPlayer.mPlayProcess)
        tThread.Start()
    End Sub

    ''' <summary>
    ''' Haalt het volume op in procenten
    ''' </summary>
    ''' <returns>volume</returns>
    ''' <remarks></remarks>
    Private Shared Function mGetValue() As Integer
        ' Stays 0 if the native call throws, so a failed read reports the volume as 0.
        Dim vValue As Integer = 0
        Try
            Dim iData As UInteger = 0
            waveOutGetVolume(IntPtr.Zero, iData)

            ' Only the high 16-bit word is kept, which leaves a level from 0 to 0xFFFF.
            iData = iData >> 16  'rechts shift van 16 bits
            ' Example: a level of 0x7FFF gives 32767 / 65535 * 100 = 49.999, which is stored as
            ' 50.
            vValue = (iData / &HFFFFUI) * 100
        Catch ex As Exception
            mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, ex)
        End Try
        Return vValue
    End Function

    ''' <summary>
    ''' Zet waarde volume
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub mSetVolume(ByVal iPercentage As Integer)
        Try
            ' Expects a percentage from 0 to 100. Example: 50 gives 65535 * 50 / 100 = 32767.5,
            ' which is rounded to 32768 when stored.
            Dim waveOutData As UInteger = &HFFFFUI * iPercentage / 100
            ' Copies the level into the high word so both channels get the same value, e.g. 0x8000
            ' becomes 0x80008000.
            waveOutData = waveOutData + (CType(waveOutData, System.UInt32) << CType(16, Integer))

            waveOutSetVolume(IntPtr.Zero, CType(waveOutData, System.UInt32))
        Catch ex As Exception
            mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, ex)
        End Try
    End Sub

    Public Shared Property pVolume() As Integer
        Get
            Return mGetValue()
        End Get
        Set(ByVal iPercent As Integer)
            mSetVolume(iPercent)
        End Set
    End Property

#Region "Sub-class Player - spelen van een geluid"
    Public Class Player
        Private _sound As NEnums.ESound = NEnums.ESound.OK

        Public Sub New(ByVal iSound As NEnums.ESound)
            _sound = iSound
        End Sub

        Public Sub mPlayProcess()
            ' Values not listed play nothing. FAILED plays the same sound twice with a 750 ms gap.
            Select Case _sound
                Case NEnums.ESound.OK
                    mPlayFile("BRIGHT_Framework.Ok.wav")
                Case NEnums.ESound.WARNING
                    mPlayFile("BRIGHT_Framework.Warning.wav")
                Case NEnums.ESound.FAILED
                    mPlayFile("BRIGHT_Framework.Failed.wav")
                    Threading.Thread.Sleep(750)
                    mPlayFile("BRIGHT_Framework.Failed.wav")
                Case Else
                    'niets spelen
            End Select
        End Sub

        ''' <summary>
        ''' The name must match a manifest resource name in the executing assembly. Any exception
        ''' while loading or playing is swallowed.
        ''' </summary>
        Public Sub mPlayFile(ByVal iFileName As String)
            Try
                Dim data As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(iFileName)
                Dim Player As System.Media.SoundPlayer = New System.Media.SoundPlayer(data)

                Player.Play()
            Catch ex As Exception
                'geen wav gevonden
            End Try
        End Sub


    End Class
#End Region
End Class
End Namespace
