' Builds a flat list of rows from a Gridview's settings and data source, then writes that list out
' as CSV, XLS or PDF, or converts it into a report table. The constructor runs mInit once. It adds
' a Header row first, then either nested Group rows with their records (when visible groups exist)
' or plain Record rows, then optional Footer rows, so the header is at index 0 when footers are
' placed. The order of rows in the list is the order every export writes. Each export catches its
' own exceptions and logs them with the current request URL instead of rethrowing.
Imports System.IO
Imports BRIGHT_Framework.NReport.NModels
Imports BRIGHT_Framework.NReport.NControls
Imports BRIGHT_Framework.NControls.NGridview.NCollections
Imports BRIGHT_Framework.NControls.NGridview.NModels
Imports ExcelLibrary.SpreadSheet
Imports BRIGHT_Framework.NControls.NBase.NModels

Namespace BRIGHT_Framework.NControls.NGridview.NRender


    Public Class Table : Inherits List(Of Row)

        Private _gridview As Gridview
        ''' <summary>
        ''' When True, groups always have their child rows built, even when they are neither
        ''' expandable nor expanded, so an export contains every record.
        ''' </summary>
        Private _export As Boolean

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public Sub New(iGridview As Gridview, Optional iExport As Boolean = False)
            _gridview = iGridview
            _export = iExport
            ' Rows are built only here; replacing pGridview later leaves the existing rows
            ' unchanged.
            mInit()

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public Overloads Shared Widening Operator CType(iTable As Table) As NReport.NControls.Table
            ' Widening conversion into a report table at full width. Each row goes through its own
            ' conversion to a report TableRow, and only Header rows get repeat mode ALL; all
            ' others get NOTSET.
            Dim table As New NReport.NControls.Table
            table.pWidth = Web.UI.WebControls.Unit.Percentage(100)
            For Each iRow As Row In iTable
                Dim row As NReport.NControls.TableRow = iRow
                row.pRepeatMode = If(TypeOf iRow Is NRows.Header, NReport.NEnums.ERepeatMode.ALL, NReport.NEnums.ERepeatMode.NOTSET)
                table.mAdd(row)
            Next

            Return table

        End Operator

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------

        Public Sub mSaveCSV(iPath As String)
            Try
                ' The second argument False makes the writer overwrite an existing file rather
                ' than append to it.
                Using sw As New StreamWriter(iPath, False)

                    ' first is True only while the first row, the header, is written, so only its
                    ' cells can be replaced by export titles.
                    Dim first As Boolean = True
                    For Each row As Row In Me
                        For Each cell As Cell In row

                            ' Cells without a column are always written; cells of columns with
                            ' pVisibleCsvYN off are skipped.
                            If cell.pColumn Is Nothing OrElse cell.pColumn.pVisibleCsvYN Then

                                Dim value As Object = cell.pContent
                                ' Cells bound to a record take their text from the column: the
                                ' export member value when one is configured, otherwise the
                                ' visible value. Cells without a record keep pContent.
                                If Not cell.pObject Is Nothing Then
                                    If Not String.IsNullOrEmpty(cell.pColumn.pRecordExportMember) Then
                                        value = cell.pColumn.mGetRecordExportValue(cell.pObject)
                                    Else
                                        value = cell.pColumn.mGetRecordVisibleValue(cell.pObject)
                                    End If
                                End If

                                If first Then
                                    If Not cell.pColumn Is Nothing AndAlso Not cell.pColumn.pHeaderExportTitle Is Nothing Then value = cell.pColumn.pHeaderExportTitle
                                End If

                                ' Every value is wrapped in double quotes with inner quotes
                                ' doubled, and is followed by a semicolon, including the last
                                ' value on a line; concatenating with an empty string turns
                                ' Nothing into an empty field. Example: He said "hi" is written as
                                ' "He said ""hi""";
                                sw.Write(""""c & ("" & value).Replace("""", """""") & """"c & ";")

                            End If

                        Next
                        first = False

                        ' Each row ends with a line break; group and footer rows are written too,
                        ' unlike in mSaveXLS.
                        sw.Write(vbNewLine)

                        sw.Flush()
                    Next

                    sw.Close()
                End Using
            Catch ex As Exception
                ' Failures are only logged, so the caller gets no exception and a partial file or
                ' no file may be left behind.
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DANGER, "Failed creating CSV at '" & Web.HttpContext.Current.Request.Url.AbsoluteUri & "'. [" & ex.ToString & "]")
            End Try

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------

        Public Sub mSaveXLS(iPath As String)
            Try
                ' xlsi and xlsj are the target worksheet row and column. They advance separately
                ' from the source rows and cells, because hidden columns and skipped rows leave no
                ' gaps.
                Dim xlsi = 0, xlsj = 0

                Dim wb = New Workbook
                ' All data goes to this single worksheet named Data.
                Dim ws = New Worksheet("Data")

                ' Column 0 of rows 0 to 100 is filled with empty cells before any data; written
                ' data replaces those cells at the same positions.
                For i As Integer = 0 To 100
                    ws.Cells(i, 0) = New ExcelLibrary.SpreadSheet.Cell("")
                Next

                Dim first As Boolean = True
                For Each row As Row In Me
                    ' Group and footer rows are left out, so the spreadsheet holds only the header
                    ' and record rows.
                    If Not TypeOf row Is NRows.Group AndAlso Not TypeOf row Is NRows.Footer Then
                        For Each cell As Cell In row

                            If Not cell.pColumn Is Nothing Then
                                Dim vc = cell.pColumn
                                Dim xls = cell.pColumn
                                ' On the header row, a cell spanning several columns is expanded
                                ' into one spreadsheet cell per spanned column; other rows take
                                ' one pass. With span 3 the loop runs i = 3, 2, 1, and the offset
                                ' span - i gives 0, 1, 2, so xls walks the cell's column and the
                                ' two that follow it in the collection. A span of 0 runs no pass.
                                For i As Integer = If(first, vc.pHeaderColumnSpan, 1) To 1 Step -1
                                    ' When the column is not found in its collection, xls stays
                                    ' the cell's own column.
                                    Dim index As Integer = cell.pColumn.pCollection.FindIndex(Function(p) p Is vc)
                                    If index >= 0 Then xls = cell.pColumn.pCollection(index + (If(first, vc.pHeaderColumnSpan, 1) - i))
                                    ' The loop stops at the first spanned column hidden from CSV,
                                    ' so any spanned columns after it are dropped as well.
                                    If (Not xls Is Nothing AndAlso Not xls.pVisibleCsvYN) OrElse (Not xls Is Nothing AndAlso Not xls.pVisibleCsvYN) Then Exit For

                                    ' The value rules match mSaveCSV, except that without an
                                    ' export member the raw record value is used instead of the
                                    ' visible value.
                                    Dim value As Object = cell.pContent
                                    If Not cell.pObject Is Nothing Then
                                        If Not String.IsNullOrEmpty(cell.pColumn.pRecordExportMember) Then
                                            value = cell.pColumn.mGetRecordExportValue(cell.pObject)
                                        Else
                                            value = cell.pColumn.mGetRecordValue(cell.pObject)
                                        End If
                                    End If

                                    If first Then
                                        ' Header titles come from each spanned column rather than
                                        ' from the cell's own column, so an expanded header cell
                                        ' yields a separate title per column.
                                        If Not xls Is Nothing AndAlso Not xls.pHeaderExportTitle Is Nothing Then value = xls.pHeaderExportTitle
                                    End If

                                    If Not value Is Nothing Then

                                        ' Label and Literal controls are reduced to their Text,
                                        ' and any other reference type becomes its ToString. Value
                                        ' types such as dates and numbers stay typed, so the
                                        ' formats below can apply.
                                        If TypeOf value Is Web.UI.WebControls.Label Then
                                            value = DirectCast(value, Web.UI.WebControls.Label).Text
                                        End If
                                        If TypeOf value Is Web.UI.WebControls.Literal Then
                                            value = DirectCast(value, Web.UI.WebControls.Literal).Text
                                        End If
                                        If TypeOf value Is Object Then
                                            If value.GetType.IsValueType = False Then value = value.ToString()
                                        End If

                                        ws.Cells(xlsi, xlsj) = New ExcelLibrary.SpreadSheet.Cell(value)

                                        ' Dates whose hour, minute and second are all zero get the
                                        ' date-only format; others get the date-time pattern.
                                        ' Either way the column width is set to 4000.
                                        If TypeOf value Is Date Then
                                            Dim date_ As Date = CDate(value)
                                            Dim year_ = If(date_.Year = Nothing AndAlso date_.Month = Nothing AndAlso date_.Day = Nothing, 0, 1)
                                            Dim time_ = If(date_.Hour = Nothing AndAlso date_.Minute = Nothing AndAlso date_.Second = Nothing, 0, 1)

                                            If year_ = 1 AndAlso time_ = 0 Then
                                                ws.Cells(xlsi, xlsj).Format = New CellFormat(CellFormatType.Date, "DD-MM-YYYY")
                                            Else
                                                ws.Cells(xlsi, xlsj).Format = New CellFormat(CellFormatType.DateTime, "DD-MM-YYYY HH:mm:ss")
                                            End If

                                            ws.Cells.ColumnWidth(xlsj) = 4000
                                        End If
                                        ' Double and Decimal values are shown with two decimals;
                                        ' other numeric types get no format here.
                                        If TypeOf value Is Double Or TypeOf value Is Decimal Then
                                            ws.Cells(xlsi, xlsj).Format = New CellFormat(CellFormatType.Number, "0.00")
                                        End If
                                    End If

                                    xlsj += 1
                                Next
                            End If

                        Next
                        first = False

                        ' The target row moves on only when something was written, so a row whose
                        ' cells were all skipped leaves no empty line.
                        If xlsj > 0 Then xlsi += 1
                        xlsj = 0
                    End If
                Next

                wb.Worksheets.Add(ws)

                ' Save is reached only after every row is placed; an exception earlier means this
                ' call writes no file.
                wb.Save(iPath)
            Catch ex As Exception
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DANGER, "Failed creating XLS at '" & Web.HttpContext.Current.Request.Url.AbsoluteUri & "'. [" & ex.ToString & "]")
            End Try

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public Sub mSavePDF(iPath As String)
            Try
                ' The PDF is a landscape report document that holds this table.
                Dim document As New Document() With {.pOrientation = NReport.NEnums.EOrientation.LANDSCAPE}
                document.mAdd(Me)
                document.mSave(iPath)
            Catch ex As Exception
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DANGER, "Failed creating PDF at '" & Web.HttpContext.Current.Request.Url.AbsoluteUri & "'. [" & ex.ToString & "]")
            End Try

        End Sub


        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Private Sub mInit()

            '1 - first init the header
            mInitHeader()

            'group
            If _gridview.pDataSource IsNot Nothing Then

                ' Only the first visible group is passed in, and mInitGroups recurses through the
                ' rest. When groups exist, records are added inside them instead of at top level.
                ' With no data source, the table holds just the header and any footers.
                If _gridview.pGroups.mGetVisible.Count > 0 Then
                    mInitGroups(_gridview.pGroups.mGetVisible.FirstOrDefault, _gridview.pDataSource)
                End If

                'datasource
                If _gridview.pGroups.mGetVisible.Count = 0 Then
                    mInitRecords(_gridview.pDataSource)
                End If

            End If

            '3 - Init a total row
            'init the footer
            mInitFooter()

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Private Sub mInitHeader()
            'init first row = Header with columns

            Dim row_ As New NRows.Header(Me)
            Add(row_)

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Private Sub mInitGroups(iGroup As Group, iDataSource As IList, Optional iParentRow As Row = Nothing)


            If iGroup IsNot Nothing Then
                ' The visible group after this one becomes the subgroup. For the last visible
                ' group it stays Nothing, which marks the level where records are added.
                Dim index As Integer = _gridview.pGroups.mGetVisible.IndexOf(iGroup)
                Dim subgroup As Group = Nothing
                If index < _gridview.pGroups.mGetVisible.Count - 1 Then subgroup = _gridview.pGroups.mGetVisible.Item(index + 1)

                Dim groups As IList = Nothing

                ' Records are sorted by the group's order-by value and then reduced to distinct
                ' keys. Distinct keeps the first occurrence, so groups appear in the order of
                ' their first sorted record. Example: order values 2, 1, 3 with keys B, A, B sort
                ' to A, B, B and give groups A then B.
                Select Case iGroup.pGroupOrderByDirection
                    Case NEnums.EOrderByDirection.ASCENDING
                        groups = iDataSource.Cast(Of Object).OrderBy(Function(p) iGroup.mGetGroupOrderByValue(p)).Select(Function(p) iGroup.mGetGroupKeyValue(p)).Distinct.ToList
                    Case NEnums.EOrderByDirection.DESCENDING
                        groups = iDataSource.Cast(Of Object).OrderByDescending(Function(p) iGroup.mGetGroupOrderByValue(p)).Select(Function(p) iGroup.mGetGroupKeyValue(p)).Distinct.ToList
                End Select

                For Each group_ As Object In groups
                    ' Records whose key is Nothing get no group and so appear nowhere in the
                    ' table.
                    If group_ IsNot Nothing Then

                        Dim records As IList = iDataSource.Cast(Of Object).Where(Function(p) iGroup.mGetGroupKeyValue(p) = group_).Select(Function(q) q).ToList
                        ' The group row is added before its children, so the list reads as a
                        ' depth-first walk of the grouping.
                        Dim droups As NRows.Group = New NRows.Group(group_, Me, iGroup, records, iParentRow)
                        Add(droups)

                        ' The expanded check uses the first record of this group; that list is
                        ' never empty here, since its key came from one of its records.
                        If iGroup.mGetExpandableYN OrElse iGroup.mGetExpandedYN(records(0)) OrElse _export Then
                            'build child nodes of the group

                            If Not subgroup Is Nothing Then mInitGroups(subgroup, records, droups)

                            'if subgroup i.e. most inner group
                            If subgroup Is Nothing Then mInitRecords(records, droups)

                            'totals
                            If _gridview.pGroupTotalOnBottomYN Then
                                ' With totals at the bottom, a second group row follows the
                                ' group's children; it is built with the trailing True flag and
                                ' with the first group row as its parent.
                                Dim group__ As NRows.Group = New NRows.Group(group_, Me, iGroup, records, droups, True)
                                Add(group__)
                            End If
                        End If

                    End If
                Next

            End If

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Private Sub mInitRecords(iDataSource As IList, Optional iParentRow As Row = Nothing)
            ' Disposed instances of Disposable are dropped; every other object passes, whatever
            ' its type.
            Dim records = iDataSource.Cast(Of Object).Where(Function(p) Not TypeOf p Is BS_Tools.BS_System.Disposable OrElse Not DirectCast(p, BS_Tools.BS_System.Disposable).pIsDisposed).Select(Function(p) p).ToList

            'sort items
            If Not pGridview.pOrderByColumn Is Nothing Then
                ' Sorting uses the gridview's chosen column and direction. LINQ ordering is
                ' stable, so records with equal values keep their data source order; records
                ' inside a group are sorted only within that group.
                Select Case pGridview.pOrderByDirection
                    Case NEnums.EOrderByDirection.ASCENDING
                        records = (From record In records Order By pGridview.pOrderByColumn.mGetOrderByValue(record) Ascending Select record).ToList
                    Case NEnums.EOrderByDirection.DESCENDING
                        records = (From record In records Order By pGridview.pOrderByColumn.mGetOrderByValue(record) Descending Select record).ToList
                End Select
            End If

            'from each record create a new row<>record
            For Each record As Object In records

                'row - record
                Dim row_ As New NRows.Record(Me, record, iParentRow)
                ' Each record row takes the group row as its parent, or Nothing at top level.
                Add(row_)

            Next

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Private Sub mInitFooter()
            If _gridview.pFooterTotalEnabledYN Then
                'footer
                If _gridview.pFooterTotalOnTopYN Then
                    ' With totals on top, an extra footer is inserted at index 1, right after the
                    ' header, but only when at least one record row exists. The bottom footer is
                    ' added either way, so such a table gets two footers.
                    If Me.Where(Function(q) q.pType = NEnums.ERowType.RECORD).Any Then Insert(1, New NRows.Footer(Me))
                End If

                Dim footer_ As NRows.Footer = New NRows.Footer(Me)
                Add(footer_)
            End If
        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public Property pGridview As Gridview
            Get
                Return _gridview
            End Get
            Set(value As Gridview)
                ' Changing the gridview does not rebuild rows, because rows are built only in the
                ' constructor.
                _gridview = value
            End Set
        End Property

    End Class


End Namespace
