' Saves and restores a graph of Serializable objects as XML. Collection gathers every object
' reachable from its roots and keys each one by its hash code. WriteXml emits one element per
' object, carrying its assembly, type, Id and root flag, and writes links as Id references.
' ReadXml recreates each object with its default constructor, sets plain values at once and
' records links as Binding entries. Those bindings are resolved in a second pass, once every Id
' exists.
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace BRIGHT_Framework.NTools.NSerialization
''' <summary>
''' Holds one unresolved link read from XML: the object and property to set, and the Id text of the
''' target.
''' </summary>
Friend Class Binding
    Private _fromObject As Serializable
    Private _fromProperty As PropertyInfo
    Private _toObject As String

    Public Sub New(ByVal iFromObject As Serializable, ByVal iFromProperty As PropertyInfo, ByVal iToObject As String)
        _fromObject = iFromObject
        _fromProperty = iFromProperty
        _toObject = iToObject
    End Sub

    Public Property pFromObject As Serializable
        Get
            Return _fromObject
        End Get
        Set(value As Serializable)
            _fromObject = value
        End Set
    End Property

    Public Property pFromProperty As PropertyInfo
        Get
            Return _fromProperty
        End Get
        Set(value As PropertyInfo)
            _fromProperty = value
        End Set
    End Property

    Public Property pToObject As String
        Get
            Return _toObject
        End Get
        Set(value As String)
            _toObject = value
        End Set
    End Property
End Class

