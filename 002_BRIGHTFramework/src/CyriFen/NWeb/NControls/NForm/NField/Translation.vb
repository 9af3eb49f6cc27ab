' A web form field for editing one text per language. The constructor creates a row of controls
' for every ELanguage value. OnInit registers the CSS and script, picks a default language from
' the UI culture if none was set, and builds the table tree. On postback, LoadPostData copies
' every text box into the _translations dictionary. OnPreRender tags elements with bs-* attributes
' for the client script and writes _translations back into the text boxes and labels. pValue
' converts between that dictionary and an ITranslation object, so _translations is the state
' shared by postback, the value property and rendering.
Imports System.Collections.Specialized
Imports System.Web.UI
Imports System.Web.UI.WebControls


Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
    ''' <summary>
    ''' Renders as a table: one cell holds a nested table with one row per language, and a second
    ''' cell holds a navigation label.
    ''' </summary>
    Public Class Translation
        Inherits Field

#Region "enumerations"

        ''' <summary>
        ''' Chooses the TextBoxMode applied in mUpdateItems; MULTILINE also gives each text box a
        ''' height.
        ''' </summary>
        Public Enum EMode
            SINGLELINE
            MULTILINE
        End Enum

        ''' <summary>
        ''' Values are dictionary keys for _items and _translations. Each member's name, uppercased,
        ''' becomes the row title and is appended to the text box ID, so renaming a member changes
        ''' both the visible label and the posted field name. No member is -1, which _default uses
        ''' as its unset marker.
        ''' </summary>
        Public Enum ELanguage As Short
            AA = 10
            AB = 20
            AE = 30
            AF = 40
            AK = 50
            AM = 60
            AN = 70
            AR = 80
            [AS] = 90
            AV = 100
            AY = 110
            AZ = 120
            BA = 130
            BE = 140
            BG = 150
            BH = 160
            BI = 170
            BM = 180
            BN = 190
            BO = 200
            BR = 210
            BS = 220
            CA = 230
            CE = 240
            CH = 250
            CO = 260
            CR = 270
            CS = 280
            CU = 290
            CV = 300
            CY = 310
            DA = 320
            DE = 330
            DV = 340
            DZ = 350
            EE = 360
            EL = 370
            EN = 380
            EO = 390
            ES = 400
            ET = 410
            EU = 420
            FA = 430
            FF = 440
            FI = 450
            FJ = 460
            FO = 470
            FR = 480
            FY = 490
            GA = 500
            GD = 510
            GL = 520
            GN = 530
            GU = 540
            GV = 550
            HA = 560
            HE = 570
            HI = 580
            HO = 590
            HR = 600
            HT = 610
            HU = 620
            HY = 630
            HZ = 640
            IA = 650
            ID = 660
            IE = 670
            IG = 680
            II = 690
            IK = 700
            IO = 710
            [IS] = 720
            IT = 730
            IU = 740
            JA = 750
            JV = 760
            KA = 770
            KG = 780
            KI = 790
            KJ = 800
            KK = 810
            KL = 820
            KM = 830
            KN = 840
            KO = 850
            KR = 860
            KS = 870
            KU = 880
            KV = 890
            KW = 900
            KY = 910
            LA = 920
            LB = 930
            LG = 940
            LI = 950
            LN = 960
            LO = 970
            LT = 980
            LU = 990
            LV = 1000
            MG = 1010
            MH = 1020
            MI = 1030
            MKSL = 1040
            ML = 1050
            MN = 1060
            MO = 1070
            MR = 1080
            MS = 1090
            MT = 1100
            MY = 1110
            NA = 1120
            NB = 1130
            ND = 1140
            NE = 1150
            NG = 1160
            NL = 1170
            NN = 1180
            [NO] = 1190
            NR = 1200
            NV = 1210
            NY = 1220
            OC = 1230
            OJ = 1240
            OM = 1250
            [OR] = 1260
            [OS] = 1270
            PA = 1280
            PI = 1290
            PL = 1300
            PS = 1310
            PT = 1320
            QU = 1330
            RM = 1340
            RN = 1350
            RO = 1360
            RU = 1370
            RW = 1380
            SA = 1390
            SC = 1400
            SD = 1410
            SE = 1420
            SG = 1430
            SH = 1440
            SI = 1450
            SK = 1460
            SL = 1470
            SM = 1480
            SN = 1490
            SO = 1500
            SQ = 1510
            SR = 1520
            SS = 1530
            [ST] = 1540
            SU = 1550
            SV = 1560
            SW = 1570
            TA = 1580
            TE = 1590
            TG = 1600
            TH = 1610
            TI = 1620
            TK = 1630
            TL = 1640
            TN = 1650
            [TO] = 1660
            TR = 1670
            TS = 1680
            TT = 1690
            TW = 1700
            TY = 1710
            UG = 1720
            UK = 1730
            UR = 1740
            UZ = 1750
            VE = 1760
            VI = 1770
            VO = 1780
            WA = 1790
            WO = 1800
            XH = 1810
            YI = 1820
            YO = 1830
            ZA = 1840
            ZH = 1850
            ZU = 1860
        End Enum

