' Holds a set of color strings for the border, three background shades and four font states, each
' stored and returned unchanged. Each instance gets its own GUID string at construction. mGetJSON
' writes that identifier together with all color values to a Newtonsoft JsonTextWriter, either
' wrapped in its own JSON object or merged into one the caller has already opened.
Imports Newtonsoft.Json

Namespace BRIGHT_Framework.NControls.NGridview.NModels
Public Class Color
    Public Sub New()
        ' A fresh GUID per instance means two Color objects with identical values still serialize
        ' with different GeneralGuid values.
        _guid = System.Guid.NewGuid.ToString
    End Sub

#Region "Protected Friend Methods"
    '------------------------------------------------------------
    'PROTECTED FRIEND METHODS
    '------------------------------------------------------------
    Protected Friend Overridable Sub mGetJSON(ByVal iJson As JsonTextWriter, Optional ByVal iWithObject As Boolean = True)
        ' Writes the identifier and the eight color strings as JSON properties in a fixed order.
        ' Passing iWithObject False lets a caller that has already opened an object, such as an
        ' overriding class, merge these properties into it. The start and end tokens depend on the
        ' same flag, so the writer stays balanced for either value.
        If iWithObject Then iJson.WriteStartObject()
        iJson.WritePropertyName("GeneralGuid") : iJson.WriteValue(_guid)
        iJson.WritePropertyName("BorderColor") : iJson.WriteValue(_borderColor)
        iJson.WritePropertyName("BackgroundLight") : iJson.WriteValue(_backgroundLight)
        iJson.WritePropertyName("BackgroundNormal") : iJson.WriteValue(_backgroundNormal)
        iJson.WritePropertyName("BackgroundDark") : iJson.WriteValue(_backgroundDark)
        iJson.WritePropertyName("FontDefault") : iJson.WriteValue(_fontDefault)
        iJson.WritePropertyName("FontInsideTarget") : iJson.WriteValue(_fontInsideTarget)
        iJson.WritePropertyName("FontOutsideTarget") : iJson.WriteValue(_fontOutsideTarget)
        iJson.WritePropertyName("FontDeleted") : iJson.WriteValue(_fontDeleted)
        If iWithObject Then iJson.WriteEndObject()
    End Sub
#End Region

#Region "Public Properties"
    '------------------------------------------------------------
    'PUBLIC PROPERTIES
    '------------------------------------------------------------
    Public ReadOnly Property pGuid As String
        Get
            ' There is no setter, so the identifier assigned in the constructor lasts for the
            ' object's lifetime.
            Return _guid
        End Get
    End Property

    ''' <summary>
    ''' The color properties hold strings exactly as given, with no format check, and the serializer
    ''' writes them as stored.
    ''' </summary>
    Public Property pBorderColor() As String
        Set(ByVal value As String)
            _borderColor = value
        End Set
        Get
            Return _borderColor
        End Get
    End Property

    Public Property pBackgroundLight() As String
        Set(ByVal value As String)
            _backgroundLight = value
        End Set
        Get
            Return _backgroundLight
        End Get
    End Property

    Public Property pBackgroundNormal() As String
        Set(ByVal value As String)
            _backgroundNormal = value
        End Set
        Get
            Return _backgroundNormal
        End Get
    End Property

    Public Property pBackgroundDark() As String
        Set(ByVal value As String)
            _backgroundDark = value
        End Set
        Get
            Return _backgroundDark
        End Get
    End Property

    Public Property pFontDefault() As String
        Set(ByVal value As String)
            _fontDefault = value
        End Set
        Get
            Return _fontDefault
        End Get
    End Property

    Public Property pFontInsideTarget() As String
        Set(ByVal value As String)
            _fontInsideTarget = value
        End Set
        Get
            Return _fontInsideTarget
        End Get
    End Property

    Public Property pFontOutsideTarget() As String
        Set(ByVal value As String)
            _fontOutsideTarget = value
        End Set
        Get
            Return _fontOutsideTarget
        End Get
    End Property

    Public Property pFontDeleted() As String
        Set(ByVal value As String)
            _fontDeleted = value
        End Set
        Get
            Return _fontDeleted
        End Get
    End Property
#End Region

#Region "Attributes"
    '------------------------------------------------------------
    'ATTRIBUTES
    '------------------------------------------------------------
    Private _guid As String
    Private _borderColor As String
    Private _backgroundLight As String
    Private _backgroundNormal As String
    Private _backgroundDark As String
    Private _fontDefault As String
    Private _fontInsideTarget As String
    Private _fontOutsideTarget As String
    Private _fontDeleted As String
#End Region

End Class
End Namespace
