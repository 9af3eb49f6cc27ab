Imports BRIGHT_Framework.NReport.NControls
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NModels

Namespace Reports
    ''' <summary>
    ''' In the "Reports" collection, so these PDF tests do not run alongside the other report
    ''' classes.
    ''' </summary>
    <Collection("Reports")>
    Public Class ReportTests

        <Fact>
        Public Sub DocumentWritesLabelsTableAndPageNumberToPdf()
            Dim lPath As String = Pdf.mTempPath(".pdf")
            Dim lDocument As New Document()
            Dim lTitle As New Label With {.pText = "Weighing report"}
            lTitle.pLayout.pFontSize = 16
            lTitle.pLayout.pFontBoldYN = True
            lDocument.mAdd(lTitle)

            ' The table spans the full text width as a percentage unit.
            Dim lTable As New Table() With {.pWidth = BRIGHT_Framework.NControls.NBase.NModels.Unit.mPercentage(100)}
            For Each lRow As String() In {New String() {"Animal", "Weight", "Page"}, New String() {"Cow", "612.5", "#"}, New String() {"Sheep", "71.0", ""}}
                Dim lTableRow As TableRow = lTable.mAddTableRow()
                For Each lCell As String In lRow
                    ' "#" stands for the page number.
                    If lCell = "#" Then lTableRow.mAddTableCell().mAddPageNumber() Else lTableRow.mAddTableCell().mAddLabel().pText = lCell
                Next
            Next
            ' The table is added after the title, so it is laid out below it.
            lDocument.mAdd(lTable)

            ' pPageCount is asserted only after mSave has written the file.
            lDocument.mSave(lPath)

            Dim lText As String = Pdf.mText(lPath)
            Assert.Equal(1, lDocument.pPageCount)
            Assert.Contains("Weighing report", lText)
            Assert.Matches("Animal\s+Weight\s+Page", lText)
            ' The page-number cell shows 1 in the Cow row, since the whole report fits on one
            ' page.
            Assert.Matches("Cow\s+612\.5\s+1", lText)
            Assert.Matches("Sheep\s+71\.0", lText)
        End Sub

        ''' <summary>The top (yMin) and bottom (yMax), to 0.01, of the first word iWord on page iPage.</summary>
        Private Shared Function mBox(ByVal iPath As String, ByVal iPage As Integer, ByVal iWord As String) As Decimal()
            ' Reads the -bbox output of one page and takes the first word element whose attributes
            ' run yMin, xMax, yMax in that order and whose text is exactly iWord. iWord goes into
            ' the pattern unescaped. If no word matches, the groups are empty and Decimal.Parse
            ' throws.
            Dim lMatch = Text.RegularExpressions.Regex.Match(Pdf.mText(iPath, iPage, "-bbox"), "yMin=""([\d.]+)"" xMax=""[\d.]+"" yMax=""([\d.]+)"">" & iWord & "<")
            ' Both edges are rounded to two decimals, so comparisons of touching boxes use the
            ' same precision on each side.
            Return {Decimal.Round(Decimal.Parse(lMatch.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 2), Decimal.Round(Decimal.Parse(lMatch.Groups(2).Value, Globalization.CultureInfo.InvariantCulture), 2)}
        End Function

        <Fact>
        Public Sub TitleStaysAboveATableThatRunsOntoPage2WithEveryRowOnceInsideItsPage()
            Dim lPath As String = Pdf.mTempPath(".pdf")
            Dim lDocument As New Document()
            Dim lTitle As New Label With {.pText = "Title"}
            lTitle.pLayout.pFontSize = 16
            lDocument.mAdd(lTitle)
            Dim lTable As New Table() With {.pWidth = BRIGHT_Framework.NControls.NBase.NModels.Unit.mPercentage(100)}
            Dim lHeader As TableRow = lTable.mAddTableRow()
            ' ERepeatMode.ALL makes the header row appear again on each page. Page 2 is expected
            ' to show "Animal" above its rows.
            lHeader.pRepeatMode = ERepeatMode.ALL
            lHeader.mAddTableCell().mAddLabel().pText = "Animal"
            For i As Integer = 1 To 120
                lTable.mAddTableRow().mAddTableCell().mAddLabel().pText = "Row" & i
            Next
            lDocument.mAdd(lTable)

            lDocument.mSave(lPath)

            Assert.Equal(2, lDocument.pPageCount)
            ' Page 1: the title, the header under it, the first row under the header.
            Assert.True(mBox(lPath, 1, "Animal")(0) >= mBox(lPath, 1, "Title")(1))
            ' A top edge at or below the bottom edge of the word above means no overlap. The same
            ' check is made for header under title and first row under header.
            Assert.True(mBox(lPath, 1, "Row1")(0) >= mBox(lPath, 1, "Animal")(1))
            ' Page 2: the rows that moved there start under the repeated header.
            Dim lFirstRow As String = Text.RegularExpressions.Regex.Match(Pdf.mText(lPath, 2), "Row\d+").Value
            ' The first RowN found in page 2's text is taken as the first row moved there, and it
            ' must start below the repeated header.
            Assert.True(mBox(lPath, 2, lFirstRow)(0) >= mBox(lPath, 2, "Animal")(1))
            ' Every row once, each inside its page.
            Dim lRows As New List(Of Integer)
            For lPage As Integer = 1 To 2
                Dim lBox As String = Pdf.mText(lPath, lPage, "-bbox")
                ' The page height comes from the page element of the same -bbox output. Each row's
                ' bottom edge must not pass it, or the row would be cut off.
                Dim lHeight As Decimal = Decimal.Parse(Text.RegularExpressions.Regex.Match(lBox, "<page width=""[\d.]+"" height=""([\d.]+)""").Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
                For Each lMatch As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(lBox, "yMax=""([\d.]+)"">Row(\d+)<")
                    Assert.True(Decimal.Parse(lMatch.Groups(1).Value, Globalization.CultureInfo.InvariantCulture) <= lHeight, "Row" & lMatch.Groups(2).Value & " below page " & lPage)
                    lRows.Add(CInt(lMatch.Groups(2).Value))
                Next
            Next
            ' Sequence equality with 1 to 120, read in page order, shows that no row is lost,
            ' doubled or moved out of order across the break.
            Assert.Equal(Enumerable.Range(1, 120), lRows)
        End Sub

        <Fact>
        Public Sub TableInTwoColumnsThatFitsOnOnePageShowsEveryRow()
            Dim lPath As String = Pdf.mTempPath(".pdf")
            Dim lDocument As New Document()
            ' At half width with pRepeatColumns 2, the 70 rows plus the header are expected to fit
            ' on one page.
            Dim lTable As New Table() With {.pWidth = BRIGHT_Framework.NControls.NBase.NModels.Unit.mPercentage(50), .pRepeatColumns = 2}
            Dim lHeader As TableRow = lTable.mAddTableRow()
            lHeader.pRepeatMode = ERepeatMode.ALL
            lHeader.mAddTableCell().mAddLabel().pText = "Animal"
            For i As Integer = 1 To 70
                lTable.mAddTableRow().mAddTableCell().mAddLabel().pText = "Row" & i
            Next
            lDocument.mAdd(lTable)

            lDocument.mSave(lPath)

            Assert.Equal(1, lDocument.pPageCount)
            Dim lText As String = Pdf.mText(lPath)
            For i As Integer = 1 To 70
                ' The \b anchors stop Row1 from matching inside Row10 to Row19 or Row70.
                Assert.Matches("\bRow" & i & "\b", lText)
            Next
        End Sub

    End Class
End Namespace
