Imports NFramework = BRIGHT_Framework_Lib_Log

Namespace NCompatibility.NVersion02.NBasic.NAbout
Public Class Service
    Implements IService


#Region "Attributes"

    Private _index As Index

#End Region

#Region "Constructor"

    Public Sub New(
                  ByVal iIndex As Index
                  )

        Me._index = iIndex

    End Sub

#End Region

#Region "Methods"

    Public Function mGetVersion() As String Implements IService.mGetVersion

        Dim __return As String = Nothing

        Try

            Dim __request As New BriroVia.NActions.NAgentGetAbout.NModels.Request

            __return = Me._index.mAgentGetAbout(__request).pVersion

        Catch e As Exception

            NFramework.Log.mWrite(NFramework.NEnums.EState.Crashed, e)

        End Try

        Return __return

    End Function


#End Region
End Class

End Namespace
