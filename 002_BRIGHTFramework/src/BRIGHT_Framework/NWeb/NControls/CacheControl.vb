Imports System.IO
Imports System.Web

Imports BRIGHT_Framework.NWeb.NControls.NGridview.NSerializer
Namespace BRIGHT_Framework.NWeb.NControls
    Public Class CacheControl
        ''' <summary>
        ''' Prefix shared by pStorage and pStorageKey, so both build the same cache key for a given
        ''' guid.
        ''' </summary>
        Private Const PREFIX As String = "BS_FW_CONTROL_"

#Region "Serialize"
        ''' <summary>
        ''' Hands a BinaryWriter over an in-memory stream to the object's own mWrite and returns the
        ''' bytes written. The byte layout is whatever mWrite produces, so mDeserialize only
        ''' round-trips if the matching mRead reads fields in the same order.
        ''' </summary>
        Public Shared Function mSerialize(ByVal iObject As Serializable) As Byte()
            Dim aByte As Byte() = Nothing

            Using aStream As New MemoryStream()
                Using aWriter As New BinaryWriter(aStream)
                    iObject.mWrite(aWriter)
                    aByte = aStream.ToArray
                End Using
            End Using

            Return aByte
        End Function

        ''' <summary>
        ''' A Nothing array returns Nothing. Otherwise GType needs a public parameterless
        ''' constructor for Activator.CreateInstance, and the fresh instance fills itself from the
        ''' bytes through its own mRead.
        ''' </summary>
        Public Shared Function mDeserialize(Of GType As Serializable)(ByVal iByte As Byte()) As GType
            Dim aResponse As GType = Nothing

            If iByte IsNot Nothing Then
                aResponse = CType(Activator.CreateInstance(GetType(GType)), GType)

                Using aStream As New MemoryStream(iByte)
                    Using aReader As New BinaryReader(aStream)
                        aResponse.mRead(aReader)
                    End Using
                End Using
            End If

            Return aResponse
        End Function
#End Region

#Region "Cache Control"
        ''' <summary>
        ''' Each value is an entry in a cached list named PREFIX plus the guid, with an underscore
        ''' before the property name. For example, guid "abc" and property "Sort" map to list
        ''' "BS_FW_CONTROL_abc", entry "_Sort".
        ''' </summary>
        Public Shared Property pStorage(ByVal iGuid As String, ByVal iProperty As String) As String
            Get
                Return NMemory.Storage.pCache.mListGet(Of String)(PREFIX + iGuid, "_" + iProperty)
            End Get
            Set(ByVal iValue As String)
                NMemory.Storage.pCache.mListSet(Of String)(PREFIX + iGuid, "_" + iProperty, iValue)
            End Set
        End Property

        ''' <summary>
        ''' Returns the same list key that pStorage uses, for callers that need the whole entry of
        ''' one control.
        ''' </summary>
        Public Shared ReadOnly Property pStorageKey(ByVal iGuid As String) As String
            Get
                Return PREFIX + iGuid
            End Get
        End Property
#End Region
    End Class
End Namespace
