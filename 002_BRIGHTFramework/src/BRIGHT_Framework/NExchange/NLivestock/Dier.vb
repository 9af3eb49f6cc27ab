Namespace BRIGHT_Framework.NExchange.NLivestock

''' <summary>
''' One animal within a ride. Every detail is text, so dates, times, weights and amounts pass
''' through exactly as the sender wrote them, with no parsing or checks. Serializing a Dier with its
''' lists needs Geneesmiddel, HBMeting and Slachting to be serializable too, and they are marked so.
''' </summary>
<Serializable()> _
Public Class Dier
    ''' <summary>
    ''' Holds 0 until Diersoort is set, because a Byte field starts at 0, so a reader cannot tell an
    ''' unset value from an explicit 0.
    ''' </summary>
    Private _diersoort As Byte
    ''' <summary>
    ''' Forms a pair with _levensnummer. Nothing here joins or compares the two, so a caller that
    ''' builds a combined key must handle either half being Nothing.
    ''' </summary>
    Private _landcode As String
    Private _levensnummer As String
    ''' <summary>
    ''' The birth date is kept as text and never parsed, so day-first and year-first forms are both
    ''' stored as given, and no order against the loading or unloading dates is enforced.
    ''' </summary>
    Private _geboortedatum As String
    ''' <summary>
    ''' Sex, hair colour and breed are free text with no code list behind them, so any spelling or
    ''' casing the sender used is kept.
    ''' </summary>
    Private _geslacht As String
    Private _haarkleur As String
    Private _ras As String
    ''' <summary>
    ''' Mother and father each use the same country code and number pair as the animal itself.
    ''' </summary>
    Private _moederLandcode As String
    Private _moederLevensnummer As String
    Private _vaderLandcode As String
    Private _vaderLevensnummer As String
    ''' <summary>
    ''' Only the father side has an origin UBN; the mother pair has no matching field.
    ''' </summary>
    Private _vaderHerkomstUBN As String
    ''' <summary>
    ''' Origin, destination and dealer fields share one shape: UBN, BeslagnrBE and name, plus a
    ''' country code for origin and destination.
    ''' </summary>
    Private _herkomstUBN As String
    Private _herkomstBeslagnrBE As String
    Private _herkomstNaam As String
    ''' <summary>
    ''' The origin country code sits apart from the animal's own _landcode, and the two are never
    ''' compared, so they may differ or both be Nothing.
    ''' </summary>
    Private _herkomstLandcode As String
    Private _bestemmingUBN As String
    Private _bestemmingBeslagnrBE As String
    Private _bestemmingNaam As String
    ''' <summary>
    ''' The destination group mirrors the origin group field for field, so code that maps one can
    ''' follow the same order for the other.
    ''' </summary>
    Private _bestemmingLandcode As String
    ''' <summary>
    ''' Loading and unloading each keep date and time as separate strings. Nothing here combines or
    ''' checks them.
    ''' </summary>
    Private _laaddatum As String
    ''' <summary>
    ''' A time with no date, or a date with no time, is stored as it is; nothing needs both halves
    ''' to be filled.
    ''' </summary>
    Private _laadtijd As String
    Private _losdatum As String
    Private _lostijd As String
    ''' <summary>
    ''' The dealer group has an Erkenningsnummer where origin and destination have a UBN, and it has
    ''' no country code.
    ''' </summary>
    Private _handelaarErkenningsnummer As String
    Private _handelaarBeslagnrBE As String
    Private _handelaarNaam As String
    ''' <summary>
    ''' The two passport fields are independent strings, so either can be set without the other.
    ''' </summary>
    Private _paspoortVersienrBE As String
    Private _paspoortBestalgnrBE As String
    ''' <summary>
    ''' Weight and amount are text, so the decimal separator and units follow the sender, and
    ''' nothing here converts them.
    ''' </summary>
    Private _gewicht As String
    ''' <summary>
    ''' The amount carries no currency field of its own, so whatever the text holds is all there is.
    ''' </summary>
    Private _bedrag As String
    ''' <summary>
    ''' The code and the description are separate fields and nothing keeps them in step; changing
    ''' the code leaves the old description in place.
    ''' </summary>
    Private _productiedoelCode As String
    Private _productiedoelBeschrijving As String
    ''' <summary>
    ''' A _JN flag stored as free text. Nothing here limits which values it can hold.
    ''' </summary>
    Private _vKI_JN As String
    ''' <summary>
    ''' The end reason is free text and is not tied to the slaughter list, so it can be filled while
    ''' Slacht is Nothing, or the other way round.
    ''' </summary>
    Private _redenEinde As String
    ''' <summary>
    ''' A count kept as text. It is not derived from the birth date here.
    ''' </summary>
    Private _levensdagen As String
    ''' <summary>
    ''' This date is text like the others and has no time part beside it.
    ''' </summary>
    Private _aanvoerdatumHouder As String
    ''' <summary>
    ''' The collection place has a UBN and a date but no name or country code, unlike the origin and
    ''' destination groups.
    ''' </summary>
    Private _verzamelplaatsUBN As String
    Private _verzamelplaatsDatum As String
    ''' <summary>
    ''' A code and description pair with the same lack of linkage as the production purpose pair
    ''' above.
    ''' </summary>
    Private _opmerkingCode As String
    Private _opmerkingBeschrijving As String
    ''' <summary>
    ''' The three lists start as Nothing rather than empty. Callers must create them before adding,
    ''' and readers must allow for Nothing.
    ''' </summary>
    Private _geneesmiddelen As List(Of Geneesmiddel)
    ''' <summary>
    ''' Holds HBMeting items; a Dier may carry any number of them, including none, or Nothing when
    ''' the list was never created.
    ''' </summary>
    Private _hBMetingen As List(Of HBMeting)
    ''' <summary>
    ''' Holds Slachting items in whatever order the caller added them; nothing sorts or deduplicates
    ''' them.
    ''' </summary>
    Private _slacht As List(Of Slachting)

    ''' <summary>
    ''' Does nothing, so every string field starts as Nothing rather than an empty string, and every
    ''' list as Nothing.
    ''' </summary>
    Public Sub New()
        'niets
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Byte, so only 0 to 255 fit. A larger Integer fails at the caller's conversion, before this
    ''' setter runs.
    ''' </summary>
    Public Property Diersoort() As Byte
        Get
            ' Returns the stored byte directly, 0 if never assigned.
            Return _diersoort
        End Get
        Set(ByVal value As Byte)
            _diersoort = value
        End Set
    End Property

    ''' <summary>
    ''' Like every string property in this class, it accepts Nothing and empty strings alike and
    ''' keeps them distinct: setting "" reads back "", not Nothing.
    ''' </summary>
    Public Property Landcode() As String
        Get
            Return _landcode
        End Get
        Set(ByVal value As String)
            ' Stored unchanged, with no trimming or case change, so "nl" and "NL" remain two
            ' different values.
            _landcode = value
        End Set
    End Property

    Public Property Levensnummer() As String
        Get
            Return _levensnummer
        End Get
        Set(ByVal value As String)
            ' No format or check digit is tested; any string, including Nothing, replaces the
            ' previous number.
            _levensnummer = value
        End Set
    End Property

    Public Property Geboortedatum() As String
        Get
            Return _geboortedatum
        End Get
        Set(ByVal value As String)
            ' The birth date is not used to fill Levensdagen or any other field; the two are set
            ' separately.
            _geboortedatum = value
        End Set
    End Property

    Public Property Geslacht() As String
        Get
            Return _geslacht
        End Get
        Set(ByVal value As String)
            _geslacht = value
        End Set
    End Property

    Public Property Haarkleur() As String
        Get
            Return _haarkleur
        End Get
        Set(ByVal value As String)
            _haarkleur = value
        End Set
    End Property

    Public Property Ras() As String
        Get
            Return _ras
        End Get
        Set(ByVal value As String)
            _ras = value
        End Set
    End Property

    Public Property MoederLandcode() As String
        Get
            Return _moederLandcode
        End Get
        Set(ByVal value As String)
            ' Setting the mother's country code does not clear or require MoederLevensnummer, so a
            ' half-filled parent pair is possible.
            _moederLandcode = value
        End Set
    End Property

    Public Property MoederLevensnummer() As String
        Get
            Return _moederLevensnummer
        End Get
        Set(ByVal value As String)
            _moederLevensnummer = value
        End Set
    End Property

    Public Property VaderLandcode() As String
        Get
            Return _vaderLandcode
        End Get
        Set(ByVal value As String)
            _vaderLandcode = value
        End Set
    End Property

    Public Property VaderLevensnummer() As String
        Get
            Return _vaderLevensnummer
        End Get
        Set(ByVal value As String)
            _vaderLevensnummer = value
        End Set
    End Property

    Public Property VaderHerkomstUBN() As String
        Get
            Return _vaderHerkomstUBN
        End Get
        Set(ByVal value As String)
            ' Stored on its own, with no link to HerkomstUBN, even if both hold the same text.
            _vaderHerkomstUBN = value
        End Set
    End Property

    Public Property HerkomstUBN() As String
        Get
            Return _herkomstUBN
        End Get
        Set(ByVal value As String)
            ' A plain overwrite; the other origin fields keep their old values when this one
            ' changes.
            _herkomstUBN = value
        End Set
    End Property

    Public Property HerkomstBeslagnrBE() As String
        Get
            Return _herkomstBeslagnrBE
        End Get
        Set(ByVal value As String)
            _herkomstBeslagnrBE = value
        End Set
    End Property

    Public Property HerkomstNaam() As String
        Get
            Return _herkomstNaam
        End Get
        Set(ByVal value As String)
            _herkomstNaam = value
        End Set
    End Property

    Public Property HerkomstLandcode() As String
        Get
            Return _herkomstLandcode
        End Get
        Set(ByVal value As String)
            ' Not validated against any country list; any string is kept.
            _herkomstLandcode = value
        End Set
    End Property

    Public Property BestemmingUBN() As String
        Get
            Return _bestemmingUBN
        End Get
        Set(ByVal value As String)
            _bestemmingUBN = value
        End Set
    End Property

    Public Property BestemmingBeslagnrBE() As String
        Get
            Return _bestemmingBeslagnrBE
        End Get
        Set(ByVal value As String)
            _bestemmingBeslagnrBE = value
        End Set
    End Property

    Public Property BestemmingNaam() As String
        Get
            Return _bestemmingNaam
        End Get
        Set(ByVal value As String)
            _bestemmingNaam = value
        End Set
    End Property

    Public Property BestemmingLandcode() As String
        Get
            Return _bestemmingLandcode
        End Get
        Set(ByVal value As String)
            ' As with HerkomstLandcode, no list of allowed codes is applied.
            _bestemmingLandcode = value
        End Set
    End Property

    Public Property Laaddatum() As String
        Get
            Return _laaddatum
        End Get
        Set(ByVal value As String)
            ' Setting the loading date leaves Laadtijd alone, so an older time can stay paired
            ' with a new date.
            _laaddatum = value
        End Set
    End Property

    Public Property Laadtijd() As String
        Get
            Return _laadtijd
        End Get
        Set(ByVal value As String)
            _laadtijd = value
        End Set
    End Property

    Public Property Losdatum() As String
        Get
            Return _losdatum
        End Get
        Set(ByVal value As String)
            ' No check that the unloading date comes after the loading date; both are opaque text.
            _losdatum = value
        End Set
    End Property

    Public Property Lostijd() As String
        Get
            Return _lostijd
        End Get
        Set(ByVal value As String)
            _lostijd = value
        End Set
    End Property

    Public Property HandelaarErkenningsnummer() As String
        Get
            Return _handelaarErkenningsnummer
        End Get
        Set(ByVal value As String)
            ' The dealer fields are each set on their own; leaving any of them Nothing is allowed.
            _handelaarErkenningsnummer = value
        End Set
    End Property

    Public Property HandelaarBeslagnrBE() As String
        Get
            Return _handelaarBeslagnrBE
        End Get
        Set(ByVal value As String)
            _handelaarBeslagnrBE = value
        End Set
    End Property

    Public Property HandelaarNaam() As String
        Get
            Return _handelaarNaam
        End Get
        Set(ByVal value As String)
            _handelaarNaam = value
        End Set
    End Property

    Public Property PaspoortVersienrBE() As String
        Get
            Return _paspoortVersienrBE
        End Get
        Set(ByVal value As String)
            ' Passport fields pass through untouched, so leading zeros in the text are kept.
            _paspoortVersienrBE = value
        End Set
    End Property

    Public Property PaspoortBestalgnrBE() As String
        Get
            Return _paspoortBestalgnrBE
        End Get
        Set(ByVal value As String)
            _paspoortBestalgnrBE = value
        End Set
    End Property

    Public Property Gewicht() As String
        Get
            Return _gewicht
        End Get
        Set(ByVal value As String)
            ' Text such as "512,5" or "512.5" is stored as is; a reader that parses it must pick
            ' the culture itself.
            _gewicht = value
        End Set
    End Property

    Public Property Bedrag() As String
        Get
            Return _bedrag
        End Get
        Set(ByVal value As String)
            ' The amount is never added up or compared to a weight here; any arithmetic belongs to
            ' the caller after parsing.
            _bedrag = value
        End Set
    End Property

    Public Property ProductiedoelCode() As String
        Get
            Return _productiedoelCode
        End Get
        Set(ByVal value As String)
            ' Setting the code does not look up or refresh ProductiedoelBeschrijving.
            _productiedoelCode = value
        End Set
    End Property

    Public Property ProductiedoelBeschrijving() As String
        Get
            Return _productiedoelBeschrijving
        End Get
        Set(ByVal value As String)
            _productiedoelBeschrijving = value
        End Set
    End Property

    Public Property VKI_JN() As String
        Get
            Return _vKI_JN
        End Get
        Set(ByVal value As String)
            ' Whatever text is assigned is returned, so a reader must decide how to treat values
            ' other than the ones it expects, and Nothing.
            _vKI_JN = value
        End Set
    End Property

    Public Property RedenEinde() As String
        Get
            Return _redenEinde
        End Get
        Set(ByVal value As String)
            _redenEinde = value
        End Set
    End Property

    Public Property Levensdagen() As String
        Get
            Return _levensdagen
        End Get
        Set(ByVal value As String)
            ' Assigning here has no effect on Geboortedatum, and no value is worked out from it;
            ' for example "30" stays "30" even if the birth date is changed later.
            _levensdagen = value
        End Set
    End Property

    Public Property AanvoerdatumHouder() As String
        Get
            Return _aanvoerdatumHouder
        End Get
        Set(ByVal value As String)
            _aanvoerdatumHouder = value
        End Set
    End Property

    Public Property VerzamelplaatsUBN() As String
        Get
            Return _verzamelplaatsUBN
        End Get
        Set(ByVal value As String)
            _verzamelplaatsUBN = value
        End Set
    End Property

    Public Property VerzamelplaatsDatum() As String
        Get
            Return _verzamelplaatsDatum
        End Get
        Set(ByVal value As String)
            ' The date is kept with no link to VerzamelplaatsUBN, so either can be set without the
            ' other.
            _verzamelplaatsDatum = value
        End Set
    End Property

    Public Property OpmerkingCode() As String
        Get
            Return _opmerkingCode
        End Get
        Set(ByVal value As String)
            ' As with the production purpose pair, the description is not updated when the code
            ' changes.
            _opmerkingCode = value
        End Set
    End Property

    Public Property OpmerkingBeschrijving() As String
        Get
            Return _opmerkingBeschrijving
        End Get
        Set(ByVal value As String)
            _opmerkingBeschrijving = value
        End Set
    End Property

    Public Property Geneesmiddelen() As List(Of Geneesmiddel)
        Get
            ' Returns the stored list itself, so Add on the result changes this Dier; if the list
            ' was never set, the result is Nothing and calling Add on it throws
            ' NullReferenceException.
            Return _geneesmiddelen
        End Get
        Set(ByVal value As List(Of Geneesmiddel))
            ' Stores the caller's list reference rather than a copy, as HBMetingen and Slacht do
            ' too.
            _geneesmiddelen = value
        End Set
    End Property

    Public Property HBMetingen() As List(Of HBMeting)
        Get
            Return _hBMetingen
        End Get
        Set(ByVal value As List(Of HBMeting))
            ' Giving the same list instance to two Dier objects makes both see every later change
            ' to it.
            _hBMetingen = value
        End Set
    End Property

    Public Property Slacht() As List(Of Slachting)
        Get
            ' Nothing here counts or limits the entries, so a list of any length, including empty,
            ' is returned as stored.
            Return _slacht
        End Get
        Set(ByVal value As List(Of Slachting))
            _slacht = value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' StandardExchange VeeHandel
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class ExchangeVeehandel
    ''' <summary>
    ''' Top of the tree: this holds rides, each Rit holds animals, and each Dier holds its
    ''' medication, HB readings and slaughter records.
    ''' </summary>
    Private _berichtVersie As String
    ''' <summary>
    ''' Identifies the holder by UBN; _houderNummerExtern is a separate identifier, and nothing here
    ''' checks that they agree.
    ''' </summary>
    Private _houderUBN As String
    Private _houderNummerExtern As String
    Private _houderNaam As String
    Private _medewerkerNaam As String
    ''' <summary>
    ''' Rides are held as List(Of Rit); Rit is marked Serializable, so the whole tree can be
    ''' serialized from this root.
    ''' </summary>
    Private _ritten As List(Of Rit)

    ''' <summary>
    ''' Leaves every field Nothing, including the ride list.
    ''' </summary>
    Public Sub New()
        'niets
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Stored and returned as text; nothing in these classes reads it or changes shape based on it.
    ''' </summary>
    Public Property BerichtVersie() As String
        Get
            Return _berichtVersie
        End Get
        Set(ByVal value As String)
            _berichtVersie = value
        End Set
    End Property

    Public Property HouderUBN() As String
        Get
            Return _houderUBN
        End Get
        Set(ByVal value As String)
            _houderUBN = value
        End Set
    End Property

    Public Property HouderNummerExtern() As String
        Get
            Return _houderNummerExtern
        End Get
        Set(ByVal value As String)
            _houderNummerExtern = value
        End Set
    End Property

    Public Property HouderNaam() As String
        Get
            Return _houderNaam
        End Get
        Set(ByVal value As String)
            _houderNaam = value
        End Set
    End Property

    Public Property MedewerkerNaam() As String
        Get
            Return _medewerkerNaam
        End Get
        Set(ByVal value As String)
            _medewerkerNaam = value
        End Set
    End Property

    ''' <summary>
    ''' A root whose Ritten is Nothing and one with an empty list are two different states, and
    ''' readers should allow for both.
    ''' </summary>
    Public Property Ritten() As List(Of Rit)
        Get
            Return _ritten
        End Get
        Set(ByVal value As List(Of Rit))
            ' Keeps the caller's list, so rides added to that list later appear here as well.
            _ritten = value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' A treatment record for one animal. The dates, the treatment count and the end of the waiting
