' Wraps one unsigned 32-bit file offset; Read and Write move it as four bytes at the current
' position of the given reader or writer.
Imports System.IO

Namespace BRIGHT_Framework.GetDocText.Doc
    Friend Class FileOffset
        Public Sub New()
        End Sub

        Public Sub New(ByVal iOffset As UInt32)
            Offset = iOffset
        End Sub

        Public Sub Read(ByVal iReader As BinaryReader)
            Offset = iReader.ReadUInt32()
        End Sub

        Public Sub Write(ByVal iWriter As BinaryWriter)
            iWriter.Write(Offset)
        End Sub

        'Offset
        Public Property Offset As UInt32

    End Class
End Namespace
