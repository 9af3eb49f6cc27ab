''' <summary>
''' Holds one data collection per entity type, reached by the handlers through
''' NApplication.Memory.pCollections. Each collection is created together with this instance, so a
''' getter returns an instance until a setter replaces it.
''' </summary>
Public Class Collections
    ''' <summary>
    ''' Does no work of its own. All nine collections come from the field initializers below, which
    ''' run as part of construction before this body.
    ''' </summary>
    Public Sub New()
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Friend Sub mExport()
        ' Each collection exports itself in this fixed order. Nothing here catches errors, so an
        ' exception from one export stops the collections listed after it from being exported.
        _client.mExport()
        _printDevice.mExport()
        _printJob.mExport()
        _printTemplate.mExport()
        _request.mExport()
        _session.mExport()
        _settings.mExport()
        _weighDevice.mExport()
        _weighMeasurement.mExport()
    End Sub

    ''' <summary>
    ''' A setter swaps out the whole collection. mExport reads the fields, so it exports the
    ''' replacement from then on.
    ''' </summary>
    Private _client As New NData.NCollections.Client
    ''' <summary>
    ''' A setter given Nothing is accepted. The next mExport would then throw NullReferenceException
    ''' here at _client, and no other collection would be exported.
    ''' </summary>
    Public Property pClient As NData.NCollections.Client
        Get
            Return _client
        End Get
        Set(value As NData.NCollections.Client)
            _client = value
        End Set
    End Property

    Private _printDevice As New NData.NCollections.PrintDevice
    ''' <summary>
    ''' Works the same way as pClient. The getter returns the field itself, which is the same
    ''' instance mExport reaches, until pPrintDevice is set again.
    ''' </summary>
    Public Property pPrintDevice As NData.NCollections.PrintDevice
        Get
            Return _printDevice
        End Get
        Set(value As NData.NCollections.PrintDevice)
            _printDevice = value
        End Set
    End Property

    Private _printJob As New NData.NCollections.PrintJob
    Public Property pPrintJob As NData.NCollections.PrintJob
        Get
            Return _printJob
        End Get
        Set(value As NData.NCollections.PrintJob)
            _printJob = value
        End Set
    End Property

    Private _printTemplate As New NData.NCollections.PrintTemplate
    ''' <summary>
    ''' A replacement assigned here is exported by the next mExport call. Earlier content stays only
    ''' in the old instance.
    ''' </summary>
    Public Property pPrintTemplate As NData.NCollections.PrintTemplate
        Get
            Return _printTemplate
        End Get
        Set(value As NData.NCollections.PrintTemplate)
            _printTemplate = value
        End Set
    End Property

    Private _request As New NData.NCollections.Request
    Public Property pRequest As NData.NCollections.Request
        Get
            Return _request
        End Get
        Set(value As NData.NCollections.Request)
            _request = value
        End Set
    End Property

    Private _session As New NData.NCollections.Session
    ''' <summary>
    ''' Has the same Nothing rule as pClient. A Nothing session field makes mExport fail after the
    ''' request collection has already been exported.
    ''' </summary>
    Public Property pSession As NData.NCollections.Session
        Get
            Return _session
        End Get
        Set(value As NData.NCollections.Session)
            _session = value
        End Set
    End Property

    Private _settings As New NData.NCollections.Settings
    Public Property pSettings As NData.NCollections.Settings
        Get
            Return _settings
        End Get
        Set(value As NData.NCollections.Settings)
            _settings = value
        End Set
    End Property

    Private _weighDevice As New NData.NCollections.WeighDevice
    Public Property pWeighDevice As NData.NCollections.WeighDevice
        Get
            Return _weighDevice
        End Get
        Set(value As NData.NCollections.WeighDevice)
            _weighDevice = value
        End Set
    End Property

    Private _weighMeasurement As New NData.NCollections.WeighMeasurement
    ''' <summary>
    ''' This is the last field mExport reaches. A failure here happens after every other collection
    ''' has been exported.
    ''' </summary>
    Public Property pWeighMeasurement As NData.NCollections.WeighMeasurement
        Get
            Return _weighMeasurement
        End Get
        Set(value As NData.NCollections.WeighMeasurement)
            _weighMeasurement = value
        End Set
    End Property

End Class