''' period are text and are not checked against each other.
''' </summary>
<Serializable()>
Public Class Geneesmiddel
    ''' <summary>
    ''' First and last treatment dates are separate strings; nothing checks that the first comes
    ''' before the last.
    ''' </summary>
    Private _datumEersteBehandeling As String
    Private _datumLaatsteBehandeling As String
    ''' <summary>
    ''' The number of treatments is text and is not worked out from the two dates.
    ''' </summary>
    Private _aantalBehandelingen As String
    Private _diagnoseBehandeling As String
    Private _geneesmiddelNaam As String
    ''' <summary>
    ''' Kept next to the name as a separate string, with no lookup between them.
    ''' </summary>
    Private _regNLmiddel As String
    ''' <summary>
    ''' The end of the waiting period is not calculated from the treatment dates; it is exactly what
    ''' was set.
    ''' </summary>
    Private _datumEindeWachttermijn As String


    ''' <summary>
    ''' Leaves all seven string fields Nothing.
    ''' </summary>
    Public Sub New()
        'niets
    End Sub

#Region "Properties"
    Public Property DatumEersteBehandeling() As String
        Get
            Return _datumEersteBehandeling
        End Get
        Set(ByVal value As String)
            _datumEersteBehandeling = value
        End Set
    End Property

    Public Property DatumLaatsteBehandeling() As String
        Get
            Return _datumLaatsteBehandeling
        End Get
        Set(ByVal value As String)
            _datumLaatsteBehandeling = value
        End Set
    End Property

    ''' <summary>
    ''' A value such as "3" is stored as "3"; no parsing takes place, so "three" is accepted too.
    ''' </summary>
    Public Property AantalBehandelingen() As String
        Get
            Return _aantalBehandelingen
        End Get
        Set(ByVal value As String)
            _aantalBehandelingen = value
        End Set
    End Property

    Public Property DiagnoseBehandeling() As String
        Get
            Return _diagnoseBehandeling
        End Get
        Set(ByVal value As String)
            _diagnoseBehandeling = value
        End Set
    End Property

    Public Property GeneesmiddelNaam() As String
        Get
            Return _geneesmiddelNaam
        End Get
        Set(ByVal value As String)
            _geneesmiddelNaam = value
        End Set
    End Property

    Public Property RegNLmiddel() As String
        Get
            Return _regNLmiddel
        End Get
        Set(ByVal value As String)
            _regNLmiddel = value
        End Set
    End Property

    Public Property DatumEindeWachttermijn() As String
        Get
            Return _datumEindeWachttermijn
        End Get
        Set(ByVal value As String)
            ' A plain overwrite with no comparison to DatumLaatsteBehandeling.
            _datumEindeWachttermijn = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' One HB reading for one animal. Values, amounts, counts and dates are all text, so their units
