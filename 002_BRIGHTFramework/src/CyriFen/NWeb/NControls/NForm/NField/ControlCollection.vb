Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField

  ''' <summary>
  ''' Collection for controls which reside inside a control (like a panel); fully typeable by introducing GTypes
  ''' </summary>
  <NonVisualControl> _
  <TargetControlType(GetType(Control))> _
  <ComponentModel.DefaultProperty("pTargetControlID")> _
  <ParseChildren(True)> _
  <PersistChildren(False)> _
  Public Class ControlCollection(Of GType As Control)
    Implements IList(Of GType)
    Implements ICollection(Of GType)
    Implements IEnumerable(Of GType)
    Implements IList
    Implements ICollection
    Implements IEnumerable

#Region "Constructor"

    ''' <summary>
    ''' Every member of this class works on the collection picked here, and the choice is fixed for
    ''' the object's lifetime. It starts as the owner's own Controls. When the owner is an
    ''' NBasic.Panel, it is swapped for that panel's pControls instead.
    ''' </summary>
    Public Sub New(ByVal iOwner As Control)
      _owner = iOwner
      _controls = _owner.Controls
      If TypeOf _owner Is NBasic.Panel Then
        _controls = CType(_owner, NBasic.Panel).pControls
      End If
    End Sub

#End Region

#Region "Methodes - IList(Of GType) Interface"

    Public Sub Add(ByVal iItem As GType) Implements System.Collections.Generic.ICollection(Of GType).Add
      mGetCollection.Add(iItem)
    End Sub

    ''' <summary>
    ''' The return value is computed as Count - 1 after the add, because ControlCollection.Add
    ''' always appends at the end. For example, with 3 children the new control lands at index 3.
    ''' The Object argument is converted to Control implicitly, so a non-Control value throws
    ''' InvalidCastException.
    ''' </summary>
    Public Function Add(ByVal iValue As Object) As Integer Implements IList.Add
      mGetCollection.Add(iValue)
      Return mGetCollection.Count - 1
    End Function

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of GType).Clear, IList.Clear
      mGetCollection.Clear()
    End Sub

    Public Sub CopyTo(iArray As Array, iIndex As Integer) Implements ICollection.CopyTo
      mGetCollection.CopyTo(iArray, iIndex)
    End Sub

    Public Sub CopyTo(iArray As GType(), iIndex As Integer) Implements ICollection(Of GType).CopyTo
      mGetCollection.CopyTo(iArray, iIndex)
    End Sub

    ''' <summary>
    ''' Both Insert overloads map onto ControlCollection.AddAt, so an index equal to Count appends.
    ''' </summary>
    Public Sub Insert(iIndex As Integer, iValue As Object) Implements IList.Insert
      mGetCollection.AddAt(iIndex, iValue)
    End Sub

    Public Sub Insert(iIndex As Integer, iItem As GType) Implements System.Collections.Generic.IList(Of GType).Insert
      mGetCollection.AddAt(iIndex, iItem)
    End Sub

    Public Sub Remove(iValue As Object) Implements IList.Remove
      mGetCollection.Remove(iValue)
    End Sub

    Public Sub RemoveAt(iIndex As Integer) Implements System.Collections.Generic.IList(Of GType).RemoveAt, IList.RemoveAt
      mGetCollection.RemoveAt(iIndex)
    End Sub

#End Region

#Region "Methodes - ICollection(Of GType) Interface"

    Public Function Contains(iValue As Object) As Boolean Implements IList.Contains
      Return mGetCollection.Contains(iValue)
    End Function

    Public Function Contains(iItem As GType) As Boolean Implements System.Collections.Generic.ICollection(Of GType).Contains
      Return mGetCollection.Contains(iItem)
    End Function

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of GType) Implements System.Collections.Generic.IEnumerable(Of GType).GetEnumerator
      ' Each child is cast to GType only while the sequence is being enumerated. A child of
      ' another Control type therefore throws InvalidCastException at that point, not when it was
      ' added.
      Return (From IItem In mGetCollection Select CType(IItem, GType)).GetEnumerator
    End Function

    Public Function IndexOf(ByVal iValue As Object) As Integer Implements IList.IndexOf
      Return mGetCollection.IndexOf(iValue)
    End Function

    Public Function IndexOf(ByVal iItem As GType) As Integer Implements System.Collections.Generic.IList(Of GType).IndexOf
      Return mGetCollection.IndexOf(iItem)
    End Function

    ''' <summary>
    ''' The index is looked up first so the method can report whether anything changed. An absent
    ''' item leaves the collection untouched and returns False.
    ''' </summary>
    Public Function Remove(iItem As GType) As Boolean Implements System.Collections.Generic.ICollection(Of GType).Remove
      Dim IBolReturn As Boolean = False
      Dim IIntIndex As Integer = mGetCollection.IndexOf(iItem)
      If (IIntIndex >= 0) Then
        mGetCollection.RemoveAt(IIntIndex)
        IBolReturn = True
      End If
      Return IBolReturn
    End Function

#End Region

#Region "Methodes - IEnumerable(Of GType) Interface"

    ''' <summary>
    ''' This is the single access point for the collection chosen in the constructor.
    ''' </summary>
    Private Function mGetCollection() As System.Web.UI.ControlCollection
      Return _controls
    End Function

    ''' <summary>
    ''' The non-generic enumerator yields the raw children uncast, so children of any type come
    ''' through.
    ''' </summary>
    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
      Return mGetCollection.GetEnumerator
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' The owner control passed to the constructor.
    ''' </summary>
    Private _owner As Control
    ''' <summary>
    ''' The live child collection of the owner or its panel. Changes made here show up directly in
    ''' the control tree.
    ''' </summary>
    Private _controls As System.Web.UI.ControlCollection

#End Region

#Region "Properties - ICollection(Of GType) Interface"

    Public ReadOnly Property Count As Integer Implements System.Collections.Generic.ICollection(Of GType).Count, ICollection.Count
      Get
        Return mGetCollection.Count
      End Get
    End Property

    Public ReadOnly Property IsFixedSize() As Boolean Implements IList.IsFixedSize
      Get
        Throw New NotImplementedException
      End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements System.Collections.Generic.ICollection(Of GType).IsReadOnly, IList.IsReadOnly
      Get
        Return mGetCollection.IsReadOnly
      End Get
    End Property

    Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
      Get
        Return mGetCollection.IsSynchronized
      End Get
    End Property

#End Region

#Region "Properties - IEnumerable(Of GType) Interface"

    ''' <summary>
    ''' The getter routes through Object so the generic cast to GType is allowed; a child of another
    ''' type throws InvalidCastException. The setter throws, so positions change only through
    ''' RemoveAt and Insert.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As GType Implements System.Collections.Generic.IList(Of GType).Item
      Get
        Return CType(CObj(mGetCollection(index)), GType)
      End Get
      Set(ByVal iValue As GType)
        Throw New NotImplementedException
      End Set
    End Property

    Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
      Get
        Return mGetCollection.SyncRoot
      End Get
    End Property

    ''' <summary>
    ''' This is the explicit IList.Item implementation. It returns the child uncast.
    ''' </summary>
    Private Property Item1(ByVal index As Integer) As Object Implements IList.Item
      Get
        Return mGetCollection(index)
      End Get
      Set(ByVal iValue As Object)
        Throw New NotImplementedException
      End Set
    End Property

#End Region

  End Class
End Namespace
