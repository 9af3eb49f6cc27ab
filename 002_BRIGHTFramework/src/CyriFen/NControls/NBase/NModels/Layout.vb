' Holds the styling of a cell or control (alignment, background, per-side borders, font and string
' options) and turns it into two outputs: a PdfSharp XFont for PDF drawing and a JSON object
' written through a Newtonsoft JsonTextWriter. Alignment is stored as System.Web.UI.WebControls
' enums but exposed as framework enums by numeric cast, so the two enum sets must keep matching
' numeric values. Each instance gets its own GUID when it is created; the GUID never changes
' afterwards and is written to JSON. mGetXFont registers the font resolver before it creates each
' font.
Imports PdfSharp.Drawing
Imports System.Drawing
Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports Newtonsoft.Json

Namespace BRIGHT_Framework.NControls.NBase.NModels
    Public Class Layout

#Region "Properties"
        ''' <summary>
        ''' Generated once per instance by the field initializer; only a getter exposes it, so it
        ''' stays stable for the object's lifetime.
        ''' </summary>
        Private _guid As String = Guid.NewGuid().ToString
        ''' <summary>
        ''' Defaults to Left and Top until pAlignHorizontal or pAlignVertical are set.
        ''' </summary>
        Private _alignHorizontal As System.Web.UI.WebControls.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left
        Private _alignVertical As System.Web.UI.WebControls.VerticalAlign = System.Web.UI.WebControls.VerticalAlign.Top
        ''' <summary>
        ''' Starts as Color.Empty and is not written by mGetJSON; _stringFormat below is not written
        ''' either.
        ''' </summary>
        Private _backgroundColor As Color
        Private _borderTopYN As Boolean
        Private _borderRightYN As Boolean
        Private _borderBottomYN As Boolean
        Private _borderLeftYN As Boolean
        ''' <summary>
        ''' The border defaults to black, while the font color starts as Color.Empty.
        ''' </summary>
        Private _borderColor As Color = Color.Black
        ''' <summary>
        ''' Nullable so that "not set" differs from a real size: mGetXFont then uses 8, and mGetJSON
        ''' writes null.
        ''' </summary>
        Private _fontSize As Integer?
        Private _fontFamily As String
        Private _fontBoldYN As Boolean
        Private _fontItalicYN As Boolean
        Private _fontUnderlineYN As Boolean
        Private _fontColor As Color
        Private _stringFormat As String
        Private _stringEllipsesYN As Boolean
#End Region