''' and formats follow the sender.
''' </summary>
<Serializable()>
Public Class HBMeting
    ''' <summary>
    ''' Department and sequence number are separate strings; nothing here makes the sequence unique
    ''' within a department.
    ''' </summary>
    Private _afdeling As String
    Private _volgnummer As String
    ''' <summary>
    ''' Another _JN flag stored as free text.
    ''' </summary>
    Private _eersteDier_JN As String
    Private _koppelnummer As String
    ''' <summary>
    ''' Age in weeks is stored as text and is not derived from any date in this class or from
    ''' Dier.Geboortedatum.
    ''' </summary>
    Private _leeftijdWeken As String
    Private _hemaWeeknummer As String
    ''' <summary>
    ''' The measurement date and the measurement number are independent, so two readings can share a
    ''' number or a date.
    ''' </summary>
    Private _hBMeetDatum As String
    Private _hBMetingnr As String
    ''' <summary>
    ''' The value, the CC amount, the count and the expectation are all opaque text; nothing
    ''' compares the value with the expectation.
    ''' </summary>
    Private _hBWaarde As String
    Private _hBBijspuitenCC As String
    Private _hBBuispuitenAantalMaal As String
    Private _hBVerwachting As String


    ''' <summary>
    ''' Leaves all twelve string fields Nothing.
    ''' </summary>
    Public Sub New()
        'niets
    End Sub

