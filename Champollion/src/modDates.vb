' Turns free-text historical dates into a day, month and year tagged with a calendar (Gregorian,
' Julian, republican or Hebrew), then validates them, renders them as text and converts them to
' and from Julian day numbers. The string constructor runs a fixed pipeline. It normalises the
' text, splits it on space, slash, dash or point, and drops a leading word found in DateModifiers.
' It then either reads numeric fields in day-month-year order or locates a month name in the
' months tables, which also selects the calendar. IsValidDate returns the DATE_ISINVALID or
' DATE_ISOUTDATED code that DateToText and ToJulianDay test before doing their work. The Roman
' numeral helpers let years be written as Roman numerals on input and republican years be printed
' that way on output.
Imports Microsoft.VisualBasic.DateAndTime

Module modDates
    ''' <summary>
    ''' Callers test these codes with a bitwise And, but IsValidDate returns at most one of them at
    ''' a time, so a result is 0, 1 or 2.
    ''' </summary>
    Public Const DATE_ISINVALID As Integer = 1
    Public Const DATE_ISOUTDATED As Integer = 2

    ''' <summary>
    ''' Ordered from largest to smallest, with the subtractive pairs included, so the greedy loop in
    ''' DecimalToRoman can take the first entry that fits. It must stay aligned index by index with
    ''' RomanItemsValues.
    ''' </summary>
    Public RomanItems() As String = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
    Public RomanItemsValues() As Integer = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}

    ''' <summary>
    ''' The constructor only compares the first token of the date against every entry here and drops
    ''' it on a match; it does not record which modifier was found. Because each row starts with "",
    ''' an empty first token also counts as a match.
    ''' </summary>
    Public DateModifiers()() As String = {
        New String() {"", apiMessages_1612, apiMessages_1613, apiMessages_1614, apiMessages_184, apiMessages_1615, apiMessages_1616, apiMessages_1617},
        New String() {"", apiMessages_1612, apiMessages_1613, "/", "/", apiMessages_1615, apiMessages_1616, apiMessages_1617},
        New String() {"", apiMessages_1618, apiMessages_1619, apiMessages_1620, apiMessages_1621, apiMessages_1622, apiMessages_1623, apiMessages_24},
        New String() {"", apiMessages_1624, apiMessages_1625, apiMessages_1620, apiMessages_1621, apiMessages_1622, apiMessages_1623, apiMessages_24},
        New String() {"", apiMessages_1626, apiMessages_1627, apiMessages_1620, apiMessages_1621, apiMessages_1628, apiMessages_1623, apiMessages_24},
        New String() {"", apiMessages_1629, apiMessages_1630, apiMessages_1631, apiMessages_1632, apiMessages_1633, apiMessages_1623, apiMessages_24},
        New String() {"", apiMessages_1634, apiMessages_1635, apiMessages_1614, apiMessages_184, apiMessages_1615, apiMessages_1616, ""},
        New String() {"", apiMessages_1634, apiMessages_1635, "/", "/", apiMessages_1615, apiMessages_1616, ""},
        New String() {"", apiMessages_1636, apiMessages_1637, apiMessages_1638, apiMessages_1639, apiMessages_1640, apiMessages_1641, apiMessages_1642},
        New String() {"", apiMessages_1643, apiMessages_1644, apiMessages_1638, apiMessages_1639, apiMessages_1640, apiMessages_1641, apiMessages_1642},
        New String() {"", apiMessages_1645, apiMessages_1646, apiMessages_1638, apiMessages_1639, apiMessages_1647, apiMessages_1641, apiMessages_1642},
        New String() {"", apiMessages_1648, apiMessages_1649, apiMessages_1650, apiMessages_1651, apiMessages_1652, apiMessages_1641, apiMessages_1642}
    }

    ''' <summary>
    ''' Element 0 of each row tags the calendar ("g", "r", "h") and elements 1 to 13 are month
    ''' names, so Array.IndexOf returns the month number directly. DateToText prints names from rows
    ''' 0, 2 and 4. The "" in slot 13 of the Gregorian rows never matches, because only non-empty
    ''' tokens are looked up.
    ''' </summary>
    Public months()() As String = {
        New String() {"g", apiMessages_1654, apiMessages_1655, apiMessages_1656, apiMessages_1657, apiMessages_1658, apiMessages_1659, apiMessages_1660, apiMessages_1661, apiMessages_1662, apiMessages_1663, apiMessages_1664, apiMessages_1665, ""},
        New String() {"g", apiMessages_1666, apiMessages_1667, apiMessages_1668, apiMessages_1669, apiMessages_1658, apiMessages_1670, apiMessages_1671, apiMessages_1672, apiMessages_1673, apiMessages_1674, apiMessages_1675, apiMessages_1676, ""},
        New String() {"r", apiMessages_1677, apiMessages_1678, apiMessages_1679, apiMessages_1680, apiMessages_1681, apiMessages_1682, apiMessages_1683, apiMessages_1684, apiMessages_1685, apiMessages_1686, apiMessages_1687, apiMessages_1688, apiMessages_1689},
        New String() {"r", apiMessages_1690, apiMessages_1691, apiMessages_1692, apiMessages_1693, apiMessages_1694, apiMessages_1695, apiMessages_1696, apiMessages_1697, apiMessages_1698, apiMessages_1699, apiMessages_1700, apiMessages_1701, apiMessages_1702},
        New String() {"h", apiMessages_1704, apiMessages_1705, apiMessages_1706, apiMessages_1707, apiMessages_1708, apiMessages_1709, apiMessages_1710, apiMessages_1711, apiMessages_1712, apiMessages_1713, apiMessages_1714, apiMessages_1715, apiMessages_1716},
        New String() {"h", apiMessages_1704, apiMessages_1705, apiMessages_1706, apiMessages_1707, apiMessages_1708, apiMessages_1709, apiMessages_1710, apiMessages_1711, apiMessages_1712, apiMessages_1713, apiMessages_1717, apiMessages_1715, apiMessages_1718},
        New String() {"h", apiMessages_1719, apiMessages_1720, apiMessages_1721, apiMessages_1722, apiMessages_1723, apiMessages_1724, apiMessages_1725, apiMessages_1726, apiMessages_1712, apiMessages_1727, apiMessages_1728, apiMessages_1715, apiMessages_1729},
        New String() {"g", apiMessages_1730, apiMessages_1731, apiMessages_1732, apiMessages_1733, apiMessages_1734, apiMessages_1735, apiMessages_1736, apiMessages_1737, apiMessages_1738, apiMessages_1739, apiMessages_1740, apiMessages_1741, ""},
        New String() {"g", apiMessages_1742, apiMessages_1743, apiMessages_1744, apiMessages_1745, apiMessages_1734, apiMessages_1746, apiMessages_1747, apiMessages_1748, apiMessages_1749, apiMessages_1750, apiMessages_1751, apiMessages_1752, ""},
        New String() {"r", apiMessages_1753, apiMessages_1754, apiMessages_1755, apiMessages_1756, apiMessages_1757, apiMessages_1758, apiMessages_1759, apiMessages_1760, apiMessages_1761, apiMessages_1762, apiMessages_1763, apiMessages_1764, apiMessages_1765},
        New String() {"r", apiMessages_1766, apiMessages_1767, apiMessages_1768, apiMessages_1769, apiMessages_1770, apiMessages_1771, apiMessages_1772, apiMessages_1773, apiMessages_1774, apiMessages_1775, apiMessages_1776, apiMessages_1777, apiMessages_1778},
        New String() {"h", apiMessages_1779, apiMessages_1780, apiMessages_1781, apiMessages_1782, apiMessages_1783, apiMessages_1784, apiMessages_1785, apiMessages_1786, apiMessages_1787, apiMessages_1788, apiMessages_1789, apiMessages_1790, apiMessages_1791},
        New String() {"h", apiMessages_1779, apiMessages_1780, apiMessages_1781, apiMessages_1782, apiMessages_1783, apiMessages_1784, apiMessages_1785, apiMessages_1786, apiMessages_1787, apiMessages_1788, apiMessages_1792, apiMessages_1790, apiMessages_1793},
        New String() {"h", apiMessages_1794, apiMessages_1795, apiMessages_1796, apiMessages_1797, apiMessages_1798, apiMessages_1799, apiMessages_1800, apiMessages_1801, apiMessages_1787, apiMessages_1802, apiMessages_1803, apiMessages_1790, apiMessages_1804}
    }

    Public Enum calendar
        gregorian
        julian
        republican
        jewish
    End Enum

    Public Enum dateModifier
        exact
        estimated
        calculated
        before
        after
        around

        betweenAnd 'not used yet
        fromTo
    End Enum

    Public Class historicPeriod
        Public modifier As dateModifier

        Public dateStart As historicDate
        Public dateEnd As historicDate
    End Class

    ''' <summary>
    ''' A day or month of 0 means the part was not given, and a year of 0 marks the date invalid. A
    ''' negative year is printed as an absolute value with a suffix in the Julian branch of
    ''' DateToText.
    ''' </summary>
    Public Class historicDate
        Public calendar As calendar

        Public day As Integer
        Public month As Integer
        Public year As Integer

        ''' <summary>
        ''' Added to the day count of each Tishri start in GetHebrewYearData so that the result is a
        ''' Julian day number comparable with the other calendars.
        ''' </summary>
        Private Const HEBREW_CALENDAR_EPOCH As Long = 347996
        ''' <summary>
        ''' Divisor used to split lunations into chunks and to carry leftover halakim into whole
        ''' days.
        ''' </summary>
        Private Const HALAKIM_IN_DAY As Long = 25920

        ''' <summary>
        ''' The parameterless constructor yields today's date in the Gregorian calendar.
        ''' </summary>
        Public Sub New()
            calendar = calendar.gregorian

            day = Today.Day
            month = Today.Month
            year = Today.Year
        End Sub

        Public Sub New(litteralDate As String)
            Dim Pos, j As Integer
            Dim DateParts() As String
            Dim forceGreg As Boolean = False
            Dim FixedDateFormat As Boolean = False

            Try
                ' Runs of spaces are collapsed first so that Split(" ") below never produces empty
                ' tokens between words.
                Do While InStr(litteralDate, "  ") > 0
                    litteralDate = Replace(litteralDate, "  ", " ")
                Loop

                ' All substitutions happen before any split, so replaced words end up as ordinary
                ' tokens.
                litteralDate = modMain.DateNormalize(litteralDate, False)

                litteralDate = Replace(litteralDate, apiMessages_1841, apiMessages_1842)
                litteralDate = Replace(litteralDate, apiMessages_1843, apiMessages_1844)
                litteralDate = Replace(litteralDate, apiMessages_1845, apiMessages_1846)
                litteralDate = Replace(litteralDate, apiMessages_1847, apiMessages_1848)
                litteralDate = Replace(litteralDate, apiMessages_1849, apiMessages_1850)
                litteralDate = Replace(litteralDate, apiMessages_1851, apiMessages_1852)

                DateParts = litteralDate.Split(" ")

                ' A single token is retried with a slash. FixedDateFormat is set even when no
                ' slash is present, and the dash and point checks below may still re-split it.
                If DateParts.Count = 1 Then
                    'Date comes with a slash (only month and year ?)
                    DateParts = litteralDate.Split("/")
                    FixedDateFormat = True
                Else
                    'Look for a date modifier
                    Pos = 0
                    ' Pos doubles as a "modifier found" flag. Because this branch has at least two
                    ' tokens, the shifting loop leaves Pos at UBound+1, which is at least 2. That
                    ' non-zero value stops the outer loop at the Exit For below and skips the dash
                    ' and point splits later.
                    For Each items In DateModifiers
                        For Each item In items
                            If DateParts(0) = item Then
                                For Pos = 1 To UBound(DateParts)
                                    DateParts(Pos - 1) = DateParts(Pos)
                                Next Pos
                                ReDim Preserve DateParts(UBound(DateParts) - 1)

                                ' If only the year is left after dropping the modifier, a Roman
                                ' year is rewritten as digits. For example "MDCL" becomes "1650";
                                ' a token that is not a Roman number becomes "0", which later
                                ' reads as invalid.
                                If UBound(DateParts) = 0 Then
                                    If Val(DateParts(0)) <> 0 Then
                                        FixedDateFormat = True
                                    Else
                                        DateParts(0) = Format(modDates.RomanNumberToDecimal(DateParts(0)), "0")
                                        FixedDateFormat = True
                                    End If
                                End If

                                Exit For
                            End If
                        Next

                        If Pos <> 0 Then Exit For
                    Next
                End If

                ' Reached only when the slash split found nothing. A leading dash such as "-44"
                ' splits into "" and "44", which sets forceGreg; the year is later negated to -44
                ' and, being below 1583, stored as Julian.
                If DateParts.Count = 1 And Pos = 0 Then
                    'Date comes with a dash
                    DateParts = litteralDate.Split("-")

                    If DateParts.Count = 2 Then
                        If DateParts(0) = "" And Len(DateParts(1)) > 0 Then
                            forceGreg = True
                        End If
                    End If

                    FixedDateFormat = True
                End If

                ' Skipped after a leading dash; otherwise a still-undivided token is tried with a
                ' point separator.
                If forceGreg = False And Pos = 0 Then
                    'Date comes with a point
                    If DateParts.Count = 1 Then
                        DateParts = litteralDate.Split(".")
                        FixedDateFormat = True
                    End If
                End If

                ' Numeric layouts are read in the order day, month, year, with the missing leading
                ' parts left at 0. For each layout, a year that Val reads as 0 but whose text is
                ' non-empty gets a second try as a Roman numeral. Four or more parts leave every
                ' field at 0.
                If FixedDateFormat Then
                    'DateParts with the result of a Split (which remove the separev: " ", "-", "." or "/")
                    calendar = calendar.gregorian
                    Select Case DateParts.Count
                        Case 1
                            day = 0
                            month = 0
                            year = Val(DateParts(0))
                            If year = 0 And Len(DateParts(0)) > 0 Then
                                year = modDates.RomanNumberToDecimal(DateParts(0))
                            End If
                        Case 2
                            day = 0
                            month = Val(DateParts(0))
                            year = Val(DateParts(1))
                            If year = 0 And Len(DateParts(1)) > 0 Then
                                year = modDates.RomanNumberToDecimal(DateParts(1))
                            End If
                        Case 3
                            day = Val(DateParts(0))
                            month = Val(DateParts(1))
                            year = Val(DateParts(2))
                            If year = 0 And Len(DateParts(2)) > 0 Then
                                year = modDates.RomanNumberToDecimal(DateParts(2))
                            End If
                        Case Else
                            'Invalid date
                            day = 0
                            month = 0
                            year = 0
                    End Select
                    If forceGreg Then year = -year

                    If year <> 0 Then
                        ' Numeric dates before 1583, including all negative years, are stored as
                        ' Julian. For example 15/10/1582 becomes Julian and 15/10/1583 stays
                        ' Gregorian.
                        If year < 1583 Then calendar = calendar.julian
                    End If
                Else
                    Dim x As Integer
                    Dim found As Boolean = False

                    ' The upper-case month rows, index 7 to the last, are scanned in turn.
                    x = 7
                    ' found is also set when the rows run out, which ends the loop. In that case
                    ' Pos holds the last IndexOf result, -1, and the block below is skipped.
                    Do While found = False
                        j = 0

                        'Look for a month
                        For Each item In DateParts
                            ' Only non-numeric tokens are looked up, in upper case. j counts token
                            ' positions, so on a match it is the index of the month token.
                            If Len(item) > 0 And Val(item) = 0 Then
                                Pos = Array.IndexOf(months(x), UCase(item))
                                If Pos <> -1 Then
                                    Select Case months(x)(0)
                                        Case "g"
                                            calendar = calendar.gregorian
                                        Case "r"
                                            calendar = calendar.republican
                                        Case "h"
                                            calendar = calendar.jewish
                                    End Select
                                    month = Pos
                                    found = True
                                    Exit For
                                End If
                            End If

                            j += 1
                        Next

                        If found = False Then
                            x += 1
                            If x > UBound(months) Then found = True
                        End If
                    Loop

                    ' The day is the token before the month and the year is the token after. For
                    ' example, tokens "14", a month name and "1789" give j = 1, day 14 and year
                    ' 1789.
                    If Pos <> -1 Then
                        If j > 0 Then day = Val(DateParts(j - 1))
                        If j < DateParts.Count - 1 Then
                            year = Val(DateParts(j + 1))
                            If year = 0 And UCase(DateParts(j + 1)) <> apiMessages_1853 And Len(DateParts(j + 1)) > 0 Then
                                year = modDates.RomanNumberToDecimal(DateParts(j + 1))
                            End If

                            ' For republican dates, when the token after the month equals
                            ' apiMessages_1853 (compared in upper case), the year is taken from
                            ' the token after it and falls back to Roman numerals.
                            If year = 0 And calendar = calendar.republican And UCase(DateParts(j + 1)) = apiMessages_1853 Then
                                If DateParts.Count > j + 2 Then
                                    year = Val(DateParts(j + 2))
                                    If year = 0 Then year = modDates.RomanNumberToDecimal(DateParts(j + 2))
                                End If
                            End If
                        End If

                        ' Only Gregorian month names are moved to Julian before 1583; republican
                        ' and Hebrew dates keep their calendar.
                        If year <> 0 And calendar = calendar.gregorian Then
                            If year < 1583 Then calendar = calendar.julian
                        End If
                    End If
                End If
            Catch
                'Invalid date
                day = 0
                month = 0
                year = 0
            End Try
        End Sub

        ''' <summary>
        ''' Builds the text as calendar prefix, optional day, optional month name and year, then
        ''' appends a suffix when the date is outdated. An invalid date returns a fixed message
        ''' instead.
        ''' </summary>
        Public Function DateToText() As String
            Dim ret As Integer
            Dim str As String

            ret = IsValidDate()

            If ret And DATE_ISINVALID Then
                Return apiMessages_1854
            Else
                str = ""

                Select Case calendar
                    Case calendar.julian
                        'Julian date prefix
                        str += apiMessages_1855

                        If Me.day <> 0 Then str += Format(Me.day, "0") & " " 'day (wo leading zero)
                        If Me.month <> 0 Then str += months(0)(Me.month) & " " 'month
                        str += Format(Math.Abs(Me.year), "0") 'Year
                        ' Julian years are printed without sign. For example -44 prints "44"
                        ' followed by apiMessages_1857, and years 1 to 99 get apiMessages_1856.
                        If Me.year > 0 And Me.year < 100 Then str += apiMessages_1856
                        If Me.year < 0 Then str += apiMessages_1857

                    Case calendar.gregorian

                        If Me.day <> 0 Then str += Format(Me.day, "0") & " " 'day (wo leading zero)
                        If Me.month <> 0 Then str += months(0)(Me.month) & " " 'month
                        str = str & Format(Me.year, "0") 'Year

                    Case calendar.republican
                        'Republican date prefix
                        str += apiMessages_1858

                        If Me.day <> 0 Then str += Format(Me.day, "0") & " " 'day (wo leading zero)
                        If Me.month <> 0 Then str += months(2)(Me.month) & " " 'month

                        ' Years 1 to 14 index republicanYears, so year 2 prints "II"; other years
                        ' print as digits.
                        If Me.year > 0 And Me.year < 15 Then
                            str += apiMessages_1859 & republicanYears(Me.year)
                        Else
                            str += apiMessages_1859 & Format(Me.year, "0")
                        End If
                    Case calendar.jewish
                        'Jewish date prefix
                        str += apiMessages_1860

                        If Me.day <> 0 Then str += Format(Me.day, "0") & " " 'day (wo leading zero)
                        If Me.month <> 0 Then str += months(4)(Me.month) & " " 'month
                        str += Format(Me.year, "0") 'Year
                End Select

                If ret And DATE_ISOUTDATED Then str += apiMessages_1861

                Return str
            End If
        End Function

        ''' <summary>
        ''' Checks run in order and the first failing one decides the result, so structural errors
        ''' (DATE_ISINVALID) take priority over range warnings (DATE_ISOUTDATED). A day of 0 always
        ''' passes, and a month of 0 skips the day-length checks.
        ''' </summary>
        Public Function IsValidDate() As Integer
            If Me.day < 0 Or Me.month < 0 Then Return DATE_ISINVALID

            If Me.year = 0 Then Return DATE_ISINVALID

            Select Case calendar
                Case calendar.gregorian
                    If Me.year = 0 Then Return DATE_ISINVALID

                    If Me.month > 12 Then Return DATE_ISINVALID
                    If Me.month <> 0 Then
                        Select Case Me.month
                            Case 1, 3, 5, 7, 8, 10, 12
                                If Me.day > 31 Then Return DATE_ISINVALID
                            Case 4, 6, 9, 11
                                If Me.day > 30 Then Return DATE_ISINVALID
                            Case 2
                                ' A non-zero Mod counts as True. For example, 1900 is divisible by
                                ' 4 and 100 but 1900 Mod 400 = 300, so February is capped at 28;
                                ' 2000 Mod 400 = 0 allows 29.
                                If Me.year Mod 4 Then
                                    If Me.day > 28 Then Return DATE_ISINVALID
                                Else
                                    If Me.year Mod 100 Then
                                        If Me.day > 29 Then Return DATE_ISINVALID
                                    Else
                                        If Me.year Mod 400 Then
                                            If Me.day > 28 Then Return DATE_ISINVALID
                                        Else
                                            If Me.day > 29 Then Return DATE_ISINVALID
                                        End If
                                    End If
                                End If
                        End Select
                    End If

                    ' Gregorian dates after today, or before the 1583 cut-over used by the parser,
                    ' are flagged outdated rather than invalid.
                    If Me.year > Today.Year Then Return DATE_ISOUTDATED
                    If Me.year = Today.Year Then
                        If Me.month > Today.Month Then Return DATE_ISOUTDATED
                        If Me.month = Today.Month Then
                            If Me.day > Today.Day Then Return DATE_ISOUTDATED
                        End If
                    End If

                    If Me.year < 1583 Then Return DATE_ISOUTDATED

                    Return 0
                Case calendar.julian

                    If Me.year = 0 Then Return DATE_ISINVALID

                    If Me.month > 12 Then Return DATE_ISINVALID
                    If Me.month <> 0 Then
                        Select Case Me.month
                            Case 1, 3, 5, 7, 8, 10, 12
                                If Me.day > 31 Then Return DATE_ISINVALID
                            Case 4, 6, 9, 11
                                If Me.day > 30 Then Return DATE_ISINVALID
                            Case 2
                                ' Every fourth Julian year is leap, centuries too (1200 allows day 29).
                                If Me.year Mod 4 Then
                                    If Me.day > 28 Then Return DATE_ISINVALID
                                Else
                                    If Me.day > 29 Then Return DATE_ISINVALID
                                End If
                        End Select
                    End If

                    ' Unlike the Gregorian branch, a Julian year after the current one is treated
                    ' as invalid. Years after 1582 or before -46 are only outdated.
                    If Me.year > Today.Year Then Return DATE_ISINVALID

                    If Me.year > 1582 Then Return DATE_ISOUTDATED

                    If Me.year < -46 Then Return DATE_ISOUTDATED

                    Return 0
                Case calendar.republican

                    If Me.year = 0 Then Return DATE_ISINVALID

                    If Me.month <> 0 Then
                        Select Case Me.month
                            Case 13 'Month of complementary days
                                ' The complementary month allows 6 days when year + 1 passes the
                                ' Gregorian-style leap test, otherwise 5. For example, year 3
                                ' gives 4, which is divisible by 4 but not by 100, so day 6 is
                                ' accepted.
                                If (Me.year + 1) Mod 4 Then
                                    If Me.day > 5 Then Return DATE_ISINVALID
                                Else
                                    If (Me.year + 1) Mod 100 Then
                                        If Me.day > 6 Then Return DATE_ISINVALID
                                    Else
                                        If (Me.year + 1) Mod 400 Then
                                            If Me.day > 5 Then Return DATE_ISINVALID
                                        Else
                                            If Me.day > 6 Then Return DATE_ISINVALID
                                        End If
                                    End If
                                End If
                            Case Else
                                If Me.day > 30 Then Return DATE_ISINVALID
                        End Select
                    End If

                    ' Years beyond 14, the range that republicanYears can print, are flagged
                    ' outdated.
                    If Me.year > 14 Or Me.year < 0 Then Return DATE_ISOUTDATED

                    Return 0

                Case calendar.jewish
                    Dim year As Long
                    Dim days(2) As Long
                    Dim month_data(14) As Integer

                    year = Me.year

                    ' Month lengths for the requested year are computed first, so the day can be
                    ' compared with the real length of its month, which varies with the year type.
                    GetHebrewYearData(year, days, month_data)

                    If year < 1 Then Return DATE_ISINVALID
                    If day > month_data(month - 1) Then Return DATE_ISINVALID
                    If month > 14 Then Return DATE_ISINVALID

                    Return 0
            End Select

            Return 0
        End Function

        ''' <summary>
        ''' Invalid dates return -1, while outdated dates are still converted. Each calendar uses
        ''' its own day-count formula, so results from different calendars share one day scale.
        ''' </summary>
        Public Function ToJulianDay() As Long
            If IsValidDate() And DATE_ISINVALID Then Return -1

            Select Case calendar
                Case calendar.gregorian
                    Dim temp, x, jdt1, jdt2 As Long

                    ' The year is shifted to start in March so that the leap day falls at its end.
                    ' x runs from 1 for March to 12 for February. Tracing 1 January 2000 gives
                    ' jdt1 = 6799 and jdt2 = 10, and the sum comes to 2451545.
                    temp = (month + 9) \ 12 + year + 4751
                    x = 1 + (month + 9) Mod 12

                    jdt1 = temp + 48
                    jdt2 = x - 1

                    Return ((jdt1 * 1461) \ 4) - (jdt1 \ 100) + (jdt1 \ 400) +
                            ((jdt2 + 4) * 153 \ 5) + (day - 1) - 32166
                Case calendar.julian
                    ' Uses the same March-based shift as the Gregorian case but without the
                    ' century corrections jdt1\100 and jdt1\400, and with a different constant.
                    Return ((((((month + 9) \ 12 + year + 4751) + 48) * 1461) \ 4) +
                                (((1 + (month + 9) Mod 12) - 1) + 4) *
                                153 \ 5) - 122 + (day - 1) - 32082
                Case calendar.republican
                    Dim extra, dr1, dr2 As Long

                    ' Leap days are counted by the Gregorian-style rule on the year itself. For
                    ' example, year 1, month 1, day 1 gives 2375839 + 0 + 0 + 1 + 0 = 2375840.
                    extra = (year \ 4) - (year \ 100) + (year \ 400)
                    dr1 = (year - 1) * 365
                    dr2 = (month - 1) * 30

                    Return 2375839 + dr1 + dr2 + day + extra
                Case calendar.jewish
                    Return HebrewToJulianDay(year, month, day)
            End Select

            Return 0
        End Function

        ''' <summary>
        ''' Reverses the Gregorian formula by peeling off 400-year (146097-day), century (36524),
        ''' four-year (1461) and year (365) cycles. The result is always stored as Gregorian,
        ''' whatever calendar the date had before.
        ''' </summary>
        Public Sub SetDateFromJulianDay(jd As Long)
            Dim temp, x, y, m, d, n, monthIndex As Long

            Me.calendar = calendar.gregorian

            temp = jd + 32044
            x = temp \ 146097
            y = temp Mod 146097
            ' The ((q + 1) * 3) \ 4 form caps the count at 3 when the remainder falls on the extra
            ' final day of a cycle, so the last century or year of a cycle absorbs it.
            m = ((y \ 36524) + 1) * 3 \ 4
            y -= m * 36524
            d = y \ 1461
            y = y Mod 1461
            n = ((y \ 365) + 1) * 3 \ 4
            y -= n * 365


            temp = x * 400 + m * 100 + d * 4 + n

            ' Tracing jd 2451545 leaves y = 306 days into the March-based year and temp = 6799.
            ' monthIndex = 1838 \ 153 - 2 = 10, which gives day 1, month 1 and year 6799 - 4800 +
            ' 1 = 2000.
            monthIndex = ((y * 5 + 308) \ 153) - 2

            Me.day = (y - (((monthIndex + 4) * 153) \ 5) + 123)
            Me.month = (((monthIndex + 2) Mod 12) + 1)
            Me.year = (temp - 4800 + ((monthIndex + 2) \ 12))
        End Sub

#Region "Hebrew Calendar"
        ''' <summary>
        ''' Takes the Julian day of the first day of the year from days(0), then adds the day offset
        ''' and the lengths of all earlier months. In common years slot 6 of month_data is 0, so it
        ''' adds nothing when summed.
        ''' </summary>
        Private Function HebrewToJulianDay(year As Integer, month As Integer, day As Integer) As Long
            Dim days(2) As Long
            Dim i As Integer
            Dim mdays As Long
            Dim month_data(14) As Integer

            mdays = year
            GetHebrewCalendarData(mdays, days, month_data)

            HebrewToJulianDay = days(0) + day - 1

            For i = 0 To month - 2
                HebrewToJulianDay = HebrewToJulianDay + month_data(i)
            Next i
        End Function

        ''' <summary>
        ''' Clears slots 0 to 12, fills them through GetHebrewYearData, and then overwrites days(1)
        ''' with days(0) plus the sum of those 13 lengths. err is never changed, so the function
        ''' returns 0.
        ''' </summary>
        Private Function GetHebrewCalendarData(ByVal year As Long, ByRef days() As Long, ByRef month_data() As Integer) As Integer
            Dim err As Integer = 0
            Dim i As Integer

            Array.Clear(month_data, 0, 13)

            GetHebrewYearData(year, days, month_data)

            If err = 0 Then
                days(1) = days(0)
                For i = 0 To 12
                    days(1) += month_data(i)
                Next i
            End If
            Return err

        End Function

        ''' <summary>
        ''' For the year and the next one, finds the new-moon time of the year's start and applies
        ''' the calendar's standard postponement rules. These use the weekday (mdays Mod 7) and
        ''' halakim thresholds to push the start by one or two days. The difference between the two
        ''' starts is the year length.
        ''' </summary>
        Private Sub GetHebrewYearData(ByVal year As Long, ByRef days() As Long, ByRef month_data() As Integer)
            Dim i As Integer
            Dim mdays, halakim As Long
            Dim gmTemp As Integer

            For i = 0 To 1
                HebrewFindFirstTishri(year + i, mdays, halakim)

                If (mdays Mod 7 = 3) And (halakim >= 9924) And IsHebrewLeapYear(year + i) = 0 Then
                    mdays += 2
                ElseIf (mdays Mod 7 = 2) And (halakim >= 16789) And IsHebrewLeapYear(year - 1 + i) Then
                    mdays += 1
                Else
                    If halakim > 19440 Then mdays += 1
                    If (mdays Mod 7 = 1) Or (mdays Mod 7 = 4) Or (mdays Mod 7 = 6) Then mdays += 1
                End If
                days(i) = mdays + HEBREW_CALENDAR_EPOCH
            Next i

            gmTemp = days(1) - days(0)
            ' Month lengths alternate 30 and 29 by index parity, and slots 7 to 12 copy slots 0 to
            ' 5. For example, a 354-day common year gets 177 + 0 + 177 = 354.
            For i = 0 To 5
                month_data(i) = 30 - (i And 1)
                month_data(i + 7) = month_data(i)
            Next i

            ' A leap year turns slot 5 into 30 days and gives slot 6 its 29 days, for a total of
            ' 384. A common year zeroes slot 6.
            If IsHebrewLeapYear(year) Then
                month_data(5) = 30
                month_data(6) = 29
            Else
                month_data(6) = 0
            End If

            ' Deficient years (353 or 383 days) shorten slot 2 to 29 days, and complete years (355
            ' or 385) lengthen slot 1 to 30.
            If (gmTemp = 353) Or (gmTemp = 383) Then
                month_data(2) = 29
            End If
            If (gmTemp = 355) Or (gmTemp = 385) Then
                month_data(1) = 30
            End If
        End Sub

        ''' <summary>
        ''' Starts from a fixed day and halakim offset and adds the lunation count for the year,
        ''' which yields the new-moon time used by GetHebrewYearData.
        ''' </summary>
        Private Sub HebrewFindFirstTishri(year As Long, ByRef days As Long, ByRef halakim As Long)
            days = 2
            halakim = 5604
            HebrewLunationsToDaysAndHalakim(HebrewLunationsToFirstTishri(year), days, halakim)
        End Sub

        Private Sub HebrewLunationsToDaysAndHalakim(lunations As Long, ByRef days As Long, ByRef halakim As Long)
            Dim months As Long
            Dim chalakim As Long

            ' The lunation count is split into whole chunks of 25920 plus a remainder so the
            ' products stay small. Each lunation is 29 days and 13753 halakim, so a chunk of 25920
            ' lunations adds 25920 × 29 + 13753 = 765433 days.
            chalakim = lunations Mod HALAKIM_IN_DAY
            months = (lunations - chalakim) \ HALAKIM_IN_DAY
            days += (months * 765433) + (chalakim * 29)
            halakim += (chalakim * 13753)

            ' The accumulated halakim are carried into whole days, leaving a remainder below
            ' HALAKIM_IN_DAY.
            days += (halakim \ HALAKIM_IN_DAY)
            halakim = halakim Mod HALAKIM_IN_DAY
        End Sub

        Private Function HebrewLunationsToFirstTishri(year As Long) As Long
            Dim months_passed As Long

            ' The months before the year come from whole 19-year cycles of 235 months, plus 12 per
            ' year already elapsed in the current cycle, plus the leap months among them. For
            ' example, year 4 gives 0 + 36 + (22 \ 19) = 37.
            months_passed = (year - 1) Mod 19

            Return (((year - 1 - months_passed) \ 19) * 235) +
                (months_passed * 12) + (((months_passed * 7) + 1) \ 19)
        End Function

        ''' <summary>
        ''' Returns 1 or 0 rather than a Boolean; callers use it directly in If conditions and
        ''' compare it with 0. It gives 7 leap years per 19; for example, year 3 gives (21 - 6) Mod
        ''' 19 = 15, so it is leap.
        ''' </summary>
        Private Function IsHebrewLeapYear(year As Long)
            If ((year * 7) - 6) Mod 19 >= 12 Then Return 1

            Return 0
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Returns "0" for zero and "" for negative input, since the loop never runs. Otherwise it
    ''' appends the largest symbol that fits on each pass; for example 1994 builds M, CM, XC, IV.
    ''' </summary>
    Public Function DecimalToRoman(i As Integer) As String
        DecimalToRoman = "0" : If i = 0 Then Exit Function

        Dim n, nval As Integer
        Dim r As String = ""

        n = i
        Do Until n <= 0
            For x As Integer = 0 To 12
                nval = RomanItemsValues(x)

                If n \ nval >= 1 Then
                    r += RomanItems(x)
                    n -= nval
                    Exit For
                End If
            Next
        Loop

        Return r
    End Function

    ''' <summary>
    ''' Scans right to left, adding each symbol. When the symbol before it is its subtractive
    ''' partner, that value is subtracted and i is stepped back so the partner is not counted again.
    ''' For example "MCMXCIV" gives 4, then 94, then 994, then 1994. Lower-case letters or any other
    ''' character make the whole result 0.
    ''' </summary>
    Public Function RomanNumberToDecimal(value As String) As Integer
        Dim i, v, dv As Integer
        Dim r As Integer

        If value = "" Then Return 0
        For i = value.Length - 1 To 0 Step -1
            dv = 0
            Select Case value.Substring(i, 1)
                Case "I" : v = 1
                Case "V" : v = 5
                    If i <> 0 AndAlso value.Substring(i - 1, 1) = "I" Then dv = 1
                Case "X" : v = 10
                    If i <> 0 AndAlso value.Substring(i - 1, 1) = "I" Then dv = 1
                Case "L" : v = 50
                    If i <> 0 AndAlso value.Substring(i - 1, 1) = "X" Then dv = 10
                Case "C" : v = 100
                    If i <> 0 AndAlso value.Substring(i - 1, 1) = "X" Then dv = 10
                Case "D" : v = 500
                    If i <> 0 AndAlso value.Substring(i - 1, 1) = "C" Then dv = 100
                Case "M" : v = 1000
                    If i <> 0 AndAlso value.Substring(i - 1, 1) = "C" Then dv = 100
                Case Else : Return 0
            End Select

            r += v
            If dv Then r -= dv : i -= 1
        Next
        Return r
    End Function

    ''' <summary>
    ''' Index 0 is empty so that index n holds year n, covering the 1 to 14 range that DateToText
    ''' prints in Roman numerals.
    ''' </summary>
    Public republicanYears() As String = {"", "I", "II", "III", "IV", "V", "VI", "VII", "VIII", "IX", "X", "XI", "XII", "XIII", "XIV"}

    Public beforeAfter()() As String = {
        New String() {apiMessages_1814, apiMessages_1815},
        New String() {apiMessages_1816, apiMessages_1817},
        New String() {apiMessages_1818, apiMessages_1819},
        New String() {apiMessages_1820, apiMessages_1821},
        New String() {apiMessages_1822, apiMessages_1823},
        New String() {apiMessages_1824, apiMessages_1825},
        New String() {apiMessages_1826, apiMessages_1827},
        New String() {"-", apiMessages_1828},
        New String() {apiMessages_1829, apiMessages_1830},
        New String() {apiMessages_1831, apiMessages_1832},
        New String() {apiMessages_1833, apiMessages_1834},
        New String() {apiMessages_1835, apiMessages_1836},
        New String() {apiMessages_1837, apiMessages_1838},
        New String() {apiMessages_1839, apiMessages_1840}
    }
End Module
