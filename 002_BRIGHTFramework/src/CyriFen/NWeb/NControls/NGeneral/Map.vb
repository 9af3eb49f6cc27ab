' Renders a map container as a Panel server control. On init it registers the map client script
' and adds an inner div. At prerender it first geocodes the configured address into coordinates
' through the Google Geocoding JSON service, and then writes the coordinates, marker name, flags
' and maps key as bs-settings attributes for that script. The geocoding step must run before the
' attribute step so that any coordinates it finds reach the page. When the address has neither
' street name nor zip code, the coordinates set through pLat and pLng are used as they are.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Newtonsoft.Json
Imports System.Net
Imports BRIGHT_Framework_Lib_Log

Namespace BRIGHT_Framework.NWeb.NControls.NGeneral
  <ToolboxData("<{0}:Map runat=""server""/>")>
  Public Class Map
    Inherits Panel
#Region " Fields "
    ''' <summary>
    ''' The maps key is written into the page as an attribute for the client script, while the
    ''' geocode key below only goes into the server-side request URL.
    ''' </summary>
    Private Const GOOGLE_MAPS_API_KEY As String = "YOUR_GOOGLE_MAPS_API_KEY"
    Private Const GOOGLE_GEOCODE_API_KEY As String = "YOUR_GOOGLE_GEOCODE_API_KEY"

    ''' <summary>
    ''' Stays at 0,0 unless it is set through pLat and pLng or filled in by geocoding.
    ''' </summary>
    Private _latlng As SLatLng
    Private _address As SAddress
    Private _literal As LiteralControl
    ''' <summary>
    ''' Created when the field is initialised, so it already exists when mInitRoot adds it to the
    ''' control tree.
    ''' </summary>
    Private _divMap As HtmlControls.HtmlGenericControl = New HtmlControls.HtmlGenericControl("div")
    Private _markername As String
    ''' <summary>
    ''' Only ever set to True, when geocoding fails or finds no result.
    ''' </summary>
    Private _locationNotFoundYN As Boolean
    Private _fullHeightYN As Boolean
#End Region

    Public Sub New()
      MyBase.New()
      _latlng = Nothing
      _address = Nothing
    End Sub

#Region " Root methods "
    Protected Overrides Sub OnInit(ByVal e As EventArgs)
      MyBase.OnInit(e)
      mInitRoot()
    End Sub

    ''' <summary>
    ''' Geocoding runs first so its coordinates are what mUpdateAttributes writes out.
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
      mUpdateLatLng()
      mUpdateAttributes()
      MyBase.OnPreRender(e)
    End Sub

    Private Sub mInitRoot()
      'Add javascript
      pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Map.js", False)


      ' A control with ID "map1" gets an inner div with ID "map1-map".
      _divMap.ID = Me.ID & "-map"
      Me.Controls.Add(_divMap)
    End Sub

    Private Sub mUpdateAttributes()
      ' A fixed culture keeps the decimal point, so 52.37 is written as "52.37" and never "52,37"
      ' under a comma-decimal culture.
      Dim liCultureEN As CultureInfo = CultureInfo.CreateSpecificCulture("en-GB")
      Me.Attributes.Add("bs-class", "Map")
      Me.Attributes.Add("bs-settings-lat", _latlng.Lat.ToString(liCultureEN))
      Me.Attributes.Add("bs-settings-lng", _latlng.Lng.ToString(liCultureEN))
      Me.Attributes.Add("bs-settings-not-found", If(_locationNotFoundYN, "true", "false"))
      Me.Attributes.Add("bs-settings-marker-name", _markername)
      ' Eight hex characters taken from a new GUID on every render, so two maps on one page get
      ' different ids.
      Me.Attributes.Add("bs-settings-unique-map-id", Guid.NewGuid().ToString("n").Substring(0, 8))
      Me.Attributes.Add("bs-settings-google-api-key", Map.GOOGLE_MAPS_API_KEY)
      Me.Attributes.Add("bs-settings-full-height", If(_fullHeightYN, "true", "false"))

      ' The client script finds the inner div through its master's ClientID and the "map" role.
      _divMap.Attributes.Add("bs-master", Me.ClientID)
      _divMap.Attributes.Add("bs-id", "map")
      'Zodat map volledig scherm wordt.
      _divMap.Style.Add("width", "100%")
      _divMap.Style.Add("height", "100%")
    End Sub

    Private Sub mUpdateLatLng()
      Try
        'Je kunt word adres opgeven of latlng, adres overschrijft latlng
        'Niet dus word latlng bepaalt!
        If _address.StreetName Is Nothing AndAlso _address.ZipCode Is Nothing Then Return

        ' Escaping keeps the spaces and commas of the composed address intact inside the query
        ' string.
        Dim lcUrl As String = String.Format("https://maps.google.com/maps/api/geocode/json?address={0}&key={1}", Uri.EscapeDataString(mGetAddress()), Map.GOOGLE_GEOCODE_API_KEY)
        ' The download is synchronous, so the page render waits for the geocoding reply.
        Dim lcResponse As GoogleGeoCodeResponse = JsonConvert.DeserializeObject(Of GoogleGeoCodeResponse)(New WebClient().DownloadString(lcUrl))
        If lcResponse IsNot Nothing AndAlso lcResponse.status = "OK" AndAlso lcResponse.results.FirstOrDefault IsNot Nothing Then
          Dim lcResult As results = lcResponse.results.FirstOrDefault
          Dim ldLat, ldLng As Decimal
          Dim liCultureEN As CultureInfo = CultureInfo.CreateSpecificCulture("en-GB")
          ' A value that fails to parse leaves 0 in ldLat or ldLng, and that 0 is still assigned.
          Decimal.TryParse(lcResult.geometry.location.lat, NumberStyles.Any, liCultureEN, ldLat)
          Decimal.TryParse(lcResult.geometry.location.lng, NumberStyles.Any, liCultureEN, ldLng)
          pLat = ldLat
          pLng = ldLng
        End If
        ' A missing reply, any status other than "OK" or an empty result list all raise the
        ' not-found flag for the client.
        If lcResponse Is Nothing OrElse lcResponse.status <> "OK" OrElse lcResponse.results.FirstOrDefault Is Nothing Then
          _locationNotFoundYN = True
        End If
      Catch ex As Exception
        ' Network or JSON errors are logged and the page still renders, showing not found with the
        ' existing coordinates.
        _locationNotFoundYN = True
        Log.mWrite(NEnums.EState.failed, New Exception("Unable to load location 'google geocode'", ex))
      End Try
    End Sub
