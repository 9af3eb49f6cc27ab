Namespace NBackground.NProcess
''' <summary>
''' Polls one weigh device each time the process runs and stores a WeighMeasurement in the shared
''' measurement collection. NAWI devices are read over TCP; RANDOM devices get simulated values.
''' </summary>
Public Class WeighDevice
    Inherits Process
#Region "Attributes"

    ''' <summary>
    ''' Device settings read by the process: pLastRequest gates polling, pBrightCode picks the
    ''' reader, pAddress and pPort are the TCP target, and pGuid tags each measurement.
    ''' </summary>
    Private _weighDevice As NData.NModels.WeighDevice = Nothing
    ''' <summary>
    ''' Created on the first NAWI measurement and kept open across executions. mCleanup closes it
    ''' and sets it to Nothing.
    ''' </summary>
    Private _tcpClient As System.Net.Sockets.TcpClient = Nothing

    ''' <summary>
    ''' Raw bytes collected across executions until a complete frame arrives. Only the newest 1000
    ''' bytes are kept.
    ''' </summary>
    Private _tcpBuffer As New List(Of Byte)

#End Region

#Region "Constructor"

    Public Sub New(
                  ByVal iWeighDevice As NData.NModels.WeighDevice
                  )

        Me._weighDevice = iWeighDevice

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Executes the process.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub mExecute()

        ' Measures only while a request lies within 5 seconds of now, on either side, because of
        ' Math.Abs. A request 3 s ago gives 3 and proceeds; 7 s ago gives 7 and returns.
        If (Me._weighDevice.pLastRequest Is Nothing OrElse Math.Abs((Me._weighDevice.pLastRequest.Value - DateTime.Now).TotalSeconds) > 5) Then Return

        ' Device codes other than NAWI and RANDOM make an execution do nothing.
        Select Case Me._weighDevice.pBrightCode
            Case BriroVia.NData.NEnums.EWeighDevice.NAWI
                Me.mMeasurementNawi()

            Case BriroVia.NData.NEnums.EWeighDevice.RANDOM
                Me.mMeasurementRandom()

        End Select


    End Sub

    ''' <summary>
    ''' Cleans up the process.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub mCleanup()

        If (Me._tcpClient IsNot Nothing) Then

            ' Resetting the client to Nothing makes the next NAWI measurement build and connect a
            ' fresh client.
            Me._tcpClient.Close()

            Me._tcpClient = Nothing

        End If

        MyBase.mCleanup()

    End Sub

    ''' <summary>
    ''' Sends "%p", reads one chunk into _tcpBuffer, and parses the last complete frame. A frame is
    ''' the text after the last Chr(2) that precedes the last Chr(13). Its space-separated fields 1,
    ''' 2 and 3 become gross, tare and net weight.
    ''' </summary>
    Private Sub mMeasurementNawi()

        If (Me._tcpClient Is Nothing) Then Me._tcpClient = New System.Net.Sockets.TcpClient()

        ' Connects only when the client is not connected, so one connection serves many polls.
        If Not (Me._tcpClient.Connected) Then Me._tcpClient.Connect(Me._weighDevice.pAddress, Me._weighDevice.pPort)


        Dim __networkStream As Net.Sockets.NetworkStream = Me._tcpClient.GetStream()

        ' The writer is left undisposed. Disposing it would also close the network stream it
        ' wraps.
        Dim __streamWriter As New IO.StreamWriter(__networkStream)

        __streamWriter.Write("%p")
        __streamWriter.Flush()

        Dim __bufferSize As Integer = Me._tcpClient.ReceiveBufferSize

        ' New Byte(n) has n + 1 elements, but Read fills at most __bufferSize of them. Read blocks
        ' until at least one byte arrives.
        Dim __buffer As Byte() = New Byte(__bufferSize) {}
        Dim __cRead As Integer = __networkStream.Read(__buffer, 0, __bufferSize)

        ' Only the bytes actually received are appended.
        Me._tcpBuffer.AddRange(__buffer.Take(__cRead).ToArray())

        ' Keeps the last 1000 bytes. With 1200 bytes, the first 200 are skipped.
        If (Me._tcpBuffer.Count > 1000) Then Me._tcpBuffer = Me._tcpBuffer.Skip(Me._tcpBuffer.Count - 1000).ToList()


        ' The whole accumulated buffer is decoded on every call, so a frame split over several
        ' reads is still found.
        Dim __data As String = System.Text.Encoding.UTF8.GetString(Me._tcpBuffer.ToArray)

        Try


            ' No Chr(13) means no frame is complete yet. Returning keeps the bytes for the next
            ' execution.
            If Not __data.Contains("" & Chr(13)) Then Return '\0x0d
            ' Cut at the last carriage return, then keep what follows the last Chr(2) before it.
            ' Any partial frame after that carriage return is dropped when the buffer is cleared
            ' below.
            __data = __data.Substring(0, __data.LastIndexOf(Chr(13)))
            If Not __data.Contains("" & Chr(2)) Then Return '\0x02
            __data = __data.Substring(__data.LastIndexOf(Chr(2)) + 1)

            ' Removes line feeds left over from earlier CR LF endings that may still sit inside
            ' the cut text.
            __data = __data.Replace("" & Chr(10), "") '\0x0a
            __data = __data.Replace("" & Chr(13), "") '\0x0d

            ' The buffer is cleared only once a frame has been found.
            Me._tcpBuffer.Clear()

            Dim __sections As String() = __data.Split(" "c)

            ' Empty pieces are dropped so that runs of spaces don't shift the field indexes. Field
            ' 0 is ignored. Fewer than four fields throws, and the Catch below wraps that error.
            Dim __sectionsTrimmed As String() = (From __section In __sections Where DirectCast(__section, String).Trim.Length > 0 Select __section).ToArray

            Dim __measurement As New NData.NModels.WeighMeasurement()
            __measurement.pWeighDeviceGuid = Me._weighDevice.pGuid
            __measurement.pDateTime = System.DateTime.Now


            ' A field ending in "-" leaves gross unset, and a leading "-" marks a negative value.
            ' For "-12.5": TrimStart gives "12.5". The dot becomes the culture's decimal
            ' separator, such as "," in a German culture, because CDec parses with the current
            ' culture. The result, 12.5, is then negated to -12.5.
            If Not __sectionsTrimmed(1).EndsWith("-") Then
                __measurement.pWeightGross = CDec(__sectionsTrimmed(1).TrimStart("-"c).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                If (__sectionsTrimmed(1).StartsWith("-")) Then
                    __measurement.pWeightGross = 0 - __measurement.pWeightGross
                End If
            End If

            ' Same sign and suffix rules as gross, applied to field 2 for tare.
            If Not __sectionsTrimmed(2).EndsWith("-") Then
                __measurement.pWeightTare = CDec(__sectionsTrimmed(2).TrimStart("-"c).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                If (__sectionsTrimmed(2).StartsWith("-")) Then
                    __measurement.pWeightTare = 0 - __measurement.pWeightTare
                End If
            End If

            ' Same rules again, applied to field 3 for net.
            If Not __sectionsTrimmed(3).EndsWith("-") Then
                __measurement.pWeightNet = CDec(__sectionsTrimmed(3).TrimStart("-"c).Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                If (__sectionsTrimmed(3).StartsWith("-")) Then
                    __measurement.pWeightNet = 0 - __measurement.pWeightNet
                End If
            End If

            ' Every parsed frame is stored as stable; the frame has no stability field to read.
            __measurement.pStable = True

            NApplication.Memory.pCollections.pWeighMeasurement.mSave(__measurement)

        Catch e As Exception
            ' The message carries __data as it stood when parsing failed, which may already be
            ' trimmed to the frame.
            Throw New Exception("Failed to extract information from '" & __data & "'.", e)
        End Try

    End Sub

    Private Sub mMeasurementRandom()

        Dim __random As New Random

        Dim __measurement As New NData.NModels.WeighMeasurement()
        __measurement.pWeighDeviceGuid = Me._weighDevice.pGuid
        __measurement.pDateTime = System.DateTime.Now
        ' Next(0, 3200) yields 0 to 3199, and VB's / divides as Double, so gross runs from 0.0 to
        ' 319.9. For example, 1234 becomes 123.4.
        __measurement.pWeightGross = __random.Next(0, 3200) / 10
        __measurement.pWeightTare = 0

        ' Tare is 0, so net equals gross.
        __measurement.pWeightNet = __measurement.pWeightGross
        __measurement.pStable = True

        NApplication.Memory.pCollections.pWeighMeasurement.mSave(__measurement)

    End Sub

#End Region

#Region "Properties"

    ''' <summary>                     
    ''' Gets the associated weigh device.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property pWeighDevice() As NData.NModels.WeighDevice
        Get
            Return Me._weighDevice
        End Get
    End Property

#End Region

End Class

End Namespace
