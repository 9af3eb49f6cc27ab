Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
  ''' <summary>
  ''' Groups ReferenceControl entries parsed from markup into the pTargetControls collection.
  ''' </summary>
  <NonVisualControl> _
  <TargetControlType(GetType(System.Web.UI.Control))> _
  <ParseChildren(True, "pTargetControls")> _
  <PersistChildren(False)> _
  Public Class ReferenceControlGroup
    Inherits Control

    Private _targetControlCollection As ControlCollection(Of ReferenceControl)

    Public Sub New()
      ' The collection wraps this control's own Controls, so each parsed entry becomes a child
      ' control.
      _targetControlCollection = New ControlCollection(Of ReferenceControl)(Me)
    End Sub

    ''' <summary>
    ''' The property is read-only; the page parser adds items to the returned collection.
    ''' </summary>
    <DefaultValue("")> _
    <IDReferenceProperty()> _
    <TypeConverterAttribute(GetType(ControlIDConverter))> _
    Public ReadOnly Property pTargetControls As ControlCollection(Of ReferenceControl)
      Get
        Return _targetControlCollection
      End Get
    End Property
  End Class
End Namespace