#Region "Properties"
    Public Property Afdeling() As String
        Get
            Return _afdeling
        End Get
        Set(ByVal value As String)
            _afdeling = value
        End Set
    End Property

    Public Property Volgnummer() As String
        Get
            Return _volgnummer
        End Get
        Set(ByVal value As String)
            _volgnummer = value
        End Set
    End Property

    Public Property EersteDier_JN() As String
        Get
            Return _eersteDier_JN
        End Get
        Set(ByVal value As String)
            ' Like VKI_JN in Dier, any text is kept, including Nothing.
            _eersteDier_JN = value
        End Set
    End Property

    Public Property Koppelnummer() As String
        Get
            Return _koppelnummer
        End Get
        Set(ByVal value As String)
            _koppelnummer = value
        End Set
    End Property

    Public Property LeeftijdWeken() As String
        Get
            Return _leeftijdWeken
        End Get
        Set(ByVal value As String)
            _leeftijdWeken = value
        End Set
    End Property

    Public Property HemaWeeknummer() As String
        Get
            Return _hemaWeeknummer
        End Get
        Set(ByVal value As String)
            _hemaWeeknummer = value
        End Set
    End Property

    Public Property HBMeetDatum() As String
        Get
            Return _hBMeetDatum
        End Get
        Set(ByVal value As String)
            _hBMeetDatum = value
        End Set
    End Property

    Public Property HBMetingnr() As String
        Get
            Return _hBMetingnr
        End Get
        Set(ByVal value As String)
            _hBMetingnr = value
        End Set
    End Property

    Public Property HBWaarde() As String
        Get
            Return _hBWaarde
        End Get
        Set(ByVal value As String)
            ' No unit or range is enforced; the reader decides how to parse the value.
            _hBWaarde = value
        End Set
    End Property

    Public Property HBBijspuitenCC() As String
        Get
            Return _hBBijspuitenCC
        End Get
        Set(ByVal value As String)
            _hBBijspuitenCC = value
        End Set
    End Property

    Public Property HBBuispuitenAantalMaal() As String
        Get
            Return _hBBuispuitenAantalMaal
        End Get
        Set(ByVal value As String)
            _hBBuispuitenAantalMaal = value
        End Set
    End Property

    Public Property HBVerwachting() As String
        Get
            Return _hBVerwachting
        End Get
        Set(ByVal value As String)
            _hBVerwachting = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' One transport ride. AantalDieren is set on its own and is not kept in step with Dieren.Count, so
