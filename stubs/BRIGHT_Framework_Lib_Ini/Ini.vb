' Stand-in for the maker's INI file library (BRIGHT_Framework_Lib_Ini), which can't be had:
' reads and writes "[section]" and "key=value" lines of a real INI file.
Imports System.IO

Public Class Ini

    Private Shared ReadOnly _lock As New Object

    Public Shared Function mGet(ByVal iPath As String, ByVal iSection As String, ByVal iKey As String, ByVal iDefault As String) As String
        SyncLock _lock
            If Not File.Exists(iPath) Then Return iDefault
            Dim lSection As String = Nothing
            For Each lLine As String In File.ReadAllLines(iPath)
                Dim lText As String = lLine.Trim()
                If lText.StartsWith("[") AndAlso lText.EndsWith("]") Then
                    lSection = lText.Substring(1, lText.Length - 2).Trim()
                ElseIf String.Equals(lSection, iSection, StringComparison.OrdinalIgnoreCase) AndAlso lText.Contains("=") Then
                    Dim lIndex As Integer = lText.IndexOf("="c)
                    If String.Equals(lText.Substring(0, lIndex).Trim(), iKey, StringComparison.OrdinalIgnoreCase) Then Return lText.Substring(lIndex + 1).Trim()
                End If
            Next
            Return iDefault
        End SyncLock
    End Function

    Public Shared Sub mSet(ByVal iPath As String, ByVal iSection As String, ByVal iKey As String, ByVal iValue As String)
        SyncLock _lock
            Dim lLines As New List(Of String)
            If File.Exists(iPath) Then lLines.AddRange(File.ReadAllLines(iPath))
            Dim lSection As String = Nothing
            Dim lSectionEnd As Integer = -1
            For lIndex As Integer = 0 To lLines.Count - 1
                Dim lText As String = lLines(lIndex).Trim()
                If lText.StartsWith("[") AndAlso lText.EndsWith("]") Then
                    lSection = lText.Substring(1, lText.Length - 2).Trim()
                    If String.Equals(lSection, iSection, StringComparison.OrdinalIgnoreCase) Then lSectionEnd = lIndex + 1
                ElseIf String.Equals(lSection, iSection, StringComparison.OrdinalIgnoreCase) Then
                    If lText.Contains("=") AndAlso String.Equals(lText.Substring(0, lText.IndexOf("="c)).Trim(), iKey, StringComparison.OrdinalIgnoreCase) Then
                        lLines(lIndex) = iKey & "=" & iValue
                        File.WriteAllLines(iPath, lLines)
                        Return
                    End If
                    If lText.Length > 0 Then lSectionEnd = lIndex + 1
                End If
            Next
            If lSectionEnd < 0 Then
                lLines.Add("[" & iSection & "]")
                lSectionEnd = lLines.Count
            End If
            lLines.Insert(lSectionEnd, iKey & "=" & iValue)
            File.WriteAllLines(iPath, lLines)
        End SyncLock
    End Sub

End Class
