' Turns a stored weigh measurement into a response whose state and weights depend on the
' measurement's age. No measurement, or one 30 seconds old or more, gives FAILED. Weights are only
' passed on while the reading is at most 400 ms old.
Imports System.Runtime.Serialization

Namespace NActions.NWeighMeasurement.NModels
<DataContract(Name:="WeighMeasurement_Response")>
Public Class Response
    Inherits NGeneral.NModels.Response
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(iWeighMeasure As NData.NModels.WeighMeasurement)
        ' With no measurement the state is FAILED and every measurement field stays Nothing.
        MyBase.New(If(iWeighMeasure Is Nothing, NGeneral.NEnums.EResponseState.FAILED, NGeneral.NEnums.EResponseState.OK))
        If (iWeighMeasure IsNot Nothing) Then
            ' The age is an absolute difference in milliseconds, so a timestamp ahead of the clock
            ' ages the same way as one behind it.
            Dim lAge As Long = CLng(Math.Abs((iWeighMeasure.pDateTime - Date.Now).TotalMilliseconds))
            ' For example, an age of 250 gives OK with the real weights, 5000 gives OK with zero
            ' weights, and 30000 or more gives FAILED with zero weights.
            If (lAge >= 30000) Then MyBase.pState = NGeneral.NEnums.EResponseState.FAILED
            ' The timestamp and the stable flag are passed on even when the weights are zeroed, so
            ' a client can see how old the reading is.
            _dateTime = iWeighMeasure.pDateTime
            ' The 400 ms boundary is inclusive. At an age of 401 the gross, tare and net weights
            ' all become 0.
            _weightGross = If(lAge <= 400, iWeighMeasure.pWeightGross, 0D)
            _weightTare = If(lAge <= 400, iWeighMeasure.pWeightTare, 0D)
            _weightNet = If(lAge <= 400, iWeighMeasure.pWeightNet, 0D)
            _stable = iWeighMeasure.pStable
        End If
    End Sub
    ''' <summary>
    ''' These nullable fields stay Nothing when no measurement was found.
    ''' </summary>
    Private _dateTime As Date?
    <DataMember>
    Public Property pDateTime As Date?
        Get
            Return _dateTime
        End Get
        Set(value As Date?)
            _dateTime = value
        End Set
    End Property
    Private _weightGross As Decimal?
    <DataMember>
    Public Property pWeightGross As Decimal?
        Get
            Return _weightGross
        End Get
        Set(value As Decimal?)
            _weightGross = value
        End Set
    End Property
    Private _weightTare As Decimal?
    <DataMember>
    Public Property pWeightTare As Decimal?
        Get
            Return _weightTare
        End Get
        Set(value As Decimal?)
            _weightTare = value
        End Set
    End Property
    Private _weightNet As Decimal?
    <DataMember>
    Public Property pWeightNet As Decimal?
        Get
            Return _weightNet
        End Get
        Set(value As Decimal?)
            _weightNet = value
        End Set
    End Property
    Private _stable As Boolean?
    <DataMember>
    Public Property pStable As Boolean?
        Get
            Return _stable
        End Get
        Set(value As Boolean?)
            _stable = value
        End Set
    End Property
End Class
End Namespace