''' the two can differ.
''' </summary>
<Serializable()> _
Public Class Rit
    Private _melding As String
    Private _transporteurErkenningsnummer As String
    ''' <summary>
    ''' The transporter group follows the dealer group in Dier: an Erkenningsnummer, a BeslagnrBE
    ''' and a name, with no country code.
    ''' </summary>
    Private _transporteurBeslagnrBE As String
    Private _transporteurNaam As String
    ''' <summary>
    ''' The vehicle and trailer plates are independent strings, so a ride with no trailer just
    ''' leaves the second one Nothing.
    ''' </summary>
    Private _autoKenteken As String
    Private _autoAanhangerKenteken As String
    ''' <summary>
    ''' Delivery date and time are separate strings, like loading and unloading in Dier.
    ''' </summary>
    Private _afleverdatum As String
    Private _aflevertijd As String
    ''' <summary>
    ''' The only numeric field of the ride. Because it is a plain Integer, an unset value reads as
    ''' 0.
    ''' </summary>
    Private _aantalDieren As Integer
    ''' <summary>
    ''' Holds the animals of the ride; a Dier may appear in more than one Rit if the caller adds it
    ''' twice, since nothing here prevents that.
    ''' </summary>
    Private _dieren As List(Of Dier)

    ''' <summary>
    ''' Leaves AantalDieren at 0 and every other field Nothing, including Dieren.
    ''' </summary>
    Public Sub New()
        'niets 
    End Sub