#End Region

#Region "constructors"

        ''' <summary>
        ''' Builds a complete SItem for each enum value in the order GetValues returns them. The
        ''' controls are only created here; mInitItems attaches them to the tree during OnInit.
        ''' </summary>
        Public Sub New()
            'process - create an item for each language
            For Each lLanguage As Object In System.Enum.GetValues(GetType(ELanguage))
                Dim lItem As New SItem
                lItem.TtrMain = New TableRow
                lItem.TtdTitle = New TableCell
                lItem.LblTitle = New Label
                lItem.TtdText = New TableCell
                lItem.TxtText = New System.Web.UI.WebControls.TextBox
                lItem.LblText = New Label
                _items.Add(CType(lLanguage, ELanguage), lItem)
            Next
        End Sub

#End Region

#Region "events"

        ''' <summary>
        ''' mInitMain must run before mInitItems and mInitNavigation, because both add cells to
        ''' _ttrMain. The items cell is added first, so it renders left of the navigation cell.
        ''' Building the tree in OnInit means the text boxes have their IDs before postback data is
        ''' processed.
        ''' </summary>
        Protected Overrides Sub OnInit(e As EventArgs)
            'initialize
            mInitRoot()
            mInitDefault()
            mInitMain()
            mInitItems()
            mInitNavigation()

            'events
            MyBase.OnInit(e)
        End Sub

        ''' <summary>
        ''' Copies the text boxes' current Text into _translations before base handling, so it
        ''' relies on them already holding the posted values.
        ''' </summary>
        Public Overrides Function LoadPostData(iPostDatKey As String, iPostCollection As NameValueCollection) As Boolean
            mLoadValue()
            Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
        End Function

        ''' <summary>
        ''' Attributes are set first; mUpdateItems then fills text, visibility and sizes from
        ''' _translations.
        ''' </summary>
        Protected Overrides Sub OnPreRender(e As EventArgs)
            mUpdateAttributes()
            mUpdateItems()

            'events
            MyBase.OnPreRender(e)
        End Sub

#End Region