#Region "Objects"
#End Region

        ''' <summary>
        ''' Builds the PDF font from the family, style flags and size, falling back to Arial and 8
        ''' when family or size are unset.
        ''' </summary>
        Protected Friend Function mGetXFont() As XFont
            Dim lFamily As String = "Arial"
            ' Nothing here is the enum's zero value; every branch below either assigns a style or
            ' throws.
            Dim lStyle As XFontStyleEx = Nothing
            Dim lSize As Integer

            '-----------------------------------------------
            'get family
            '-----------------------------------------------
            If (_fontFamily IsNot Nothing) Then lFamily = _fontFamily

            '-----------------------------------------------
            'get style
            '-----------------------------------------------
            Select Case (True)
                ' The cases exclude each other, so their order does not matter. Allowed are no
                ' flag, exactly one flag, or bold plus italic; underline together with bold or
                ' italic throws. Example: bold and underline both True match no case and reach the
                ' exception.
                Case Not _fontBoldYN And Not _fontItalicYN And Not _fontUnderlineYN
                    lStyle = XFontStyleEx.Regular
                Case _fontBoldYN And Not _fontItalicYN And Not _fontUnderlineYN
                    lStyle = XFontStyleEx.Bold
                Case Not _fontBoldYN And _fontItalicYN And Not _fontUnderlineYN
                    lStyle = XFontStyleEx.Italic
                Case Not _fontBoldYN And Not _fontItalicYN And _fontUnderlineYN
                    lStyle = XFontStyleEx.Underline
                Case _fontBoldYN And _fontItalicYN And Not _fontUnderlineYN
                    lStyle = XFontStyleEx.BoldItalic
                Case Else
                    Throw New Exception("Combination not supported [Bold: " & _fontBoldYN & "][Italic: " & _fontItalicYN & "][Underline: " & _fontUnderlineYN & "]")
            End Select

            '-----------------------------------------------
            'get Size
            '-----------------------------------------------
            lSize = 8
            ' Example: a _fontSize of Nothing gives 8, and a _fontSize of 12 gives 12.
            If (_fontSize.HasValue) Then lSize = _fontSize.Value

            ' Registration runs before the XFont is constructed and on every call, so mRegister
            ' has to tolerate being called repeatedly.
            BRIGHT_Framework.NReport.NModels.FontResolver.mRegister()
            Return New XFont(lFamily, lSize, lStyle)
        End Function

        ''' <summary>
        ''' Writes the layout's settings as JSON properties. With iWithObject False it writes only
        ''' the properties, so an overriding class can place them inside an object it has already
        ''' opened.
        ''' </summary>
        Protected Friend Overridable Sub mGetJSON(ByVal iJson As JsonTextWriter, Optional ByVal iWithObject As Boolean = True)
            If (iWithObject) Then iJson.WriteStartObject()
            iJson.WritePropertyName("GeneralGuid") : iJson.WriteValue(_guid)
            ' Alignments are written as their integer values, not as enum names.
            iJson.WritePropertyName("AlignHorizontal") : iJson.WriteValue(CInt(_alignHorizontal))
            iJson.WritePropertyName("AlignVertical") : iJson.WriteValue(CInt(_alignVertical))
            iJson.WritePropertyName("BorderTop") : iJson.WriteValue(_borderTopYN)
            iJson.WritePropertyName("BorderRight") : iJson.WriteValue(_borderRightYN)
            iJson.WritePropertyName("BorderBottom") : iJson.WriteValue(_borderBottomYN)
            iJson.WritePropertyName("BorderLeft") : iJson.WriteValue(_borderLeftYN)
            ' Colors are written as HTML color strings produced by ColorTranslator.ToHtml.
            iJson.WritePropertyName("BorderColor") : iJson.WriteValue(ColorTranslator.ToHtml(_borderColor))
            iJson.WritePropertyName("FontSize") : iJson.WriteValue(_fontSize)
            iJson.WritePropertyName("FontFamily") : iJson.WriteValue(_fontFamily)
            iJson.WritePropertyName("FontBold") : iJson.WriteValue(_fontBoldYN)
            iJson.WritePropertyName("FontItalic") : iJson.WriteValue(_fontItalicYN)
            iJson.WritePropertyName("FontUnderline") : iJson.WriteValue(_fontUnderlineYN)
            iJson.WritePropertyName("FontColor") : iJson.WriteValue(ColorTranslator.ToHtml(_fontColor))
            iJson.WritePropertyName("StringEllipses") : iJson.WriteValue(_stringEllipsesYN)
            If (iWithObject) Then iJson.WriteEndObject()
        End Sub

        Public ReadOnly Property pGuid As String
            Get
                Return _guid
            End Get
        End Property

        ''' <summary>
        ''' The getter and setter cast by numeric value between the framework enum and the
        ''' WebControls enum.
        ''' </summary>
        Public Property pAlignHorizontal As EAlignHorizontal
            Get
                Return CType(_alignHorizontal, EAlignHorizontal)
            End Get
            Set(value As EAlignHorizontal)
                _alignHorizontal = CType(value, System.Web.UI.WebControls.HorizontalAlign)
            End Set
        End Property

        Public Property pAlignVertical As EAlignVertical
            Get
                Return CType(_alignVertical, EAlignVertical)
            End Get
            Set(value As EAlignVertical)
                _alignVertical = CType(value, System.Web.UI.WebControls.VerticalAlign)
            End Set
        End Property

        Public Property pBackgroundColor As Color
            Get
                Return _backgroundColor
            End Get
            Set(value As Color)
                _backgroundColor = value
            End Set
        End Property
        Public Property pBorderTopYN As Boolean
            Get
                Return _borderTopYN
            End Get
            Set(value As Boolean)
                _borderTopYN = value
            End Set
        End Property
        Public Property pBorderRightYN As Boolean
            Get
                Return _borderRightYN
            End Get
            Set(value As Boolean)
                _borderRightYN = value
            End Set
        End Property
        Public Property pBorderBottomYN As Boolean
            Get
                Return _borderBottomYN
            End Get
            Set(value As Boolean)
                _borderBottomYN = value
            End Set
        End Property
        Public Property pBorderLeftYN As Boolean
            Get
                Return _borderLeftYN
            End Get
            Set(value As Boolean)
                _borderLeftYN = value
            End Set
        End Property
        Public Property pBorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
            End Set
        End Property
        Public Property pFontSize As Integer?
            Get
                Return _fontSize
            End Get
            Set(value As Integer?)
                _fontSize = value
            End Set
        End Property
        Public Property pFontFamily As String
            Get
                Return _fontFamily
            End Get
            Set(value As String)
                _fontFamily = value
            End Set
        End Property
        Public Property pFontBoldYN As Boolean
            Get
                Return _fontBoldYN
            End Get
            Set(value As Boolean)
                _fontBoldYN = value
            End Set
        End Property
        Public Property pFontItalicYN As Boolean
            Get
                Return _fontItalicYN
            End Get
            Set(value As Boolean)
                _fontItalicYN = value
            End Set
        End Property
        Public Property pFontUnderlineYN As Boolean
            Get
                Return _fontUnderlineYN
            End Get
            Set(value As Boolean)
                _fontUnderlineYN = value
            End Set
        End Property
        Public Property pFontColor As Color
            Get
                Return _fontColor
            End Get
            Set(value As Color)
                _fontColor = value
            End Set
        End Property
        Public Property pStringFormat As String
            Get
                Return _stringFormat
            End Get
            Set(value As String)
                _stringFormat = value
            End Set
        End Property
        Public Property pStringEllipsesYN As Boolean
            Get
                Return _stringEllipsesYN
            End Get
            Set(value As Boolean)
                _stringEllipsesYN = value
            End Set
        End Property

    End Class
End Namespace