#End Region

    Private Function mGetAddress() As String
      ' For example, "Main 1, 1234AB, Town, Country"; fields that are Nothing leave empty slots
      ' between the commas.
      Return String.Format("{0} {1}, {2}, {3}, {4}", _address.StreetName, _address.StreetNumber, _address.ZipCode, _address.City, _address.Country)
    End Function

#Region " Classes "
    ''' <summary>
    ''' Property names match the lowercase JSON keys of the geocode reply so that Json.NET can bind
    ''' them by name.
    ''' </summary>
    Public Class GoogleGeoCodeResponse
      Public Property status As String
      Public Property results As results()
    End Class
    
    Public Class results
      Public Property formatted_address As String
      Public Property geometry As geometry
      Public Property types As String()
      Public Property address_components As address_component()
    End Class

    Public Class geometry
      Public Property location_type As String
      Public Property location As location
    End Class

    Public Class location
      Public Property lat As String
      Public Property lng As String
    End Class

    Public Class address_component
      Public Property long_name As String
      Public Property short_name As String
      Public Property types As String()
    End Class
#End Region

#Region " Structures "
    Public Structure SLatLng
      Public Lat As Decimal
      Public Lng As Decimal
    End Structure

    Public Structure SAddress
      Public AvailableYN As Boolean
      Public Name As String
      Public Country As String
      Public City As String
      Public StreetName As String
      Public StreetNumber As String
      Public ZipCode As String
    End Structure
#End Region

#Region " Properties "
    Public Property pLat As Decimal
      Get
        Return _latlng.Lat
      End Get
      Set(value As Decimal)
        _latlng.Lat = value
      End Set
    End Property

    Public Property pLng As Decimal
      Get
        Return _latlng.Lng
      End Get
      Set(value As Decimal)
        _latlng.Lng = value
      End Set
    End Property

    Public Property pMarkerName As String
      Get
        Return _markername
      End Get
      Set(value As String)
        _markername = value
      End Set
    End Property

    ''' <summary>
    ''' SAddress is a structure, so the getter returns a copy; changing a field on that copy leaves
    ''' the control unchanged, and the whole value must be assigned back.
    ''' </summary>
    Public Property pAddress As SAddress
      Get
        Return _address
      End Get
      Set(value As SAddress)
        _address = value
      End Set
    End Property

    Public Property pFullHeightYN As Boolean
      Get

        Return _fullHeightYN
      End Get
      Set(value As Boolean)

        _fullHeightYN = value
      End Set
    End Property
#End Region

#Region " Shortcuts "
    ''' <summary>
    ''' The hosting page must be an NPage.Page, otherwise the cast throws when mInitRoot registers
    ''' the script.
    ''' </summary>
    Protected Friend ReadOnly Property pPage As NPage.Page
      Get
        Return CType(Me.Page, NPage.Page)
      End Get
    End Property
#End Region
  End Class
End Namespace
