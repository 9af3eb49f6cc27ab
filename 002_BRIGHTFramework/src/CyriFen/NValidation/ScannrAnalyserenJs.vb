' Analyses a tag by calling the mAnalyse function of a JavaScript file embedded in the assembly,
' run with the Jint interpreter, and copies the returned fields into a ScannrAnalyseren.SResponse.
' The engine is created and the script executed on the first call only, then kept in a shared
' field for later calls. Failures are not thrown but reported in Remark.
Imports System.IO
Imports Jint

Namespace BRIGHT_Framework.NValidation

  Public Class ScannrAnalyserenJs
    Private Shared _jsEngine As Engine = Nothing

    Public Shared Function mAnalyse(ByVal iReportCountry As Integer?, ByVal iAnimalType As Integer, ByVal iInputType As Integer, ByVal iInputMethod As Integer, ByVal iTagCountry As String, ByVal iTagNumber As String) As ScannrAnalyseren.SResponse
      Dim lR As New ScannrAnalyseren.SResponse()

      Try
        If _jsEngine Is Nothing Then
          Dim lLines As String = Nothing
          Using lStream As New StreamReader(GetType(ScannrAnalyserenJs).Assembly.GetManifestResourceStream("CyriFen.ScannrAnalyseren.js"))
            lLines = lStream.ReadToEnd()
          End Using

          ' Removes debugger statements before the script runs.
          lLines = lLines.Replace("debugger;", "")

          _jsEngine = New Jint.Engine()
          _jsEngine.Execute(lLines)
        End If

        ' A missing report country is passed to the script as 1.
        Dim lReportCountry As Integer = 1
        If iReportCountry.HasValue Then
          lReportCountry = iReportCountry.Value
        End If

        Dim lAnalyse As IDictionary(Of String, Object) = _jsEngine.Invoke("mAnalyse", lReportCountry, iAnimalType, iInputType, iInputMethod, iTagCountry, iTagNumber).ToObject()
        If lAnalyse Is Nothing Then
          Throw New Exception("No result from mAnalyse function")
        End If

        lR.TagCountry = lAnalyse("TagCountry")
        lR.TagNumber = lAnalyse("TagNumber")
        lR.TagWorkNumber = lAnalyse("TagWorkNumber")
        lR.IsValid = lAnalyse("IsValid")
        lR.Remark = lAnalyse("Remark")
      Catch lEx As Exception
        lR.Remark = String.Format("Failed -> ScannrAnalyseren :: mAnalyse {0}", lEx.Message)
      End Try

      Return lR
    End Function

  End Class

End Namespace