#Region "Properties"
    Public Property Melding() As String
        Get
            Return _melding
        End Get
        Set(ByVal value As String)
            _melding = value
        End Set
    End Property

    Public Property TransporteurErkenningsnummer() As String
        Get
            Return _transporteurErkenningsnummer
        End Get
        Set(ByVal value As String)
            _transporteurErkenningsnummer = value
        End Set
    End Property

    Public Property TransporteurBeslagnrBE() As String
        Get
            Return _transporteurBeslagnrBE
        End Get
        Set(ByVal value As String)
            _transporteurBeslagnrBE = value
        End Set
    End Property

    Public Property TransporteurNaam() As String
        Get
            Return _transporteurNaam
        End Get
        Set(ByVal value As String)
            _transporteurNaam = value
        End Set
    End Property

    Public Property AutoKenteken() As String
        Get
            Return _autoKenteken
        End Get
        Set(ByVal value As String)
            _autoKenteken = value
        End Set
    End Property

    Public Property AutoAanhangerKenteken() As String
        Get
            Return _autoAanhangerKenteken
        End Get
        Set(ByVal value As String)
            _autoAanhangerKenteken = value
        End Set
    End Property

    Public Property Afleverdatum() As String
        Get
            Return _afleverdatum
        End Get
        Set(ByVal value As String)
            _afleverdatum = value
        End Set
    End Property

    Public Property Aflevertijd() As String
        Get
            Return _aflevertijd
        End Get
        Set(ByVal value As String)
            _aflevertijd = value
        End Set
    End Property

    Public Property AantalDieren() As Integer
        Get
            ' A Rit whose Dieren list holds 3 entries but whose count was never set returns 0
            ' here, while Dieren.Count is 3.
            Return _aantalDieren
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including negatives and values that do not match
            ' Dieren.Count.
            _aantalDieren = value
        End Set
    End Property

    Public Property Dieren() As List(Of Dier)
        Get
            ' Returns the stored list or Nothing; callers that count animals should check for
            ' Nothing before reading Count.
            Return _dieren
        End Get
        Set(ByVal value As List(Of Dier))
            _dieren = value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' One slaughter result. The three weights and the grading fields are text and are not compared or
