' Answers the agent's database request with the names of the ODBC data sources registered for the
' local machine. The names are read from the registry as plain strings, and the Response
' constructor wraps each one in a Database item.
Imports BriroVia.NData.NEnums
Imports BriroVia.NData.NModels
Imports BriroVia.NGeneral.NModels
Imports Microsoft.Win32

Namespace NActions.NAgentGetDatabases
    Public Class Handler
        Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

        Public Sub New(ByVal iIndex As Index)
            MyBase.New(iIndex, ERequestAction.AGENT_GETDATABASES, True)
        End Sub

        Protected Overloads Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
            Call mValidate(iRequest)

            Dim lDatabases As IList(Of String) = mGetDatabase()

            Return New NModels.Response(lDatabases)
        End Function

        Private Overloads Sub mValidate(ByVal iRequest As NModels.Request)
        End Sub

        Private Overloads Function mGetDatabase() As IList(Of String)
            Dim lList As New List(Of String)

            ' OpenSubKey returns Nothing when the key is absent, and the check below then yields
            ' an empty list instead of an error. Using closes the key after reading.
            Using lRegistryKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources")
                If (lRegistryKey IsNot Nothing) Then
                    ' Each value name under this key is one data source name; the values
                    ' themselves are not read.
                    For Each lItem As String In lRegistryKey.GetValueNames
                        lList.Add(lItem)
                    Next
                End If
            End Using

            Return lList
        End Function
    End Class
End Namespace
