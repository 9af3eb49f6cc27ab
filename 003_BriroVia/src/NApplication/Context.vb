' Gives each service operation its own key/value store by attaching a Context to the current WCF
' OperationContext as an extension. Current finds that extension or creates it on first access, so
' later calls within the same operation share one dictionary. Outside an operation, Current is
' Nothing, mGet returns Nothing and mSet does nothing.
Imports System.ServiceModel

Namespace NApplication
Public Class Context
    Implements IExtension(Of OperationContext)

    ''' <summary>
    ''' Returns Nothing both when there is no current context and when the key is absent.
    ''' </summary>
    Public Shared Function mGet(ByVal iKey As String) As Object
        Dim lValue As Object = Nothing
        If (Context.Current IsNot Nothing AndAlso Context.Current.pItems.ContainsKey(iKey)) Then
            lValue = Context.Current.pItems(iKey)
        End If
        Return lValue
    End Function

    ''' <summary>
    ''' A new key is added even with a Nothing value. An existing key is replaced when the value is
    ''' not Nothing and removed when it is.
    ''' </summary>
    Public Shared Sub mSet(ByVal iKey As String, ByVal iValue As Object)
        If (Context.Current IsNot Nothing) Then
            If (Not Context.Current.pItems.ContainsKey(iKey)) Then
                Context.Current.pItems.Add(iKey, iValue)
            ElseIf (iValue IsNot Nothing) Then
                Context.Current.pItems(iKey) = iValue
            Else
                Context.Current.pItems.Remove(iKey)
            End If
        End If
    End Sub

    Public Sub New()
    End Sub

#Region "IExtension"

    ''' <summary>
    ''' Attach and Detach are empty. The extension exists only to hold the dictionary for the
    ''' operation's lifetime.
    ''' </summary>
    Public Sub Attach(ByVal owner As OperationContext) Implements IExtension(Of OperationContext).Attach
    End Sub

    Public Sub Detach(ByVal owner As OperationContext) Implements IExtension(Of OperationContext).Detach
    End Sub

#End Region

#Region "Properties"

    Private Shared Function mGetCurrent() As Context
        Dim lContext As Context = Nothing
        ' Any exception during lookup or creation is swallowed and leaves Current as Nothing. mGet
        ' then returns Nothing and mSet does nothing.
        Try
            If (OperationContext.Current IsNot Nothing) Then
                lContext = OperationContext.Current.Extensions.Find(Of Context)()
                If (lContext Is Nothing) Then
                    lContext = New Context
                    OperationContext.Current.Extensions.Add(lContext)
                End If
            End If
        Catch ex As Exception
        End Try
        Return lContext
    End Function
    ''' <summary>
    ''' Every access repeats the lookup, so mSet can run it up to three times for one call.
    ''' </summary>
    Public Shared ReadOnly Property Current As Context
        Get
            Return mGetCurrent()
        End Get
    End Property

    ''' <summary>
    ''' Each Context instance owns its own dictionary, so values never cross from one operation
    ''' context to another.
    ''' </summary>
    Private _items As IDictionary(Of String, Object) = New Dictionary(Of String, Object)
    Public ReadOnly Property pItems As IDictionary(Of String, Object)
        Get
            Return _items
        End Get
    End Property

#End Region

End Class
End Namespace