''' <summary>
''' An entry point for serialization.
''' </summary>
Public Class Collection
    Implements IXmlSerializable

    Private Enum ESerializationType
        NONE
        VALUE
        [OBJECT]
        ARRAY
    End Enum

    ''' <summary>
    ''' Root objects in order; after a read, these are the objects marked Root, in document order.
    ''' </summary>
    Private _root As IList(Of Serializable)
    ''' <summary>
    ''' Every known object by Id. The Id is the object's hash code when collecting and the parsed Id
    ''' attribute when reading.
    ''' </summary>
    Private _items As IDictionary(Of Integer, Serializable)

    Public Sub New()
        _root = New List(Of Serializable)
        _items = New Dictionary(Of Integer, Serializable)
    End Sub

    ''' <summary>
    ''' Each argument becomes a root and is walked for reachable objects.
    ''' </summary>
    Public Sub New(ParamArray iObjects As Serializable())
        _root = New List(Of Serializable)
        _items = New Dictionary(Of Integer, Serializable)

        For Each lObject In iObjects
            _root.Add(lObject)
            mAddObjects(lObject)
        Next
    End Sub

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Clears current contents first, so a Collection instance can be read into again.
    ''' </summary>
    Public Sub ReadXml(iReader As XmlReader) Implements IXmlSerializable.ReadXml
        _items.Clear()
        _root.Clear()

        Dim lBindings As IList(Of Binding) = New List(Of Binding)

        iReader.MoveToContent()
        iReader.ReadStartElement()

        ' One iteration per object element, followed by its Properties child.
        While iReader.IsStartElement()

            Dim lId As String = iReader.GetAttribute("Id")
            ' A missing type, or one not assignable to Serializable, raises XmlException before
            ' any instance is created.
            Dim lType As Type = Assembly.Load(iReader.GetAttribute("Assembly")).GetType(iReader.GetAttribute("Type"))
            ' Root holds "True" or "False" as written by WriteXml, which CBool converts back.
            Dim lIsRoot As Boolean = CBool(iReader.GetAttribute("Root"))
            If lType Is Nothing OrElse Not GetType(Serializable).IsAssignableFrom(lType) Then
                Throw New XmlException("The type " & iReader.GetAttribute("Type") & " is not a serializable type.")
            End If
            Dim lObject As Serializable = CType(Activator.CreateInstance(lType), Serializable)
            ' A repeated Id makes Dictionary.Add throw.
            _items.Add(CInt(lId), lObject)

            If lIsRoot Then
                _root.Add(lObject)
            End If

            iReader.ReadStartElement()
            ' An empty Properties element has no end tag, so its emptiness is noted before
            ' ReadStartElement consumes it. The property loop and the matching ReadEndElement are
            ' then skipped.
            Dim lPropertiesEmpty As Boolean = iReader.MoveToContent() = XmlNodeType.Element AndAlso iReader.IsEmptyElement
            iReader.ReadStartElement()
            While Not lPropertiesEmpty AndAlso iReader.IsStartElement()
                ' Property elements are matched to properties by element name.
                Dim lPropertyInfo As PropertyInfo = lType.GetProperty(iReader.Name)
                Dim lSerializationType As ESerializationType = mGetSerializationType(lPropertyInfo)
                Select Case lSerializationType
                    Case ESerializationType.VALUE
                        lPropertyInfo.SetValue(lObject, iReader.ReadElementString(lPropertyInfo.Name), Nothing)
                    Case ESerializationType.OBJECT
                        ' The reference element is empty, so ReadStartElement consumes it whole.
                        ' Its target is set later, in the binding pass.
                        lBindings.Add(New Binding(lObject, lPropertyInfo, iReader.GetAttribute("Id")))
                        iReader.ReadStartElement()
                    Case ESerializationType.ARRAY
                        ' Each child of a non-empty list element yields one binding, so items are
                        ' added back in the order they were written.
                        Dim lListEmpty As Boolean = iReader.IsEmptyElement
                        iReader.ReadStartElement()
                        While Not lListEmpty AndAlso iReader.IsStartElement()
                            lBindings.Add(New Binding(lObject, lPropertyInfo, iReader.GetAttribute("Id")))
                            iReader.ReadStartElement()
                        End While
                        If Not lListEmpty Then iReader.ReadEndElement()
                End Select
            End While
            If Not lPropertiesEmpty Then iReader.ReadEndElement()
            iReader.ReadEndElement()
        End While
        ' All objects now exist, so forward references resolve. An Id with no matching object
        ' makes the dictionary lookup throw KeyNotFoundException.
        For Each lBinding In lBindings
            Dim lSerializationType As ESerializationType = mGetSerializationType(lBinding.pFromProperty)
            Select Case lSerializationType
                Case ESerializationType.OBJECT
                    lBinding.pFromProperty.SetValue(lBinding.pFromObject, _items(CInt(lBinding.pToObject)), Nothing)
                Case ESerializationType.ARRAY
                    ' A list property left Nothing by the constructor is created from its declared
                    ' type. That type must therefore be an IList with a parameterless constructor.
                    Dim lCollection As IList = CType(lBinding.pFromProperty.GetValue(lBinding.pFromObject, Nothing), IList)
                    If lCollection Is Nothing Then
                        lCollection = CType(Activator.CreateInstance(lBinding.pFromProperty.PropertyType), IList)
                        lBinding.pFromProperty.SetValue(lBinding.pFromObject, lCollection, Nothing)
                    End If
                    lCollection.Add(_items(CInt(lBinding.pToObject)))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes every collected object, not only the roots; the Root attribute lets ReadXml rebuild
    ''' the root list.
    ''' </summary>
    Public Sub WriteXml(iWriter As XmlWriter) Implements IXmlSerializable.WriteXml
        For Each lPair In _items
            Dim lId As Integer = lPair.Key
            Dim lObject As Serializable = lPair.Value

            iWriter.WriteStartElement(lObject.GetType().Name)
            iWriter.WriteAttributeString("Id", CType(lId, String))
            iWriter.WriteAttributeString("Assembly", lObject.GetType().Assembly.FullName)
            iWriter.WriteAttributeString("Type", lObject.GetType().FullName)
            iWriter.WriteAttributeString("Root", CType(_root.Contains(lObject), String))
            iWriter.WriteStartElement("Properties")
            For Each lPropertyInfo In lObject.GetType().GetProperties()
                Dim lPropertyValue As Object = lPropertyInfo.GetValue(lObject, Nothing)
                Dim lSerializationType As ESerializationType = mGetSerializationType(lPropertyInfo)
                Select Case lSerializationType
                    Case ESerializationType.VALUE
                        iWriter.WriteElementString(lPropertyInfo.Name, CType(lPropertyInfo.GetValue(lObject, Nothing), String))
                    Case ESerializationType.OBJECT
                        Dim lLink As Serializable = CType(lPropertyInfo.GetValue(lObject, Nothing), Serializable)
                        ' A Nothing link writes no element, so after a read the property keeps its
                        ' constructed value.
                        If lLink IsNot Nothing Then
                            iWriter.WriteStartElement(lPropertyInfo.Name)
                            ' The link is written as the target's hash code, which matches the key
                            ' mAddObjects gave it.
                            iWriter.WriteAttributeString("Id", CType(lLink.GetHashCode(), String))
                            iWriter.WriteEndElement()
                        End If
                    Case ESerializationType.ARRAY
                        ' The container is written even when the list is Nothing. Each item
                        ' becomes a child element named like the property and holding the item's
                        ' Id.
                        iWriter.WriteStartElement(lPropertyInfo.Name)

                        If lPropertyValue IsNot Nothing Then
                            For Each lObjectItem In CType(lPropertyValue, IEnumerable)
                                iWriter.WriteStartElement(lPropertyInfo.Name)
                                iWriter.WriteAttributeString("Id", CType(CType(lObjectItem, Serializable).GetHashCode(), String))
                                iWriter.WriteEndElement()
                            Next
                        End If
                        iWriter.WriteEndElement()
                End Select
            Next
            ' The first call closes Properties, the second closes the object element.
            iWriter.WriteEndElement()
            iWriter.WriteEndElement()
        Next
    End Sub

    ''' <summary>
    ''' Depth-first walk. An object whose hash code is already a key is skipped along with its
    ''' links, so shared or cyclic references are stored once.
    ''' </summary>
    Private Sub mAddObjects(iObject As Serializable)
        If Not _items.ContainsKey(iObject.GetHashCode()) Then
            Dim lId As Integer = iObject.GetHashCode()
            _items.Add(lId, iObject)

            For Each lObject In iObject.mGetObjects()
                mAddObjects(lObject)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Defaults to VALUE. It becomes OBJECT when the property type's direct base is Serializable,
    ''' and ARRAY when the direct base of its first generic argument is Serializable; the ARRAY
    ''' check runs last, so it wins. A class two levels below Serializable is classed as VALUE.
    ''' </summary>
    Private Function mGetSerializationType(iPropertyInfo As PropertyInfo) As ESerializationType
        Dim lSerializationType As ESerializationType = ESerializationType.VALUE
        If iPropertyInfo.PropertyType.BaseType Is GetType(Serializable) Then
            lSerializationType = ESerializationType.OBJECT
        End If

        If iPropertyInfo.PropertyType.GetGenericArguments().Length > 0 Then
            If iPropertyInfo.PropertyType.GetGenericArguments().FirstOrDefault().BaseType Is GetType(Serializable) Then
                lSerializationType = ESerializationType.ARRAY
            End If
        End If
        Return lSerializationType
    End Function

    ''' <summary>
    ''' Exposes only the root list.
    ''' </summary>
    Public ReadOnly Property pItems As IList(Of Serializable)
        Get
            Return _root
        End Get
    End Property
