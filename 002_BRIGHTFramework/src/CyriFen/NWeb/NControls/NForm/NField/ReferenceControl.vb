Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
  ''' <summary>
  ''' A non-visual control that names another control by ID in pTargetControlID and resolves it
  ''' through pTargetControl.
  ''' </summary>
  <NonVisualControl> _
  <TargetControlType(GetType(System.Web.UI.Control))> _
  <DefaultProperty("pTargetControlID")> _
  <ParseChildren(True)> _
  <PersistChildren(False)> _
  Public Class ReferenceControl
    Inherits Control

    Private _targetControlID As String

    Public Sub New()
      _targetControlID = Nothing
    End Sub

    <DefaultValue("")> _
    <IDReferenceProperty()> _
    <TypeConverterAttribute(GetType(ControlIDConverter))> _
    Public Property pTargetControlID() As String
      Get
        ' Never returns Nothing; an unset ID reads as an empty string.
        If _targetControlID Is Nothing Then
          Return String.Empty
        End If
        Return _targetControlID
      End Get
      Set(value As String)
        _targetControlID = value
      End Set
    End Property

    ''' <summary>
    ''' FindControl searches this control's naming container. The result is Nothing when the ID is
    ''' unset or no match is found.
    ''' </summary>
    Public ReadOnly Property pTargetControl As Control
      Get
        If _targetControlID Is Nothing Then
          Return Nothing
        End If
        Return FindControl(_targetControlID)
      End Get
    End Property
  End Class
End Namespace
