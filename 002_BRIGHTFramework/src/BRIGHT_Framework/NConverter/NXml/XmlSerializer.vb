' Static helpers around System.Xml.Serialization.XmlSerializer; the path overloads only open a
' FileStream and delegate to the stream overloads.
Imports System.Xml.Serialization
Imports BRIGHT_Framework.NConverter
Imports System.IO

Namespace BRIGHT_Framework.NConverter.NXml
    Public Class XmlSerializer

#Region "Methods"

        'Deserialize
        Public Shared Function mLoad(Of GType)(ByVal iPath As String) As GType
            Dim vResult As GType = Nothing

            ' Opens read-only and requires the file to exist; the stream is closed even when
            ' deserialization throws.
            Using vFileStream As Stream = New FileStream(iPath, FileMode.Open, FileAccess.Read)
                vResult = mLoad(Of GType)(vFileStream)
            End Using

            Return vResult
        End Function

        Public Shared Function mLoad(Of GType)(ByVal iStream As Stream) As GType
            Dim vXmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(GType))
            Return CType(vXmlSerializer.Deserialize(iStream), GType)
        End Function

        'Serialize
        Public Shared Sub mSave(ByVal iObject As Object, ByVal iPath As String)
            ' FileMode.Create overwrites any existing file at iPath.
            Using vFileStream As New FileStream(iPath, FileMode.Create)
                mSave(iObject, vFileStream)
            End Using
        End Sub

        Public Shared Sub mSave(ByVal iObject As Object, ByVal iStream As Stream)
            ' The serializer is built from the runtime type of iObject rather than a declared
            ' type, so a Nothing argument fails at GetType.
            Dim vXmlSerializer As New System.Xml.Serialization.XmlSerializer(iObject.GetType)
            vXmlSerializer.Serialize(iStream, iObject)
        End Sub
#End Region

    End Class
End Namespace
