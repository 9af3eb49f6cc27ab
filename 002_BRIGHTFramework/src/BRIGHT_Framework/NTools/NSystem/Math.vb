' Computes a band of the mean plus or minus a factor times the standard deviation.
Namespace BRIGHT_Framework.NTools.NSystem
Public Class Math
    Public Shared Function mGetRange(iValues As IList(Of Decimal), Optional iFactor As Integer = 2) As Decimal()
        Dim lRange As Decimal() = {0, 0}
        If iValues.Count > 0 Then
            Dim lMean As Decimal = iValues.Average()
            ' Population variance. For 1 and 3 with factor 2: mean 2, deviation 1, range {0, 4}.
            ' An empty list returns {0, 0}.
            Dim lVariance As Decimal = CDec(iValues.Select(Function(u) (System.Math.Pow(CDbl(u - lMean), 2))).Average())
            Dim lStandardDeviation As Decimal = CDec(System.Math.Sqrt(CDbl(lVariance)))
            lRange(0) = lMean - iFactor * lStandardDeviation
            lRange(1) = lMean + iFactor * lStandardDeviation
        End If

        Return lRange
    End Function
End Class
End Namespace
