' Renders a text value as a Code 128 barcode by translating it into characters of an embedded
' barcode font and showing them in a Label. OnInit adds the supporting script and stylesheet,
' registers the font through an @font-face rule built from embedded resources, and adds the label.
' Setting pBarcode then runs the encoder, which picks between single characters and digit pairs
' and appends a checksum character and an end marker.
Option Explicit On
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports ValteVio
Namespace BRIGHT_Framework.NWeb.NControls.NGeneral
<ToolboxData("<{0}:Barcode runat=""server""/>")>
Public Class Barcode
    Inherits System.Web.UI.WebControls.Panel

    Dim _barcode As String
    Dim _lblBarcode As New Label

    Protected Overrides Sub OnInit(ByVal iEventArgs As EventArgs)
        mInitRoot()
        mInitLabel()
        MyBase.OnInit(iEventArgs)
    End Sub

    Private Sub mInitRoot()
        ' DirectCast throws if the page is not an NPage.Page, so this control only works on that
        ' page type.
        DirectCast(Me.Page, NControls.NPage.Page).pClientScript.mAddResource(Me, "BRIGHT_Framework.jQuery-FontSpy.js", False)
        DirectCast(Me.Page, NControls.NPage.Page).pClientScript.mAddResource(Me, "BRIGHT_Framework.Barcode.js", False)
        DirectCast(Me.Page, NControls.NPage.Page).pClientScript.mAddResource(Me, "BRIGHT_Framework.Barcode.css", False)


        Dim lStyle As String = ""
        lStyle &= vbCrLf & "font-family: 'Code128';"
        lStyle &= vbCrLf & "src: url('" & pPage.ClientScript.GetWebResourceUrl(Me.GetType(), "BRIGHT_Framework.code128.eot") & "'); /* IE9 Compat Modes */"
        lStyle &= vbCrLf & "src: url('" & pPage.ClientScript.GetWebResourceUrl(Me.GetType(), "BRIGHT_Framework.code128.eot") & "#iefix') format('embedded-opentype'), /* IE6-IE8 */"
        lStyle &= vbCrLf & "url('" & pPage.ClientScript.GetWebResourceUrl(Me.GetType(), "BRIGHT_Framework.code128.woff") & "') format('woff'), /* Modern Browsers */"
        lStyle &= vbCrLf & "url('" & pPage.ClientScript.GetWebResourceUrl(Me.GetType(), "BRIGHT_Framework.code128.ttf") & "')  format('truetype'); /* Safari, Android, iOS */"
        lStyle &= vbCrLf & "font-weight: normal;"
        lStyle &= vbCrLf & "font-style: normal;"
        pPage.pClientScript.mAddStyle(Me, "@font-face", lStyle)

        ' A missing user agent is treated as empty; on iPhone and iPad the barcode is hidden when
        ' printing.
        Dim lUserAgent As String = If(Me.Page.Request.UserAgent, "").ToLower
        If lUserAgent.Contains("iphone;") OrElse lUserAgent.Contains("ipad;") Then
            DirectCast(Me.Page, NControls.NPage.Page).pClientScript.mAddStyle(Me, Nothing, "@media print { .barcode { display: none !important; }  }")
        End If

    End Sub

    Private Sub mInitLabel()
        _lblBarcode.CssClass = "barcode"
        MyBase.Controls.Add(_lblBarcode)
    End Sub

    Private Function Encode(ByVal chaine As String) As String
        Return Bs_Barcode128(chaine)
    End Function

    Private Function Bs_Barcode128(ByVal In_Code As String) As String

        Dim i As Integer, Mini, Temp, BS_longueur As Integer
        Dim BS_BarCode As Boolean
        Dim somme As Long


        ' Null or empty input returns an empty string, as does input with any character outside 32
        ' to 126 other than 203.
        If String.IsNullOrEmpty(In_Code) Then
            Return ""
        End If
        BS_longueur = Len(In_Code)
        'For each chr in In_code
        For i = 1 To BS_longueur
            Temp = Asc(Mid(In_Code, i, 1))
            If (Temp < 32) Or (Temp > 126) Then
                If Temp <> 203 Then
                    Return ""
                End If
            End If
        Next i
        ' Trace for "1234": at i=1 a four-digit run is found, so Chr(210) starts the string, and
        ' pair mode turns "12" into Chr(44) and "34" into Chr(66).
        Bs_Barcode128 = ""
        BS_BarCode = True
        i = 1
        Do While (i <= Len(In_Code))
            If BS_BarCode = True Then
                ' A run of 4 digits is enough at the start or when exactly four characters remain
                ' (i + 3 = length); elsewhere 6 digits are needed before switching to pairs.
                Mini = IIf(((i = 1) Or (i + 3) = Len(In_Code)), 4, 6)
                testnum(Mini, i, In_Code)
                If Mini < 0 Then
                    If i = 1 Then
                        Bs_Barcode128 = Chr(210)
                    Else
                        Bs_Barcode128 = Bs_Barcode128 & Chr(204)
                    End If
                    BS_BarCode = False
                Else
                    If i = 1 Then
                        Bs_Barcode128 = Chr(209)
                    End If
                End If
            End If
            If BS_BarCode = False Then
                Mini = 2 : testnum(Mini, i, In_Code)
                If Mini < 0 Then
                    ' Two digits become one character: values under 95 are shifted by 32, and 95
                    ' to 99 by 105, so "12" gives Chr(44).
                    Temp = Val(Mid(In_Code, i, 2))
                    Temp = IIf((Temp < 95), Temp + 32, Temp + 105)
                    Bs_Barcode128 = Bs_Barcode128 & Chr(Temp)
                    i = i + 2
                Else
                    ' Fewer than two digits remain here, so a marker switches back to single
                    ' characters.
                    Bs_Barcode128 = Bs_Barcode128 & Chr(205)
                    BS_BarCode = True
                End If
            End If
            If BS_BarCode = True Then
                Bs_Barcode128 = Bs_Barcode128 & Mid(In_Code, i, 1)
                i = i + 1
            End If
        Loop
        ' Each character is mapped back to its value (minus 32 below 127, otherwise minus 105) and
        ' weighted by its position minus one, with the first counted once, all mod 103. For
        ' Chr(210), Chr(44), Chr(66): 105 mod 103 = 2, then 2 + 12 = 14, then 14 + 2*34 = 82,
        ' giving Chr(114) before the closing Chr(211).
        For i = 1 To Len(Bs_Barcode128)
            Temp = Asc(Mid(Bs_Barcode128, i, 1))
            Temp = IIf((Temp < 127), Temp - 32, Temp - 105)
            If (i = 1) Then
                somme = Temp
            End If
            somme = (somme + ((i - 1) * Temp)) Mod 103
        Next
        somme = IIf((somme < 95), somme + 32, somme + 105)
        Bs_Barcode128 = Bs_Barcode128 & Chr(somme)
        Bs_Barcode128 = Bs_Barcode128 & Chr(211)

    End Function

    ''' <summary>
    ''' Leaves Bs_Mini negative only if the Bs_Mini characters from BS_Pos on are all digits. It
    ''' first lowers the count by one, returns unchanged if that window runs past the end, and
    ''' otherwise scans backward, stopping at the first non-digit. For "1234" at position 1 with 4,
    ''' it checks positions 4, 3, 2 and 1 and ends at -1.
    ''' </summary>
    Private Sub testnum(ByRef Bs_Mini, ByVal BS_Pos, ByVal In_Code)
        Bs_Mini = Bs_Mini - 1
        If (BS_Pos + Bs_Mini) > Len(In_Code) Then
            Exit Sub
        End If
        Do While (Bs_Mini >= 0)
            If (Asc(Mid(In_Code, (BS_Pos + Bs_Mini), 1)) < 48) Or (Asc(Mid(In_Code, (BS_Pos + Bs_Mini), 1)) > 57) Then
                Exit Do
            End If
            Bs_Mini = Bs_Mini - 1
        Loop
    End Sub

    Public ReadOnly Property pPage As NControls.NPage.Page
        Get
            Return Me.Page
        End Get
    End Property


    ''' <summary>
    ''' Setting the value re-encodes the label text at once; a value the encoder rejects shows an
    ''' empty label.
    ''' </summary>
    Public Property pBarcode() As String
        Get
            Return _barcode
        End Get
        Set(ByVal value As String)
            _barcode = value
            _lblBarcode.Text = Encode(value)
        End Set
    End Property

End Class
End Namespace
