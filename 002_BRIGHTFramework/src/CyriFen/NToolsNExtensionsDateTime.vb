' Adds DateTime extension helpers: a weekday position relative to a chosen first day, the ISO 8601
' week number and week year, the Monday that starts a date's week, readable names, compact
' sortable keys and fixed dd-MM-yyyy style strings. The ISO week and ISO year both come from the
' Thursday of the date's Monday-based week, and mGetFormatedYearWeek_Iso8601 joins them, so the
' year and the week it prints describe the same week. The name helpers pass the work on to
' NTools.NType.DateTime. The obsolete members are flagged as errors, so any call to them fails to
' compile.
Namespace BRIGHT_Framework
Public Module NToolsNExtensionsDateTime

    ''' <summary>
    ''' Numbers 1 to 7 start at Sunday, the same order as the VB FirstDayOfWeek values that
    ''' mGetDaynumber maps them to.
    ''' </summary>
    Public Enum EFirstDayOfWeek
        [Sunday] = 1
        [Monday] = 2
        [Tuesday] = 3
        [Wednesday] = 4
        [Thursday] = 5
        [Friday] = 6
        [Saturday] = 7
    End Enum

    ''' <summary>
    ''' Returns the date's position, 1 to 7, in a week that starts on iFirstDayOfWeek. A Wednesday
    ''' gives 3 with the default Monday start and 4 with a Sunday start. A value outside the enum
    ''' keeps FirstDayOfWeek.System.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function mGetDaynumber(iDate As DateTime, Optional iFirstDayOfWeek As EFirstDayOfWeek = EFirstDayOfWeek.Monday) As Integer
        Dim vFirstDayOfWeek As FirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.System

        Select Case iFirstDayOfWeek
            Case EFirstDayOfWeek.Monday
                vFirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Monday
            Case EFirstDayOfWeek.Tuesday
                vFirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Tuesday
            Case EFirstDayOfWeek.Wednesday
                vFirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Wednesday
            Case EFirstDayOfWeek.Thursday
                vFirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Thursday
            Case EFirstDayOfWeek.Friday
                vFirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Friday
            Case EFirstDayOfWeek.Saturday
                vFirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Saturday
            Case EFirstDayOfWeek.Sunday
                vFirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Sunday
        End Select

        Return Microsoft.VisualBasic.DateAndTime.Weekday(iDate, vFirstDayOfWeek)
    End Function

    ''' <summary>
    ''' Find the 'ISO 8601' number of the week of a given date
    ''' </summary>
    '''@created: 2010-05-29
    <Obsolete("Use mGetWeeknumberYear_Iso8601", True)> Public Function mGetWeeknumberYear(iDate As DateTime, Optional iFirstDayOfWeek As EFirstDayOfWeek = EFirstDayOfWeek.Monday) As Integer
        Return -1
    End Function

    ''' <summary>
    ''' Find the 'ISO 8601' number of the week of a given date
    ''' </summary>
    '''@created: 2010-05-29
    <Obsolete("Use mGetWeeknumberYear_Iso8601", True)> Public Function mGetWeeknumberWeek(iDate As DateTime, Optional iFirstDayOfWeek As EFirstDayOfWeek = EFirstDayOfWeek.Monday) As Integer
        Return -1
    End Function

    ''' <summary>
    ''' Find the 'ISO 8601' number of the week of a given date
    ''' </summary>
    '''@created: 2013-11-12
    <System.Runtime.CompilerServices.Extension>
    Public Function mGetWeeknumberWeek_Iso8601(ByVal iDate As DateTime, Optional iFirstDayOfWeek As EFirstDayOfWeek = EFirstDayOfWeek.Monday) As Integer
        Dim vDate0 = iDate

        ' Mod binds before +, so this is 1 + ((DayOfWeek + 6) Mod 7), which runs from Monday 1 to
        ' Sunday 7; Sunday (0) gives 1 + 6 = 7.
        Dim vDayNumber As Integer = CInt(1 + (vDate0.DayOfWeek + 6) Mod 7)
        ' Moves to the Thursday of the same Monday-based week; ISO 8601 puts the week in the year
        ' that holds this Thursday.
        Dim vDate1 = vDate0.AddDays(4 - vDayNumber)
        Dim vYear As Integer = vDate1.Year
        Dim vDate2 = New DateTime(vYear, 1, 1)

        ' Counts whole weeks from 1 January of the Thursday's year, plus one. A Friday 1 January
        ' has day number 5, so the Thursday is 31 December of the year before. In a leap year that
        ' is 365 days after its 1 January: floor(52.14) + 1 = 53. A time of day adds less than one
        ' day, which cannot cross a multiple of 7.
        Return CInt(Math.Floor((vDate1 - vDate2).TotalDays / 7) + 1)
    End Function

    ''' <summary>
    ''' Find the 'ISO 8601' year of the week of a given date
    ''' </summary>
    '''@created: 2013-11-12
    <System.Runtime.CompilerServices.Extension>
    Public Function mGetWeeknumberYear_Iso8601(ByVal iDate As DateTime, Optional iFirstDayOfWeek As EFirstDayOfWeek = EFirstDayOfWeek.Monday) As Integer
        Dim vDate0 = iDate

        Dim vDayNumber As Integer = CInt(1 + (vDate0.DayOfWeek + 6) Mod 7)
        Dim vDate1 = vDate0.AddDays(4 - vDayNumber)

        ' Can differ from iDate.Year around New Year; the Friday 1 January above returns the
        ' previous year.
        Return vDate1.Year
    End Function


    ''' <summary>
    ''' Find the first date (Monday) of the week of a given date
    ''' </summary>
	<System.Runtime.CompilerServices.Extension>
		Public Function mGetWeeknumberFirstDate(ByVal iDate As DateTime, Optional iFirstDayOfWeek As EFirstDayOfWeek = EFirstDayOfWeek.Monday) As DateTime
			Dim vDate0 = iDate

			' Steps back to Monday. A Wednesday (3) adds -2. A Sunday counts as 7 and adds -6, so
			' it joins the week before it. The time of day is kept.
			vDate0 = vDate0.AddDays(1 - If(vDate0.DayOfWeek = DayOfWeek.Sunday, 7, vDate0.DayOfWeek))

			Return vDate0
		End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetName(iDate As DateTime, Optional iShort As Boolean = False) As String
        ' The day has no leading zero, so day 5 gives "5 <month name> <year>".
        Return "" & iDate.Day & " " & iDate.mGetNameMonth(iShort) & " " & iDate.Year
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetNameDay(iDate As DateTime, Optional iShort As Boolean = False) As String
        Return NTools.NType.DateTime.mGetDayName(iDate.DayOfWeek, iShort)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetNameMonth(iDate As DateTime, Optional iShort As Boolean = False) As String
        Return NTools.NType.DateTime.mGetMonthName(iDate.Month, iShort)
    End Function


    ''' <summary>
    ''' Fixed-width digits, so these keys sort in time order as plain strings.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function mGetKeyDate(iDate As DateTime) As String
        Return String.Format("{0:yyyyMMdd}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetKeyTime(iDate As DateTime) As String
        Return String.Format("{0:HHmmss}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetKeyDateTime(iDate As DateTime) As String
        Return String.Format("{0:yyyyMMddHHmmss}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetFormatedDate(iDate As DateTime) As String
        ' The dashes are literal, so the culture only shows in the time formats below, where each
        ' ":" becomes the culture's time separator.
        Return String.Format(Globalization.CultureInfo.CurrentCulture, "{0:dd-MM-yyyy}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetFormatedDateShort(iDate As DateTime) As String
        Return String.Format(Globalization.CultureInfo.CurrentCulture, "{0:dd-MM}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetFormatedDateShortYear(iDate As DateTime) As String
        Return String.Format(Globalization.CultureInfo.CurrentCulture, "{0:dd-MM-yy}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetFormatedDateTime(iDate As DateTime) As String
        Return String.Format(Globalization.CultureInfo.CurrentCulture, "{0:dd-MM-yyyy HH:mm:ss}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetFormatedDateTimeShort(iDate As DateTime) As String
            Return String.Format(Globalization.CultureInfo.CurrentCulture, "{0:dd-MM-yyyy HH:mm}", iDate)
        End Function

    <Runtime.CompilerServices.Extension()> Public Function mGetFormatedTime(iDate As DateTime) As String
        Return String.Format(Globalization.CultureInfo.CurrentCulture, "{0:HH:mm:ss}", iDate)
    End Function

    <Runtime.CompilerServices.Extension()> <Obsolete("Use mGetFormatedYearWeek_Iso8601", True)> Public Function mGetFormatedYearWeek(iDate As DateTime, Optional iSplitByDash As Boolean = True) As String
        Return ""
    End Function

    ''' <summary>
    ''' Pads the year to 4 digits and the week to 2, giving yyyy-05, or yyyy05 when iSplitByDash is
    ''' False.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function mGetFormatedYearWeek_Iso8601(iDate As DateTime, Optional iSplitByDash As Boolean = True) As String
        Dim vResult As String = ""

        'Jaar en week
        vResult &= iDate.mGetWeeknumberYear_Iso8601().ToString("0000")
        If iSplitByDash = True Then vResult &= "-"
        vResult &= iDate.mGetWeeknumberWeek_Iso8601().ToString("00")

        Return vResult
    End Function

    End Module
End Namespace