''' converted here.
''' </summary>
<Serializable()> _
Public Class Slachting
    ''' <summary>
    ''' The slaughter date and time are separate strings, like loading and unloading in Dier.
    ''' </summary>
    Private _datum As String
    Private _tijd As String
    ''' <summary>
    ''' The sequence number is text, so "7" and "07" are kept as two different values.
    ''' </summary>
    Private _volgnr As String
    ''' <summary>
    ''' Warm, cold and settlement weights are three independent strings; nothing here checks that
    ''' any of them is smaller or larger than another.
    ''' </summary>
    Private _warmgewicht As String
    Private _koudgewicht As String
    Private _afrekengewicht As String
    ''' <summary>
    ''' The grade, fat and colour fields are stored without any code list, so any text the sender
    ''' used is kept.
    ''' </summary>
    Private _seurop As String
    Private _vet As String
    Private _kleur As String


    ''' <summary>
    ''' Leaves all nine string fields Nothing.
    ''' </summary>
    Public Sub New()
        'niets
    End Sub

#Region "Properties"
    Public Property Datum() As String
        Get
            Return _datum
        End Get
        Set(ByVal value As String)
            _datum = value
        End Set
    End Property

    Public Property Tijd() As String
        Get
            Return _tijd
        End Get
        Set(ByVal value As String)
            _tijd = value
        End Set
    End Property

    Public Property Volgnr() As String
        Get
            Return _volgnr
        End Get
        Set(ByVal value As String)
            _volgnr = value
        End Set
    End Property

    Public Property Warmgewicht() As String
        Get
            Return _warmgewicht
        End Get
        Set(ByVal value As String)
            _warmgewicht = value
        End Set
    End Property

    Public Property Koudgewicht() As String
        Get
            Return _koudgewicht
        End Get
        Set(ByVal value As String)
            _koudgewicht = value
        End Set
    End Property

    Public Property Afrekengewicht() As String
        Get
            Return _afrekengewicht
        End Get
        Set(ByVal value As String)
            ' The settlement weight is not computed from the warm or cold weight; it holds only
            ' what was set.
            _afrekengewicht = value
        End Set
    End Property

    Public Property Seurop() As String
        Get
            Return _seurop
        End Get
        Set(ByVal value As String)
            ' Stored unchanged, with no case change or length check.
            _seurop = value
        End Set
    End Property

    Public Property Vet() As String
        Get
            Return _vet
        End Get
        Set(ByVal value As String)
            _vet = value
        End Set
    End Property

    Public Property Kleur() As String
        Get
            Return _kleur
        End Get
        Set(ByVal value As String)
            _kleur = value
        End Set
    End Property
#End Region

End Class
End Namespace