End Class

''' <summary>
''' Saves one object graph to a file and loads it back, with the given object as the single root.
''' </summary>
Public Class Serializer(Of GObject As Serializable)
    Sub mSave(iPath As String, iObject As GObject)
        Dim lCollect As Collection = New Collection(CType(iObject, Serializable))
        Using lStreamWriter As StreamWriter = New StreamWriter(iPath)
            Dim lXmlSerializer As XmlSerializer = New XmlSerializer(GetType(Collection))
            lXmlSerializer.Serialize(lStreamWriter, lCollect)
            lStreamWriter.Close()
        End Using
    End Sub

    Function mLoad(iPath As String) As GObject
        Dim lCollect As Collection
        Using lStreamReader As StreamReader = New StreamReader(iPath)
            Dim lXmlSerializer As XmlSerializer = New XmlSerializer(GetType(Collection))
            lCollect = CType(lXmlSerializer.Deserialize(lStreamReader), Collection)
            lStreamReader.Close()
        End Using
        ' The first root read back, or Nothing when the file has no root objects.
        Return CType(lCollect.pItems.FirstOrDefault(), GObject)
    End Function
End Class

Public Class Serializable

    ''' <summary>
    ''' Returns this object's direct links: each non-Nothing value of a property whose type derives
    ''' directly from Serializable, and each item of a collection whose first generic argument does.
    ''' </summary>
    Protected Friend Function mGetObjects() As IList(Of Serializable)
        Dim lLinks As IList(Of Serializable) = New List(Of Serializable)
        For Each lPropertyInfo In Me.GetType().GetProperties()
            Dim lPropertyValue As Object = lPropertyInfo.GetValue(Me, Nothing)
            If lPropertyValue IsNot Nothing Then
                If lPropertyInfo.PropertyType.BaseType Is GetType(Serializable) Then
                    lLinks.Add(CType(lPropertyValue, Serializable))
                End If
                If lPropertyInfo.PropertyType.GetGenericArguments().Length > 0 Then
                    If lPropertyInfo.PropertyType.GetGenericArguments().FirstOrDefault().BaseType Is GetType(Serializable) Then
                        For Each lObject In CType(lPropertyValue, IEnumerable)
                            lLinks.Add(CType(lObject, Serializable))
                        Next
                    End If
                End If
            End If
        Next
        Return lLinks
    End Function
End Class
End Namespace
