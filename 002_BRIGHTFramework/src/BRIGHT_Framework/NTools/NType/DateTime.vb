' Provides date helpers: the Monday that starts a given ISO 8601 week, day and month names read
' from ValteVio.Language, and differences between two dates as days, weeks and months. The week
' and month differences pack the remainder into the decimal fraction instead of returning a true
' fraction. mGetNumberOfWeeks builds on mGetNumberOfDays, and mGetDate relies on the ISO week
' helpers of NToolsNExtensionsDateTime.
Imports System.Runtime.CompilerServices
Imports BRIGHT_Framework.NTools.NType

Namespace BRIGHT_Framework.NTools.NType

#Region "DateTime"

    Public Class DateTime

#Region "Public Methods"

        Public Shared Function mGetDate(iYear As Integer, iWeek As Integer) As Date
            Dim result = New Date(iYear, 1, 1)
            ' Moves back to the Monday on or before January 1: Sunday maps to 7, so it steps back
            ' 6 days, while Thursday steps back 3.
            result = result.AddDays(1 - (If(result.DayOfWeek = DayOfWeek.Sunday, 7, CInt(result.DayOfWeek))))
            ' If January 1 is a Friday, that Monday lies in the previous ISO year's last week, so
            ' one 7-day step reaches the Monday of week 1; from a Thursday the loop does not run.
            While NToolsNExtensionsDateTime.mGetWeeknumberYear_Iso8601(result, NToolsNExtensionsDateTime.EFirstDayOfWeek.Monday) < iYear OrElse NToolsNExtensionsDateTime.mGetWeeknumberWeek_Iso8601(result, NToolsNExtensionsDateTime.EFirstDayOfWeek.Monday) < 1
                result = result.AddDays(7)
            End While
            ' Week n starts (n-1)*7 days after week 1's Monday; iWeek is not range-checked, so
            ' week 0 gives the Monday one week earlier.
            result = result.AddDays((iWeek - 1) * 7)

            Return result
        End Function

        ''' <summary>
        ''' Values outside the seven DayOfWeek members return an empty string.
        ''' </summary>
        Public Shared Function mGetDayName(iDayOfWeek As DayOfWeek, Optional iShort As Boolean = False) As String
            Dim result = ""

            Select Case iDayOfWeek
                Case DayOfWeek.Monday
                    result = If(iShort = True, ValteVio.Language.GENERAL_MONDAY_SHORT, ValteVio.Language.GENERAL_MONDAY)
                Case DayOfWeek.Tuesday
                    result = If(iShort = True, ValteVio.Language.GENERAL_TUESDAY_SHORT, ValteVio.Language.GENERAL_TUESDAY)
                Case DayOfWeek.Wednesday
                    result = If(iShort = True, ValteVio.Language.GENERAL_WEDNESDAY_SHORT, ValteVio.Language.GENERAL_WEDNESDAY)
                Case DayOfWeek.Thursday
                    result = If(iShort = True, ValteVio.Language.GENERAL_THURSDAY_SHORT, ValteVio.Language.GENERAL_THURSDAY)
                Case DayOfWeek.Friday
                    result = If(iShort = True, ValteVio.Language.GENERAL_FRIDAY_SHORT, ValteVio.Language.GENERAL_FRIDAY)
                Case DayOfWeek.Saturday
                    result = If(iShort = True, ValteVio.Language.GENERAL_SATURDAY_SHORT, ValteVio.Language.GENERAL_SATURDAY)
                Case DayOfWeek.Sunday
                    result = If(iShort = True, ValteVio.Language.GENERAL_SUNDAY_SHORT, ValteVio.Language.GENERAL_SUNDAY)
            End Select

            Return result
        End Function

        ''' <summary>
        ''' Months outside 1 to 12 return Nothing, unlike mGetDayName, which returns an empty
        ''' string.
        ''' </summary>
        Public Shared Function mGetMonthName(iMonth As Integer, Optional iShort As Boolean = False) As String
            Dim result As String = Nothing

            Select Case iMonth
                Case 1
                    result = If(iShort = True, ValteVio.Language.GENERAL_JANUARY_SHORT, ValteVio.Language.GENERAL_JANUARY)
                Case 2
                    result = If(iShort = True, ValteVio.Language.GENERAL_FEBRUARY_SHORT, ValteVio.Language.GENERAL_FEBRUARY)
                Case 3
                    result = If(iShort = True, ValteVio.Language.GENERAL_MARCH_SHORT, ValteVio.Language.GENERAL_MARCH)
                Case 4
                    result = If(iShort = True, ValteVio.Language.GENERAL_APRIL_SHORT, ValteVio.Language.GENERAL_APRIL)
                Case 5
                    result = If(iShort = True, ValteVio.Language.GENERAL_MAY_SHORT, ValteVio.Language.GENERAL_MAY)
                Case 6
                    result = If(iShort = True, ValteVio.Language.GENERAL_JUNE_SHORT, ValteVio.Language.GENERAL_JUNE)
                Case 7
                    result = If(iShort = True, ValteVio.Language.GENERAL_JULY_SHORT, ValteVio.Language.GENERAL_JULY)
                Case 8
                    result = If(iShort = True, ValteVio.Language.GENERAL_AUGUST_SHORT, ValteVio.Language.GENERAL_AUGUST)
                Case 9
                    result = If(iShort = True, ValteVio.Language.GENERAL_SEPTEMBER_SHORT, ValteVio.Language.GENERAL_SEPTEMBER)
                Case 10
                    result = If(iShort = True, ValteVio.Language.GENERAL_OCTOBER_SHORT, ValteVio.Language.GENERAL_OCTOBER)
                Case 11
                    result = If(iShort = True, ValteVio.Language.GENERAL_NOVEMBER_SHORT, ValteVio.Language.GENERAL_NOVEMBER)
                Case 12
                    result = If(iShort = True, ValteVio.Language.GENERAL_DECEMBER_SHORT, ValteVio.Language.GENERAL_DECEMBER)
            End Select

            Return result
        End Function

        Public Shared Function mGetNumberOfDays(iDateFrom As Date, iDateUntil As Date) As Decimal
            ' Subtracts iDateUntil from iDateFrom, so a later iDateUntil gives a negative count;
            ' Days keeps only whole days, so 2.9 days gives 2.
            Return (iDateFrom - iDateUntil).Days
        End Function

        Public Shared Function mGetNumberOfWeeks(iDateFrom As Date, iDateUntil As Date) As Decimal
            Dim toDays = mGetNumberOfDays(iDateFrom, iDateUntil)
            ' Encodes weeks plus leftover days as a decimal: 17 days gives 2 + 3/10 = 2.3. For
            ' negative counts both parts carry the sign: -17 gives -2 + -0.3 = -2.3.
            Return Math.Truncate(toDays / 7) + (toDays Mod 7) / 10
        End Function

        ''' <summary>
        ''' Unlike mGetNumberOfDays, the result is positive when iDateUntil is the later date.
        ''' </summary>
        Public Shared Function mGetNumberOfMonths(iDateFrom As Date, iDateUntil As Date) As Decimal
            Dim m1 = iDateFrom.Year * 12 + iDateFrom.Month
            Dim m2 = (iDateUntil.Year * 12 + iDateUntil.Month)
            Dim numMonths = (m2 - m1)
            Dim numDays = iDateUntil.Day - iDateFrom.Day
            ' When the end day falls before the start day, one month is borrowed. From day 20 of a
            ' 31-day month to day 5 two months on, numMonths 2 and numDays -15 become 1 and 31 -
            ' 15 = 16.
            If numDays < 0 Then
                ' This is the last day of iDateFrom's month; DateSerial rolls month 13 over into
                ' January of the next year.
                Dim dayspreviousMonth As Date = DateSerial(iDateFrom.Year, iDateFrom.Month + 1, 1).AddDays(-1)
                numMonths = numMonths - 1
                numDays = dayspreviousMonth.Day + numDays
            End If
            ' Days fill the hundredths, so 1 month and 16 days returns 1.16; days never exceed 30,
            ' so they always fit in two places.
            Return numMonths + numDays / 100
        End Function

#End Region

    End Class

#End Region

End Namespace
