Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports BRIGHT_Framework.GetDocText.Native
Imports BRIGHT_Framework.GetDocText.Ole

Namespace BRIGHT_Framework.GetDocText.Doc
    ''' <summary>
    ''' Reads the main text of a Word 97-2003 (.doc) file. The file is opened as an OLE compound
    ''' storage through ole32; the text is found through the piece table of the "WordDocument" and
    ''' "0Table"/"1Table" streams.
    ''' </summary>
    Public Class TextLoader

        Private _path As String

        Public Sub New(ByVal iPath As String)
            _path = iPath
        End Sub

        ''' <summary>
        ''' Puts the text of the main document into iText. Throws when the file is no compound
        ''' storage or has no Word document stream.
        ''' </summary>
        Public Sub LoadText(ByRef iText As String)
            If NativeMethods.StgIsStorageFile(_path) <> 0 Then Throw New IOException("Not a compound storage file: " & _path)

            Dim lStorage As IStorage = Nothing
            Dim lResult As Integer = NativeMethods.StgOpenStorage(_path, Nothing, STGMFlags.STGM_READ Or STGMFlags.STGM_SHARE_DENY_WRITE, IntPtr.Zero, 0, lStorage)
            If lResult <> 0 Then Throw New IOException("Storage could not be opened: " & _path)
            Try
                Dim lWordDocument As Byte() = mReadStream(lStorage, "WordDocument")
                Using lReader As New BinaryReader(New MemoryStream(lWordDocument))
                    ' FIB: the flags at 0x0A tell which table stream holds the piece table (bit 9),
                    ' ccpText at 0x4C is the length of the main text, and fcClx/lcbClx at 0x1A2
                    ' locate the piece table in that stream.
                    lReader.BaseStream.Position = &HA
                    Dim lFlags As UInt16 = lReader.ReadUInt16()
                    lReader.BaseStream.Position = &H4C
                    Dim lTextLength As Integer = lReader.ReadInt32()
                    lReader.BaseStream.Position = &H1A2
                    Dim lClxOffset As UInt32 = lReader.ReadUInt32()
                    Dim lClxLength As UInt32 = lReader.ReadUInt32()

                    Dim lTable As Byte() = mReadStream(lStorage, If(BitUtils.IsSet(lFlags, 9), "1Table", "0Table"))
                    iText = mReadPieces(lReader, New BinaryReader(New MemoryStream(lTable, CInt(lClxOffset), CInt(lClxLength))), lTextLength)
                End Using
            Finally
                Runtime.InteropServices.Marshal.ReleaseComObject(lStorage)
            End Try
        End Sub

        ''' <summary>
        ''' The CLX holds optional property runs (type 1) and then the piece table (type 2): n + 1
        ''' character positions followed by n piece descriptors of 8 bytes. A piece whose file
        ''' offset has bit 30 set is stored as 8-bit text at half that offset, otherwise as UTF-16.
        ''' </summary>
        Private Function mReadPieces(ByVal iDocument As BinaryReader, ByVal iClx As BinaryReader, ByVal iTextLength As Integer) As String
            Do While iClx.ReadByte() = 1
                iClx.BaseStream.Position += iClx.ReadInt16()
            Loop
            Dim lCount As Integer = CInt((iClx.ReadUInt32() - 4) / 12)

            Dim lPositions As New FileOffsetCollection
            lPositions.Read(iClx, lCount + 1)

            Dim lText As New Text.StringBuilder
            For i As Integer = 0 To lCount - 1
                iClx.ReadUInt16()
                Dim lOffset As UInt32 = iClx.ReadUInt32()
                iClx.ReadUInt16()

                Dim lStart As Integer = CInt(lPositions(i).Offset)
                If lStart >= iTextLength Then Exit For
                Dim lLength As Integer = CInt(Math.Min(lPositions(i + 1).Offset, iTextLength)) - lStart
                Dim lCompressed As Boolean = (lOffset And &H40000000UI) <> 0

                iDocument.BaseStream.Position = If(lCompressed, (lOffset And &H3FFFFFFFUI) \ 2, lOffset)
                If lCompressed Then
                    lText.Append(Text.Encoding.GetEncoding(1252).GetString(iDocument.ReadBytes(lLength)))
                Else
                    lText.Append(Text.Encoding.Unicode.GetString(iDocument.ReadBytes(lLength * 2)))
                End If
            Next
            Return lText.ToString()
        End Function

        Private Function mReadStream(ByVal iStorage As IStorage, ByVal iName As String) As Byte()
            Dim lStream As IStream = Nothing
            If iStorage.OpenStream(iName, IntPtr.Zero, STGMFlags.STGM_READ Or STGMFlags.STGM_SHARE_EXCLUSIVE, 0, lStream) <> 0 Then Throw New IOException("Stream not found: " & iName)
            Dim lOleStream As New OleStream(lStream, iName)
            Try
                Return lOleStream.ReadToEnd()
            Finally
                lOleStream.Close()
            End Try
        End Function

    End Class
End Namespace
