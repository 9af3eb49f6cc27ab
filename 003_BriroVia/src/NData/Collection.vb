' Base for lists of models kept in memory and mirrored to one XML file per model type under a Data
' folder. Construction loads the file through mImport, and derived collections call mExport after
' changing pItems. Both run under a lock on the instance, which derived classes also take. Monitor
' locks are re-entrant, so a derived method may call mExport while holding the lock.
Imports BRIGHT_Framework.BS_Tools
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace NData
    Public MustInherit Class Collection(Of GModel)

#Region "Properties"
        Private _items As List(Of GModel)

        Protected Friend ReadOnly Property pItems() As List(Of GModel)
            Get
                Return _items
            End Get
        End Property
#End Region

#Region "New"
        Sub New()
            _items = New List(Of GModel)
            ' Runs before any derived constructor body, so subclasses see the file's contents at
            ' creation; when there is no file yet, the empty list is written out.
            mImport()
        End Sub
#End Region

#Region "Methods"
        Protected Friend Function mImport() As Boolean
            Dim rValue As Boolean = False

            SyncLock Me
                Try

                    Dim tPath As String = mGetPath
                    Dim tFileInfo As New IO.FileInfo(tPath)

                    ' Snapshot taken before loading; it is what gets written if the file is
                    ' missing or unreadable.
                    Dim In_Sync As IList(Of GModel) = _items.ToList
                    Dim In_XmlSerializer As New Xml.Serialization.XmlSerializer(GetType(List(Of GModel)))

                    If tFileInfo.Exists Then
                        'To Avoid read or write errors
                        Try
                            '... Import data   
                            Using Stream As New IO.StreamReader(tPath)
                                _items = CType(In_XmlSerializer.Deserialize(Stream), List(Of GModel))
                            End Using

                            rValue = True
                        Catch ex As Exception
                            ' An unreadable file is renamed to a timestamped backup and _items
                            ' keeps its earlier content, so the code below rewrites the main file
                            ' from the snapshot.
                            tFileInfo.MoveTo(mGetPath(True))

                            ' MoveTo repoints the FileInfo at the backup, so a new one is needed
                            ' for the main path to read as missing below.
                            tFileInfo = New IO.FileInfo(tPath)
                            Log.mWrite(EState.Failed, ex)
                        End Try
                    End If

                    If Not tFileInfo.Exists Then
                        'Keep current settings and persist them
                        Using Stream As New IO.StreamWriter(tPath)
                            In_XmlSerializer.Serialize(Stream, In_Sync)
                        End Using
                    End If
                Catch ex As Exception
                    Log.mWrite(EState.Failed, ex)
                    Console.WriteLine("Failed exporting type '" & GetType(GModel).FullName & "'.")
                End Try
            End SyncLock

            Return rValue
        End Function

        Protected Friend Function mExport() As Boolean
            Dim rValue As Boolean = False

            SyncLock Me
                Try

                    Dim tPath As String = mGetPath()
                    Dim tFileInfo As New IO.FileInfo(tPath)

                    Dim In_Sync As IList(Of GModel) = _items.ToList
                    Dim In_XmlSerializer As New Xml.Serialization.XmlSerializer(GetType(List(Of GModel)))
                    ' The temp file takes the backup name plus .tmp, e.g.
                    ' Client-yyyyMMdd-HHmmss.xml.tmp, so the live file is untouched until the
                    ' round trip succeeds.
                    Dim In_TmpPath As String = mGetPath(True) & ".tmp"

                    Using Stream As New IO.StreamWriter(In_TmpPath)
                        In_XmlSerializer.Serialize(Stream, In_Sync)
                    End Using

                    Using Stream As New IO.StreamReader(In_TmpPath)
                        Dim tList As List(Of GModel) = CType(In_XmlSerializer.Deserialize(Stream), List(Of GModel))
                        ' Reading the temp file back and comparing item counts checks the write; a
                        ' mismatch throws, is logged, and leaves the live file as it was.
                        If Not tList.Count = In_Sync.Count Then
                            Throw New Exception("Failed")
                        End If
                    End Using

                    If tFileInfo.Exists Then
                        tFileInfo.Delete()
                    End If

                    IO.File.Move(In_TmpPath, tFileInfo.FullName)
                    rValue = True
                Catch ex As Exception
                    Log.mWrite(EState.Failed, ex)
                End Try
            End SyncLock

            Return rValue
        End Function

        Private Function mGetPath(Optional iBackup As Boolean = False) As String
            Dim rValue As String

            rValue = BS_System.Application.pCurrentFolder

            rValue &= "Data\"

            If Not IO.Directory.Exists(rValue) Then
                IO.Directory.CreateDirectory(rValue)
            End If

            rValue &= GetType(GModel).Name
            rValue &= If(iBackup, "-" & String.Format("{0:yyyyMMdd-HHmmss}", DateTime.Now), "")
            rValue &= ".xml"

            Return rValue
        End Function
#End Region

    End Class
End Namespace
