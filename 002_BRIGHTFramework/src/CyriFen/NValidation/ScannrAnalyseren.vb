' Validates an animal tag number by sending a request down one of three analysis paths chosen by
' its analysis method: an instance-based routine, a separate JS analyser, or a comparison that
' runs both. Every call writes to shared state: the report country and the animal type on the one
' shared instance. Keyboard input gets the country code prefixed to the number when it is missing.
' Exceptions become a response carrying a remark, and at the top level they are also logged.
Imports BRIGHT_Framework_Lib_Log

Namespace BRIGHT_Framework.NValidation
Partial Public Class ScannrAnalyseren

#Region " - - - - - - Constants - - - - - - "

  Private Const BS_NULL As Object = Nothing

#End Region

#Region " - - - - - - Variables - - - - - - "
#Region " - - - - - - Instance - - - - - - "

  ''' <summary>
  ''' The one object that BS_ScannrAnalyseren runs on, so the _animalType set for one call stays on
  ''' it until the next call.
  ''' </summary>
  Private Shared INSTANCE As ScannrAnalyseren = New ScannrAnalyseren

#End Region

  ''' <summary>
  ''' Replaced by each mAnalyse call with the request's report country, and keeps that value
  ''' afterwards.
  ''' </summary>
  Private Shared REPORTCOUNTRY As EReportCountry = EReportCountry.NEDERLAND

  ''' <summary>
  ''' Starts at 1 and is overwritten by mAnalyseVba with the request's animal type before each
  ''' analysis.
  ''' </summary>
  Private _animalType As Integer = 1

  Private _translationsInitialized As Boolean
  Private _translationsNL As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)
  Private _translationsEN As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)
  Private _translationsDE As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

#End Region

  Public Shared Function mAnalyse(ByVal iRequest As SRequest) As SResponse
    Dim lResponse As New SResponse

    Try
      ' Set before dispatching so the analysis sees this request's country.
      REPORTCOUNTRY = iRequest.ReportCountry

      ' An analysis method that matches no case returns the freshly constructed response
      ' unchanged.
      Select Case iRequest.AnalyseMethod
        Case EAnalyseMethod.Current
          lResponse = mAnalyseCompare(iRequest.TagCountry, iRequest.TagNumber, iRequest.AnimalType, iRequest.InputType, iRequest.InputMethod)
        Case EAnalyseMethod.Vba
          lResponse = mAnalyseVba(iRequest.TagCountry, iRequest.TagNumber, iRequest.AnimalType, iRequest.InputType, iRequest.InputMethod)
        Case EAnalyseMethod.Js
          lResponse = mAnalyseJs(iRequest.TagCountry, iRequest.TagNumber, iRequest.AnimalType, iRequest.InputType, iRequest.InputMethod)
      End Select
    Catch ex As Exception
      ' Reached only by exceptions that escape the helpers, since each helper catches its own.
      Log.mWrite(NEnums.EState.Failure, ex)
      lResponse.IsValid = False
      lResponse.Remark = "Unknown exception"
    End Try

    Return lResponse
  End Function

  Private Shared Function mAnalyseVba(ByVal iTagCountry As String, ByVal iTagNumber As String, Optional ByVal iAnimalType As EAnimalType = EAnimalType.CATTLE, Optional ByVal iInputType As EInputType = EInputType.ANIMAL, Optional ByVal iInputMethod As EInputMethod = EInputMethod.KEYBOARD) As SResponse
    Dim lResponse As New SResponse
    Dim lIsValid As Boolean

    Try
      Dim lTagCountry As String = iTagCountry
      Dim lTagNumber As String = iTagNumber

      ' Example: keyboard input with country "NL" and number "123" becomes "NL123". A number
      ' already starting with "NL", or any scanned input, is passed on as given.
      If iInputMethod = EInputMethod.KEYBOARD _
        AndAlso Not lTagNumber.StartsWith(lTagCountry) Then
        lTagNumber = String.Concat(lTagCountry, lTagNumber)
      End If

      INSTANCE._animalType = iAnimalType
      ' Validity is taken from this routine's return value.
      lIsValid = INSTANCE.BS_ScannrAnalyseren(lTagCountry, lTagNumber, iInputType, iInputMethod, lResponse.TagCountry, lResponse.TagNumber, lResponse.TagWorkNumber, lResponse.Remark)

      lResponse.IsValid = lIsValid
    Catch ex As Exception
      ' IsValid is not set here, and the remark carries the exception message.
      lResponse.Remark = String.Concat("Failed analysis (", ex.Message, ")")
    End Try

    Return lResponse
  End Function

  Private Shared Function mAnalyseJs(ByVal iTagCountry As String, ByVal iTagNumber As String, Optional ByVal iAnimalType As EAnimalType = EAnimalType.CATTLE, Optional ByVal iInputType As EInputType = EInputType.ANIMAL, Optional ByVal iInputMethod As EInputMethod = EInputMethod.KEYBOARD) As SResponse
    Dim lResponse As New SResponse

    Try
      Dim lTagCountry As String = iTagCountry
      Dim lTagNumber As String = iTagNumber

      If iInputMethod = EInputMethod.KEYBOARD _
        AndAlso Not lTagNumber.StartsWith(lTagCountry) Then
        lTagNumber = String.Concat(lTagCountry, lTagNumber)
      End If

      ' The number may be prefixed, but the country passed is the original argument.
      lResponse = ScannrAnalyserenJs.mAnalyse(Nothing, iAnimalType, iInputType, iInputMethod, iTagCountry, lTagNumber)
    Catch ex As Exception
      ' If the call throws, lResponse is still the new response from the start, so only the remark
      ' is set.
      lResponse.Remark = "Failed analysis"
    End Try

    Return lResponse
  End Function

  Private Shared Function mAnalyseCompare(ByVal iTagCountry As String, ByVal iTagNumber As String, Optional ByVal iAnimalType As EAnimalType = EAnimalType.CATTLE, Optional ByVal iInputType As EInputType = EInputType.ANIMAL, Optional ByVal iInputMethod As EInputMethod = EInputMethod.KEYBOARD) As SResponse
    Dim lResponse As New SResponse
    Dim lResponse2 As SResponse

    ' The VBA result is what gets returned. The JS run only serves the comparison, and its
    ' failures are logged without changing the result.
    lResponse = mAnalyseVba(iTagCountry, iTagNumber, iAnimalType, iInputType, iInputMethod)

    Try
      lResponse2 = mAnalyseJs(iTagCountry, iTagNumber, iAnimalType, iInputType, iInputMethod)

      ' Only validity is compared, so differences in tag fields or remarks go unlogged.
      If lResponse.IsValid <> lResponse2.IsValid Then
        Log.mWrite(NEnums.EState.Different, String.Format("Difference: ScannrAnalyseren :: mAnalyse({0}, {1}, {2})  {3} <> {4} ", iTagCountry, iTagNumber, iAnimalType, lResponse.IsValid, lResponse2.IsValid))
      End If
    Catch ex As Exception
      Log.mWrite(NEnums.EState.Failure, ex)
    End Try

    Return lResponse
  End Function

End Class
End Namespace
