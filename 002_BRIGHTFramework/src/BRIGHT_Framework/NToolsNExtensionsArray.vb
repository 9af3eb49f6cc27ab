' Returns the array grown by one slot that holds the item, or a new one-element array when the
' input is Nothing.
Namespace BRIGHT_Framework
    Public Module NToolsNExtensionsArray

#Region "Methods"

#Region "Add"

        Public Function Add(Of T)(ByRef iArray() As T, ByVal item As T) As T()

            Dim lArray As T() = iArray

            If iArray IsNot Nothing Then

                ReDim Preserve lArray(lArray.Length)

                lArray(lArray.Length - 1) = item

            End If

            ' In this case the new array is also written back through the ByRef argument.
            If iArray Is Nothing Then

                iArray = New T() {item}
                lArray = iArray

            End If

            Return lArray

        End Function

#End Region

#End Region

    End Module
End Namespace