#Region "functions"

        ''' <summary>
        ''' SItem is a structure, so when no key matches _default (for example while it is still
        ''' -1), FirstOrDefault returns an SItem whose fields are Nothing. The TxtText check then
        ''' yields Nothing instead of failing.
        ''' </summary>
        Protected Overrides Function mGetFocusControl() As Control
            'initialize
            Dim lDefault As SItem
            Dim lControl As Control = Nothing

            'process - default language item
            lDefault = (From q As KeyValuePair(Of ELanguage, SItem) In _items Where q.Key = _default Select q.Value).FirstOrDefault

            'process - focus default language control if exists
            If lDefault.TxtText IsNot Nothing Then lControl = lDefault.TxtText

            'return
            Return lControl
        End Function

#End Region

#Region "private"

#Region "methods"

        Private Sub mInitRoot()
            ' Both embedded resources are registered for each instance through the page's client
            ' script helper.
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldTranslation.css", False)
            pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldTranslation.js", False)
        End Sub

        ''' <summary>
        ''' Runs only while _default holds the -1 marker, so a value set through pDefault before
        ''' OnInit wins. The match is on the full culture name: "de-DE" gives DE, but "de-AT" or
        ''' "en-GB" falls to EN. Any exception is swallowed and leaves _default as it was.
        ''' </summary>
        Private Sub mInitDefault()
            Try
                'initialize
                If _default <> -1 Then Exit Sub

                'process
                Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.Name
                    Case "nl-NL"
                        _default = ELanguage.NL
                    Case "de-DE"
                        _default = ELanguage.DE
                    Case "fr-FR"
                        _default = ELanguage.FR
                    Case "hu-HU"
                        _default = ELanguage.HU
                    Case Else
                        _default = ELanguage.EN
                End Select

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' The main table has no padding, spacing or border and spans the full width; its single
        ''' row later receives the items cell and the navigation cell.
        ''' </summary>
        Private Sub mInitMain()
            'process - main table
            _tblMain.CellPadding = 0
            _tblMain.CellSpacing = 0
            _tblMain.BorderWidth = 0
            _tblMain.Width = Unit.Percentage(100)

            'process - add to controls
            Me.Controls.Add(_tblMain)

            'process - main row
            _tblMain.Rows.Add(_ttrMain)
        End Sub

        ''' <summary>
        ''' Every row starts with the class "sFieldTranslationItemOff"; mUpdateItems switches only
        ''' the default language's row to "sFieldTranslationItem". A field with ID "name" gets a
        ''' German text box ID of "name-translationDE".
        ''' </summary>
        Private Sub mInitItems()
            'process - add cell
            _ttrMain.Cells.Add(_ttdItems)

            'process - items table
            _tblItems.CellPadding = 0
            _tblItems.CellSpacing = 0
            _tblItems.BorderWidth = 0
            _tblItems.Width = Unit.Percentage(100)
            _ttdItems.Controls.Add(_tblItems)

            'process - add rows, cells and fields
            For Each lItem As KeyValuePair(Of ELanguage, SItem) In _items
                'process - add row
                lItem.Value.TtrMain.CssClass = "sFieldTranslationItemOff"
                _tblItems.Rows.Add(lItem.Value.TtrMain)

                'process - add title cell
                lItem.Value.TtdTitle.CssClass = "sFieldTranslationItemTitle"
                lItem.Value.TtrMain.Cells.Add(lItem.Value.TtdTitle)
                lItem.Value.LblTitle.CssClass = "sFieldTranslationItemTitle"
                lItem.Value.LblTitle.Text = System.Enum.GetName(GetType(ELanguage), lItem.Key).ToUpper + ":"
                lItem.Value.TtdTitle.VerticalAlign = VerticalAlign.Top
                lItem.Value.TtdTitle.Controls.Add(lItem.Value.LblTitle)

                'process - add text cell
                lItem.Value.TtrMain.Cells.Add(lItem.Value.TtdText)

                'process - add text and label
                lItem.Value.TxtText.ID = Me.ID & "-translation" & System.Enum.GetName(GetType(ELanguage), lItem.Key)
                lItem.Value.TxtText.CssClass = "sControlDefault"
                lItem.Value.TtdText.Controls.Add(lItem.Value.TxtText)
                lItem.Value.TtdText.Controls.Add(lItem.Value.LblText)
            Next
        End Sub

        Private Sub mInitNavigation()
            'process - add cell
            _ttdNavigation.CssClass = "sFieldTranslationNavigation"
            _ttrMain.Cells.Add(_ttdNavigation)

            'process - initialize label
            _lblNavigation.Text = "&#x25BC;"

            'process - add control
            _ttdNavigation.Controls.Add(_lblNavigation)
        End Sub

        ''' <summary>
        ''' Skipped when the field is disabled or on a first request, so values set through pValue
        ''' stay untouched. Otherwise every item, shown or hidden, writes its Text, and an existing
        ''' entry is overwritten instead of added twice.
        ''' </summary>
        Private Sub mLoadValue()
            If Not pIsEnabled OrElse Not pIsPostback Then Exit Sub
            For Each lItem As KeyValuePair(Of ELanguage, SItem) In _items
                If _translations.ContainsKey(lItem.Key) Then
                    _translations(lItem.Key) = lItem.Value.TxtText.Text
                Else
                    _translations.Add(lItem.Key, lItem.Value.TxtText.Text)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The ITranslation built here serves only to ask which languages are supported. bs-class
        ''' is added only if missing, so a value set earlier is kept. bs-settings-mode carries the
        ''' enum's numeric value: 0 for SINGLELINE, 1 for MULTILINE.
        ''' </summary>
        Private Sub mUpdateAttributes()
            'initialize
            Dim lTranslation As ITranslation = Settings.pTranslationConstructor.Invoke(Nothing, Nothing)

            'process - main control
            If Me.Attributes.Item("bs-class") Is Nothing Then Me.Attributes.Add("bs-class", "FieldTranslation")
            Me.Attributes.Add("bs-settings-mode", CInt(_mode))

            'process - translation rows
            _tblItems.Attributes.Add("bs-master", Me.ClientID)
            _tblItems.Attributes.Add("bs-id", "table")

            'precess - navigation
            _ttdNavigation.Attributes.Add("bs-master", Me.ClientID)
            _ttdNavigation.Attributes.Add("bs-id", "navigation-cell")
            _lblNavigation.Attributes.Add("bs-master", Me.ClientID)
            _lblNavigation.Attributes.Add("bs-id", "navigation-label")

            'process - row default
            Dim lRowDefault As TableRow = (From q As KeyValuePair(Of ELanguage, SItem) In _items Where lTranslation.mContainsValue(q.Key) Order By CInt(IIf(q.Key = _default, 0, 1)) Select q.Value.TtrMain).FirstOrDefault
            lRowDefault.Attributes.Add("bs-master", Me.ClientID)
            lRowDefault.Attributes.Add("bs-id", "default")
            ' Uses pDefault rather than the tagged row, so the default text box is marked even if
            ' its row is hidden. ContainsKey guards the -1 marker.
            Dim lTextDefault As System.Web.UI.WebControls.TextBox = If(_items.ContainsKey(pDefault), _items(pDefault).TxtText, Nothing)
            If Not lTextDefault Is Nothing Then
                lTextDefault.Attributes.Add("bs-master", Me.ClientID)
                lTextDefault.Attributes.Add("bs-id", "default-field")
            End If
        End Sub

        ''' <summary>
        ''' A row shows only when the shared ITranslation supports its language. Enabled fields show
        ''' the text box; disabled fields show a label. The label's text is HTML-encoded, because
        ''' Label emits Text as raw markup.
        ''' </summary>
        Private Sub mUpdateItems()
            'initialize
            Dim lTranslation As ITranslation = Settings.pTranslationConstructor.Invoke(Nothing, Nothing)

            'process - translations
            For Each lItem In _items
                lItem.Value.TtrMain.Visible = lTranslation.mContainsValue(lItem.Key)
                lItem.Value.TxtText.Visible = pIsEnabled
                lItem.Value.LblText.Visible = Not pIsEnabled
                If _maxLength IsNot Nothing Then lItem.Value.TxtText.MaxLength = _maxLength
                If _default = lItem.Key Then lItem.Value.TtrMain.CssClass = "sFieldTranslationItem"
                ' A language with no entry gets an empty box, which clears any value the text box
                ' held from before.
                If _translations.ContainsKey(lItem.Key) Then lItem.Value.TxtText.Text = _translations.Item(lItem.Key) Else lItem.Value.TxtText.Text = ""
                lItem.Value.LblText.Text = System.Web.HttpUtility.HtmlEncode(lItem.Value.TxtText.Text)
                lItem.Value.TxtText.Style.Add("overflow-x", "hidden")
                Select Case _mode
                    Case EMode.MULTILINE
                        ' In multiline mode an empty Height gives each box 100 pixels; otherwise
                        ' the field's own Height is used.
                        lItem.Value.TxtText.Height = If(Height.IsEmpty, 100, Height)
                        lItem.Value.TxtText.TextMode = TextBoxMode.MultiLine
                    Case EMode.SINGLELINE
                        lItem.Value.TxtText.TextMode = TextBoxMode.SingleLine
                End Select
            Next

            'process - control
            MyBase.Height = CType(Nothing, Unit)
        End Sub

        ''' <summary>
        ''' Creates _value lazily, then writes each language present in _translations into it.
        ''' Languages absent from the dictionary keep whatever _value already held. The same
        ''' instance is returned each time, so callers share it with the field.
        ''' </summary>
        Private Function mGetValue() As ITranslation
            If _value Is Nothing Then _value = Settings.pTranslationConstructor.Invoke(Nothing, Nothing)
            For Each lTranslation In _translations
                _value.mSetValue(lTranslation.Key, lTranslation.Value)
            Next
            Return _value
        End Function

        ''' <summary>
        ''' Keeps the given instance for later mGetValue calls and replaces the dictionary with its
        ''' values; Nothing empties the dictionary but keeps no object.
        ''' </summary>
        Private Sub mSetValue(iValue As ITranslation)
            _value = iValue
            _translations.Clear()
            If iValue IsNot Nothing Then
                For Each lTranslation In iValue.mGetValues
                    _translations.Add(lTranslation.Key, lTranslation.Value)
                Next
            End If
        End Sub

#End Region

#End Region

#Region "properties"

        Public Property pMode As EMode
            Get
                Return _mode
            End Get
            Set(ByVal value As EMode)
                _mode = value
            End Set
        End Property

        Public Property pValue As ITranslation
            Get
                Return mGetValue()
            End Get
            Set(ByVal value As ITranslation)
                mSetValue(value)
            End Set
        End Property

        ''' <summary>
        ''' True when no translation has a character other than a space. Trim(" ") removes only
        ''' spaces, so {EN:"  ", DE:Nothing} is empty, while a text holding only a tab is not.
        ''' </summary>
        Public Overrides ReadOnly Property pIsEmpty As Boolean
            Get
                Return (From q As String In _translations.Values Where q IsNot Nothing AndAlso q.Trim(" ").Length > 0 Select q).Count = 0
            End Get
        End Property

        ''' <summary>
        ''' Setting this before OnInit stops mInitDefault from choosing a language from the culture.
        ''' </summary>
        Public Property pDefault As ELanguage
            Get
                Return _default
            End Get
            Set(ByVal value As ELanguage)
                _default = value
            End Set
        End Property

        ''' <summary>
        ''' Applied to every text box at prerender; Nothing leaves MaxLength unchanged.
        ''' </summary>
        Public Property pMaxLength As Integer?
            Get
                Return _maxLength
            End Get
            Set(ByVal value As Integer?)
                _maxLength = value
            End Set
        End Property

#End Region

#Region "interfaces"

        ''' <summary>
        ''' mContainsValue decides which language rows are shown. mGetValues feeds pValue's setter,
        ''' and mSetValue receives the dictionary in pValue's getter.
        ''' </summary>
        Public Interface ITranslation

#Region "functions"

            Function mContainsValue(iLanguage As ELanguage) As Boolean

            Function mGetValue(iLanguage As ELanguage) As String

            Sub mSetValue(iLanguage As ELanguage, iValue As String)

            Function mGetValues() As IDictionary(Of ELanguage, String)

#End Region

        End Interface

#End Region

#Region "private"

#Region "members"

        Private _mode As EMode
        Private _value As ITranslation
        ''' <summary>
        ''' -1 marks "not chosen"; mInitDefault replaces it during OnInit.
        ''' </summary>
        Private _default As ELanguage = -1
        Private _maxLength As Integer?
        Private _tblMain As New Table
        Private _ttrMain As New TableRow
        Private _ttdItems As New TableCell
        Private _tblItems As New Table
        ''' <summary>
        ''' Holds one SItem per language, filled in the constructor; its keys never change
        ''' afterwards.
        ''' </summary>
        Private _items As IDictionary(Of ELanguage, SItem) = New Dictionary(Of ELanguage, SItem)
        Private _ttdNavigation As New TableCell
        Private _lblNavigation As New Label
        ''' <summary>
        ''' Maps language to text. Filled by mLoadValue on postback or by mSetValue, and read at
        ''' prerender and by pIsEmpty.
        ''' </summary>
        Private _translations As IDictionary(Of ELanguage, String) = New Dictionary(Of ELanguage, String)

#End Region

#Region "structures"

        ''' <summary>
        ''' A value type holding control references, so copies taken from the dictionary still
        ''' change the same controls.
        ''' </summary>
        Private Structure SItem
            Dim TtrMain As TableRow
            Dim TtdTitle As TableCell
            Dim LblTitle As Label
            Dim TtdText As TableCell
            Dim TxtText As System.Web.UI.WebControls.TextBox
            Dim LblText As Label
        End Structure

#End Region

#End Region

    End Class
End Namespace
