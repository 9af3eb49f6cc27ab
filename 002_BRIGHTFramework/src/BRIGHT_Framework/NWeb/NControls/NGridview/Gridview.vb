' Server-side grid control for Web Forms that adds client scripts, hidden postback fields, export
' and filter panels, and a JSON settings blob on top of the base grid. OnInit builds the child
' controls, OnLoad reads posted group states and restores sort order from the page's Item store,
' and the hidden button's click handler turns a pipe-separated value from the client into a sort
' change, a group selection or a record selection. OnPreRender writes group states, sort order and
' the JSON attributes back for the next request. Selected record and group live in the page's Item
' store under keys built from ClientID and are re-matched against the current data source each
' time it is assigned.
Imports BRIGHT_Framework.NWeb.NControls.NGridview.NModels
Imports System.ComponentModel
Imports System.Web.UI

Namespace BRIGHT_Framework.NWeb.NControls.NGridview

    <ParseChildren(True), PersistChildren(False), ToolboxData("<{0}:Gridview runat=""server""></{0}:Gridview>")>
    Public Class Gridview
        Inherits BRIGHT_Framework.NControls.NGridview.Gridview

        ''' <summary>
        ''' Returns script text for one record; mGetOnClick puts its result in front of the fixed
        ''' pOnClick script.
        ''' </summary>
        Public Delegate Function DRecordOnClick(ByVal iObject As Object) As String

        ''' <summary>
        ''' Per-record yes/no test that can be assigned through pSelectValidation.
        ''' </summary>
        Public Delegate Function DRecordValid(ByVal iObject As Object) As Boolean

        ''' <summary>
        ''' Raised only for RECORD clicks that are not routed to a column, with the selected record
        ''' as argument, just before Click.
        ''' </summary>
        Public Event ClickRow(ByVal iObject As Object)

        ''' <summary>
        ''' Raised for GROUP and RECORD clicks that are not routed to a column; the event args are
        ''' always Nothing.
        ''' </summary>
        Public Event Click(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs)

#Region "Members"

        ''' <summary>
        ''' New value on every OnInit, written to the bs-settings-guid attribute and exposed as
        ''' pGuid.
        ''' </summary>
        Private _guid As String

        ''' <summary>
        ''' Select settings; in this class they are only stored and returned by their properties.
        ''' </summary>
        Private _selectUrl As String
        Private _selectValidation As DRecordValid

        Private _selectEnabled As Boolean = True
        Private _selectGroupEnabled As Boolean = False

        ''' <summary>
        ''' Sent to the client as TableRowLoad and TableLoadAll in the Settings JSON.
        ''' </summary>
        Private _onLoadRow As String
        Private _loadAll As Boolean = False

        ''' <summary>
        ''' Static script appended after the pOnClickCustom result by mGetOnClick.
        ''' </summary>
        Private _onClick As String
        Private _onClickCustom As DRecordOnClick

        ''' <summary>
        ''' Dotted property path used by mGetIdentifier to give each record a string key, for
        ''' example "Customer.Id".
        ''' </summary>
        Private _identifier As String

        Private _tooltipEnabledYN As Boolean = False

        Private _orderByEnabledYN As Boolean = False

        Private _filterEnabledYN As Boolean = False

        Private _exportPrintEnabledYN As Boolean
        Private _exportCsvEnabledYN As Boolean
        Private _exportXlsEnabledYN As Boolean
        Private _exportPdfEnabledYN As Boolean
        Private _exportTemp As String
        Private _exportFile As String

        ''' <summary>
        ''' Button control type offered through pButtonType, defaulting to the framework's
        ''' navigation button.
        ''' </summary>
        Private _buttonType As Type = GetType(NControls.NNavigation.NButton.Button)

        ''' <summary>
        ''' Group full key to expanded flag, filled from the posted hidden field in OnLoad and
        ''' cleared on every load and whenever the base raises eTableChanged.
        ''' </summary>
        Private _groupStates As IDictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)

        ''' <summary>
        ''' Icon paths; mGetJsonIcons resolves those starting with "~/" and strips "~" from all
        ''' others.
        ''' </summary>
        Private _iconExpand As String
        Private _iconCollapse As String

        Private _iconAscending As String
        Private _iconDescending As String

        Private _iconMagnifying As String

        '/ Child controllers
        Private _hdfIsPostback As New System.Web.UI.HtmlControls.HtmlInputHidden
        ''' <summary>
        ''' Holds "-key-" tokens for expanded groups; OnPreRender writes it and the next OnLoad
        ''' reads it.
        ''' </summary>
        Private _hdfGroupStates As New System.Web.UI.HtmlControls.HtmlInputHidden
        ''' <summary>
        ''' The client writes "TYPE|columnId|key|yes|groupId" here before clicking _btnPostback;
        ''' hOnClickRow parses it.
        ''' </summary>
        Private _hdfPostback As New System.Web.UI.HtmlControls.HtmlInputHidden
        ''' <summary>
        ''' Hidden (CSS class sDefaultHide) button whose Click event drives hOnClickRow.
        ''' </summary>
        Private WithEvents _btnPostback As New System.Web.UI.WebControls.Button
        Private _lblPrint As New System.Web.UI.WebControls.Label
        Private _tblExportFilter As New System.Web.UI.WebControls.Table
        Private _ttrExportFilter As New System.Web.UI.WebControls.TableRow
        Private _ttdExportFilterExport As New System.Web.UI.WebControls.TableCell
        ''' <summary>
        ''' Export and filter panels sit in the left and right cells of the one-row _tblExportFilter
        ''' table.
        ''' </summary>
        Private _tblExport As New NRender.Export(Me)
        Private _ttdExportFilterFilter As New System.Web.UI.WebControls.TableCell
        Private _tblFilter As New NRender.Filter(Me)
        ''' <summary>
        ''' Built fresh in OnPreRender, so it is Nothing before then; mUpdateAttributes and
        ''' mGetGroupIds read its rows.
        ''' </summary>
        Private _jsnTable As NRender.Table
        Private _ltrJavascript As New System.Web.UI.WebControls.Literal

#End Region

#Region "Methods"

        ''' <summary>
        ''' Walks the dotted path one property at a time: for "Customer.Id" it reads
        ''' iObject.Customer, then .Id on that result. A missing property throws. If any step
        ''' returns Nothing, or no path is set, the key falls back to the record's index in
        ''' pDataSource (IndexOf gives -1 when it is absent). Dates become their OLE Automation
        ''' number before ToString, so the key is culture-independent. iIdentifier, when given,
        ''' replaces pIdentifier for this call only.
        ''' </summary>
        Protected Friend Function mGetIdentifier(ByVal iObject As Object,
                                                 Optional ByVal iIdentifier As String = Nothing) As String

            Dim lObject As Object = Nothing
            Dim lIdentifier As String = Me._identifier

            If iIdentifier IsNot Nothing Then
                lIdentifier = iIdentifier
            End If

            If lIdentifier IsNot Nothing And iObject IsNot Nothing Then
                Dim lParts As String() = lIdentifier.Split(".")
                For Each lPart As String In lParts
                    ' lObject is Nothing only on the first part, because a Nothing value ends the
                    ' loop, so later parts read from the previous value.
                    Dim lCurrentObject As Object = iObject
                    If lObject IsNot Nothing Then
                        lCurrentObject = lObject
                    End If
                    Dim lPropertyInfo As System.Reflection.PropertyInfo = lCurrentObject.GetType.GetProperty(lPart)
                    If lPropertyInfo Is Nothing Then
                        Throw New Exception("Property '" & lIdentifier & "' not found.")
                    End If
                    lObject = lPropertyInfo.GetValue(lCurrentObject, Nothing)
                    If lObject Is Nothing Then
                        Exit For
                    End If
                Next

            End If

            ' Fallback covers both an unset path and a path that hit Nothing partway.
            If lObject Is Nothing AndAlso iObject IsNot Nothing Then
                lObject = MyBase.pDataSource.IndexOf(iObject)

            End If

            If lObject IsNot Nothing AndAlso TypeOf lObject Is Date Then
                lObject = CDate(lObject).ToOADate
            End If

            If lObject IsNot Nothing Then
                lObject = lObject.ToString
            End If

            Return lObject

        End Function

        ''' <summary>
        ''' Builds the row click script: the custom delegate result comes first, then the fixed
        ''' script; for "a();" and "b();" the result is "a();b();".
        ''' </summary>
        Protected Friend Function mGetOnClick(ByVal iObject As Object) As String

            Dim lOnClick As String = ""

            If Not Me._onClickCustom Is Nothing Then
                lOnClick &= _onClickCustom.Invoke(iObject)
            End If

            lOnClick &= Me._onClick

            Return lOnClick

        End Function

#End Region

#Region "Events - Load"

        ''' <summary>
        ''' The steps run in this order so the child controls exist before the base class
        ''' initializes; they are added to Controls in the order the Init methods are called.
        ''' </summary>
        Protected Overrides Sub OnInit(ByVal e As System.EventArgs)

            Me.mInitSession()

            Me.mInitMain()

            Me.mInitCommon()

            Me.mInitExportFilter()

            Me.mInitTools()

            MyBase.OnInit(e)

        End Sub

        ''' <summary>
        ''' Rebuilds _groupStates from the posted hidden field. With the value "-A-B-", groups A and
        ''' B map to True and any other group to False. This runs only when the previous render set
        ''' the isPostback flag to "1", so a first request leaves every group state unset.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

            Me._groupStates.Clear()

            If Me._hdfIsPostback.Value = "1" Then

                For Each lRow As BRIGHT_Framework.NControls.NGridview.NRender.Row In pTable

                    If TypeOf lRow Is BRIGHT_Framework.NControls.NGridview.NRender.NRows.Group Then
                        Dim lGroup As BRIGHT_Framework.NControls.NGridview.NRender.NRows.Group = CType(lRow, BRIGHT_Framework.NControls.NGridview.NRender.NRows.Group)
                        Dim lGroupKey As String = lGroup.mGetFullKey()
                        ' Groups with the same full key appear once; the first one found wins.
                        If Not Me._groupStates.ContainsKey(lGroupKey) Then
                            Me._groupStates.Add(lGroupKey, Me._hdfGroupStates.Value.Contains("-" & lGroupKey & "-"))
                        End If
                    End If

                Next

            End If

            ' The stored column ID is tried first; if no column has that ID, the stored member
            ' name is matched through mGetOrderByMember.
            If Me.pMemoryOrderByColumn IsNot Nothing AndAlso
                Me.pColumns.Where(Function(q) q.ID = Me.pMemoryOrderByColumn).Select(Function(q) q).Any Then
                Me.pOrderByColumn = Me.pColumns.Where(Function(q) q.ID = Me.pMemoryOrderByColumn).Select(Function(q) q).First
            ElseIf Me.pMemoryOrderByMember IsNot Nothing AndAlso Me.pColumns.mGetOrderByMember(pMemoryOrderByMember) IsNot Nothing Then
                Me.pOrderByColumn = Me.pColumns.mGetOrderByMember(pMemoryOrderByMember)
            End If

            ' Direction is restored on its own, even when no column could be matched.
            If Me.pMemoryOrderByDirection IsNot Nothing Then
                Me.pOrderByDirection = pMemoryOrderByDirection
            End If

            ' Sort state must be restored before the base OnLoad runs.
            MyBase.OnLoad(e)

        End Sub

        ''' <summary>
        ''' Posted group states belong to the previous table layout, so they are dropped when the
        ''' table changes.
        ''' </summary>
        Protected Sub hOnTableChanged() Handles Me.eTableChanged

            Me._groupStates.Clear()

        End Sub

        ''' <summary>
        ''' Runs only when the page reports prerender is needed. Any exception in the block is
        ''' logged and swallowed, and the remaining steps, including the base OnPreRender, are then
        ''' skipped for this request.
        ''' </summary>
        Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
            If Me.pPage.mIsPreRenderRequired(Me) Then

                Try

                    ' Writes "-key-" for every group that will show expanded. A group whose
                    ' pExpandedYN is True always goes in; otherwise it goes in only when
                    ' _groupStates holds True for its key. For example, a collapsed-by-default
                    ' group the user opened last request stays open.
                    _hdfGroupStates.Value = ""
                    For Each lRow As BRIGHT_Framework.NControls.NGridview.NRender.Row In pTable

                        If TypeOf lRow Is BRIGHT_Framework.NControls.NGridview.NRender.NRows.Group Then
                            Dim lGroup As BRIGHT_Framework.NControls.NGridview.NRender.NRows.Group = CType(lRow, BRIGHT_Framework.NControls.NGridview.NRender.NRows.Group)

                            Dim lGroupKey As String = lGroup.mGetFullKey()
                            Dim lIsCollapsed As Nullable(Of Boolean) = Not lGroup.pExpandedYN

                            lIsCollapsed = If(lIsCollapsed.HasValue AndAlso Not lIsCollapsed.Value,
                                              False,
                                              If(Not _groupStates.ContainsKey(lGroupKey) OrElse Not _groupStates(lGroupKey),
                                                 lIsCollapsed,
                                                 False))

                            If lIsCollapsed Is Nothing OrElse Not lIsCollapsed Then
                                Me._hdfGroupStates.Value &= "-" & lGroup.mGetFullKey & "-"
                            End If

                        End If

                    Next

                    ' Both memory keys are cleared first so that a grid with no sort column stores
                    ' nothing.
                    Me.pMemoryOrderByColumn = Nothing

                    Me.pMemoryOrderByMember = Nothing

                    If Me.pOrderByColumn IsNot Nothing Then

                        Me.pMemoryOrderByColumn = Me.pOrderByColumn.ID

                        ' The sort member is the column's record order-by member, or its visible
                        ' member when that is not set.
                        Me.pMemoryOrderByMember = If(Me.pOrderByColumn.pRecordOrderByMember IsNot Nothing,
                                                    Me.pOrderByColumn.pRecordOrderByMember,
                                                    Me.pOrderByColumn.pRecordVisibleMember)

                    End If

                    ' When the column has neither member, its ID is stored as the member too, so
                    ' OnLoad still has something to match.
                    If Me.pOrderByColumn IsNot Nothing AndAlso Me.pMemoryOrderByMember Is Nothing Then

                        Me.pMemoryOrderByColumn = Me.pOrderByColumn.ID

                        Me.pMemoryOrderByMember = Me.pOrderByColumn.ID

                    End If

                    Me.pMemoryOrderByDirection = Me.pOrderByDirection

                    ' Must be built before mUpdateAttributes, which reads its row count and
                    ' expanded group rows.
                    Me._jsnTable = New NRender.Table(Me)

                    Me.mUpdateAttributes()

                    ' Sums only visible, web-visible columns with a pixel width; percent or other
                    ' units are ignored. Columns of 100px and 150px give "270px", because 20 is
                    ' added.
                    Dim lColumnWidthSum As Integer = MyBase.pColumns.mGetVisible _
                                                        .Where(Function(q) q.pVisibleWebYN AndAlso
                                                                           q.pWidth IsNot Nothing AndAlso
                                                                           q.pWidth.pType = BRIGHT_Framework.NControls.NBase.NEnums.EUnitType.PIXEL) _
                                                        .Select(Function(q) q.pWidth.pValue) _
                                                        .Sum()

                    If lColumnWidthSum > 0 Then

                        Me.Style.Add("min-width", lColumnWidthSum + 20 & "px")

                    End If

                    Me._tblFilter.Visible = Me._filterEnabledYN

                    ' Tells the next OnLoad that the group state field holds real data.
                    Me._hdfIsPostback.Value = "1"

                    ' Cleared so a click already handled is not parsed again on the next postback.
                    Me._hdfPostback.Value = ""

                    MyBase.OnPreRender(e)

                Catch ex As Exception

                    BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exception, ex)

                End Try

            End If

        End Sub

        ''' <summary>
        ''' Parses the hidden field value "TYPE|columnId|key|yes|groupId", where each part after the
        ''' first is optional. The third part is used both as the group key and as the record
        ''' identifier. For example "RECORD|colName|42|yes" selects the record whose mGetIdentifier
        ''' is "42" and raises that column's click. An empty or unknown type leaves the row type at
        ''' -1, so nothing happens.
        ''' </summary>
        Protected Sub hOnClickRow() Handles _btnPostback.Click

            Dim lSplits As String() = Split(Me._hdfPostback.Value, "|")

            Dim lRecordType As BRIGHT_Framework.NControls.NGridview.NEnums.ERowType = -1

            If lSplits.Length >= 1 Then

                Select Case lSplits(0).ToUpper()

                    Case "HEADER"

                        lRecordType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.HEADER

                    Case "GROUP"

                        lRecordType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP

                    Case "RECORD"

                        lRecordType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD

                    Case "FOOTER"

                        lRecordType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.FOOTER

                End Select

            End If

            Dim lColumn As NModels.Column = Nothing

            If lSplits.Length >= 2 Then

                ' No column with that ID leaves lColumn Nothing, which suppresses header sorting
                ' and column-routed clicks.
                lColumn = CType(MyBase.pColumns.Where(Function(q) q.ID = lSplits(1)).Select(Function(q) q).FirstOrDefault(), NModels.Column)

            End If

            Dim lGroupKey As String = Nothing

            If lSplits.Length >= 3 Then

                lGroupKey = lSplits(2)

            End If

            Dim lRecord As Object = Nothing

            If lSplits.Length >= 3 AndAlso MyBase.pDataSource IsNot Nothing Then

                ' Calls mGetIdentifier on every data record until one matches, so identifiers
                ' should be unique; the first match wins.
                lRecord = (From lDataRecord In MyBase.pDataSource Where Me.mGetIdentifier(lDataRecord) = lSplits(2)).FirstOrDefault

            End If

            Dim lRecordCustom As Boolean = False

            If lSplits.Length >= 4 Then

                ' Only the exact lower-case "yes" routes the click to the column.
                lRecordCustom = If(lSplits(3) = "yes", True, False)

            End If

            Dim lGroupId As String = Nothing

            If lSplits.Length >= 5 Then

                lGroupId = lSplits(4)

            End If

            Select Case lRecordType

                Case BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.HEADER

                    If lColumn IsNot Nothing Then

                        Dim lRaiseOrderByChanged As Boolean = False

                        ' Clicking the current sort column flips its direction; any other
                        ' direction value is left as it is but still counts as a change.
                        If Me.pOrderByColumn IsNot Nothing AndAlso Me.pOrderByColumn Is lColumn Then

                            Select Case Me.pOrderByDirection
                                Case BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection.ASCENDING
                                    Me.pOrderByDirection = BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection.DESCENDING
                                Case BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection.DESCENDING
                                    Me.pOrderByDirection = BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection.ASCENDING
                            End Select

                            lRaiseOrderByChanged = True

                        End If

                        ' A new sort column always starts ascending. After the toggle above this
                        ' test is false for the same column, so the two branches never both run.
                        If Me.pOrderByColumn Is Nothing OrElse
                            Not Me.pOrderByColumn Is lColumn Then

                            Me.pOrderByColumn = lColumn

                            Me.pOrderByDirection = BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection.ASCENDING

                            lRaiseOrderByChanged = True

                        End If

                        If lRaiseOrderByChanged Then

                            ' Walks up the control tree to the nearest framework Panel and
                            ' refreshes it; with no such ancestor, only the sort state changes.
                            Dim lParentGrid As System.Web.UI.Control = Me.Parent
                            Do While lParentGrid IsNot Nothing AndAlso
                                    Not TypeOf lParentGrid Is BRIGHT_Framework.NWeb.NBasic.Panel

                                lParentGrid = lParentGrid.Parent

                            Loop

                            If lParentGrid IsNot Nothing Then

                                CType(lParentGrid, BRIGHT_Framework.NWeb.NBasic.Panel).mRefresh(False)

                            End If

                        End If

                    End If

                Case BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP

                    ' Loads or creates the shared selection state, then overwrites its ID and key
                    ' with the posted values and re-resolves the model and the records for them.
                    Me._selectedGroup = Me.mGetSelectedGroup
                    Me._selectedGroup.GroupId = lGroupId
                    Me._selectedGroup.GroupKey = lGroupKey

                    Me._selectedGroup.GroupModel = (From lGroupModel In MyBase.pGroups
                                                    Where String.Equals(lGroupModel.ID, _selectedGroup.GroupId)
                                                    Select lGroupModel).
                                                    FirstOrDefault()

                    Me._selectedGroup.GroupObjects = Me.mGetGroupRecords(Me._selectedGroup.GroupKey)

                    ' A group click clears any selected record.
                    Me.pSelectedRecord = Nothing

                    '/ Raise click
                    If lRecordCustom AndAlso lColumn IsNot Nothing Then

                        ' The column click receives the first record of the group, or Nothing when
                        ' the group has no records.
                        lColumn.mRaiseClick(Me._selectedGroup.GroupObjects.FirstOrDefault)

                    Else

                        RaiseEvent Click(Me, Nothing)

                    End If

                Case BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD

                    ' A record click clears the group selection through the property setters,
                    ' which reset group ID, key and objects.
                    Me.pSelectedRecord = lRecord

                    Me.pSelectedGroupModel = Nothing

                    Me.pSelectedGroupObject = Nothing

                    '/ Raise click
                    If lRecordCustom AndAlso lColumn IsNot Nothing Then

                        lColumn.mRaiseClick(lRecord)

                    Else

                        RaiseEvent ClickRow(Me.pSelectedRecord)

                        RaiseEvent Click(Me, Nothing)

                    End If

            End Select

        End Sub

#End Region

#Region "Events - Init"

        ''' <summary>
        ''' A fresh GUID per request identifies this grid instance in its client attributes.
        ''' </summary>
        Private Sub mInitSession()

            Me._guid = Guid.NewGuid.ToString

        End Sub

        ''' <summary>
        ''' Registers the grid's stylesheet and the scripts for table, rows, cells, export, filter
        ''' and tooltip. All of them are added on every init, whatever the enabled flags are.
        ''' </summary>
        Private Sub mInitMain()

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Gridview.css", False)

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.Gridview.js", False)

            '/ Export

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.GridviewExport.js", False)

            '/ Filter

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.GridviewFilter.js", False)

            '/ Tooltip

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.GridviewTooltip.js", False)

            '/ Table

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.GridviewTable.js", False)

            '/ TableRow

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.GridviewTableRow.js", False)

            '/ TableCell

            Me.pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.GridviewTableCell.js", False)

        End Sub

        ''' <summary>
        ''' Child IDs are built from the grid's own ID, for example "grid1" gives "grid1-clickField"
        ''' and "grid1-clickButton", so several grids on one page do not clash.
        ''' </summary>
        Private Sub mInitCommon()

            Me._hdfIsPostback.ID = Me.ID & "-isPostback"
            Me.Controls.Add(Me._hdfIsPostback)

            Me._hdfGroupStates.ID = Me.ID & "-groupstates"
            Me.Controls.Add(Me._hdfGroupStates)

            Me._hdfPostback.ID = Me.ID & "-clickField"
            Me.Controls.Add(Me._hdfPostback)

            Me._btnPostback.ID = Me.ID & "-clickButton"
            Me._btnPostback.CssClass = "sDefaultHide"
            Me.Controls.Add(Me._btnPostback)

            Me._lblPrint.ID = Me.ID & "-print"
            Me._lblPrint.CssClass = "sPrintLabel"
            Me.Controls.Add(Me._lblPrint)

        End Sub

        ''' <summary>
        ''' Export panel on the left and filter panel on the right, in a full-width one-row table;
        ''' the filter's visibility is set later in OnPreRender.
        ''' </summary>
        Private Sub mInitExportFilter()

            Me._tblExportFilter.Width = Web.UI.WebControls.Unit.Percentage(100)
            Me.Controls.Add(Me._tblExportFilter)

            Me._tblExportFilter.Rows.Add(Me._ttrExportFilter)

            Me._ttdExportFilterExport.HorizontalAlign = Web.UI.WebControls.HorizontalAlign.Left
            Me._ttrExportFilter.Cells.Add(Me._ttdExportFilterExport)
            Me._ttdExportFilterExport.Controls.Add(Me._tblExport)

            Me._ttdExportFilterFilter.HorizontalAlign = Web.UI.WebControls.HorizontalAlign.Right
            Me._ttrExportFilter.Cells.Add(Me._ttdExportFilterFilter)
            Me._ttdExportFilterFilter.Controls.Add(Me._tblFilter)

        End Sub

        ''' <summary>
        ''' Placeholder literal for script output, added last among the child controls.
        ''' </summary>
        Private Sub mInitTools()

            Me.Controls.Add(Me._ltrJavascript)

        End Sub

#End Region

#Region "Methods"
        ''' <summary>
        ''' Writes the data attributes that the client scripts read. bs-class is only set when
        ''' markup has not already given one. Each child control gets bs-master pointing at the
        ''' grid's ClientID and a bs-id naming its role, so the client can find the right field or
        ''' button for this grid.
        ''' </summary>
        Private Sub mUpdateAttributes()

            If Me.Attributes("bs-class") Is Nothing Then

                Me.Attributes.Add("bs-class", "Gridview")

            End If

            Me.Attributes.Add("bs-settings-guid", Me._guid)

            Me.Attributes.Add("bs-settings-json", Me.mGetJson)

            Me.Attributes.Add("bs-settings-rows", Me._jsnTable.pRows.Count)

            Me.Attributes.Add("bs-settings-groupids", mGetGroupIds())

            Me._hdfGroupStates.Attributes.Add("bs-master", Me.ClientID)
            Me._hdfGroupStates.Attributes.Add("bs-id", "common-collapseexpand")

            Me._hdfPostback.Attributes.Add("bs-master", Me.ClientID)
            Me._hdfPostback.Attributes.Add("bs-id", "common-postback-field")

            Me._btnPostback.Attributes.Add("bs-master", Me.ClientID)
            Me._btnPostback.Attributes.Add("bs-id", "common-postback-button")

            Me._lblPrint.Attributes.Add("bs-master", Me.ClientID)
            Me._lblPrint.Attributes.Add("bs-id", "common-print-label")

        End Sub

#Region "Methods - Json"

        ''' <summary>
        ''' Assembles one JSON object with the sections Settings, Icons, Groups, Columns, Layouts
        ''' and Colors, in that order, into a string builder; the string is read after the writer
        ''' block ends.
        ''' </summary>
        Protected Friend Function mGetJson() As String

            Dim iStringBuilder As New System.Text.StringBuilder

            Using iStringWriter As New System.IO.StringWriter(iStringBuilder)

                Dim iJson As New Newtonsoft.Json.JsonTextWriter(iStringWriter)

                iJson.WriteStartObject()

                Me.mGetJsonSettings(iJson)

                Me.mGetJsonIcons(iJson)

                Me.mGetJsonGroups(iJson)

                Me.mGetJsonColumns(iJson)

                Me.mGetJsonLayouts(iJson)

                Me.mGetJsonColors(iJson)

                iJson.WriteEndObject()

            End Using

            Return iStringBuilder.ToString()

        End Function

        ''' <summary>
        ''' Colors are sent by their pGuid, or "" when not set; TableState is the localized busy
        ''' text followed by "..".
        ''' </summary>
        Private Sub mGetJsonSettings(ByVal iJson As Newtonsoft.Json.JsonTextWriter)

            iJson.WritePropertyName("Settings")
            iJson.WriteStartObject()

            iJson.WritePropertyName("ExportCsvEnabled")
            iJson.WriteValue(Me._exportCsvEnabledYN)

            iJson.WritePropertyName("ExportPdfEnabled")
            iJson.WriteValue(Me._exportPdfEnabledYN)

            iJson.WritePropertyName("ExportXlsEnabled")
            iJson.WriteValue(Me._exportXlsEnabledYN)

            iJson.WritePropertyName("ExportPrintEnabled")
            iJson.WriteValue(Me._exportPrintEnabledYN)

            iJson.WritePropertyName("FilterEnabled")
            iJson.WriteValue(Me._filterEnabledYN)

            iJson.WritePropertyName("TooltipEnabled")
            iJson.WriteValue(Me._tooltipEnabledYN)

            iJson.WritePropertyName("HeaderColor")
            iJson.WriteValue(If(Me.pHeaderColor IsNot Nothing, Me.pHeaderColor.pGuid, ""))

            iJson.WritePropertyName("RecordColor")
            iJson.WriteValue(If(Me.pRecordColor IsNot Nothing, Me.pRecordColor.pGuid, ""))

            iJson.WritePropertyName("TableState")
            iJson.WriteValue(ValteVio.Language.GENERAL_BUSYLOADING & "..")

            iJson.WritePropertyName("TableRowLoad")
            iJson.WriteValue(Me._onLoadRow)

            iJson.WritePropertyName("TableLoadAll")
            iJson.WriteValue(Me._loadAll)

            iJson.WriteEndObject()

        End Sub

        ''' <summary>
        ''' Each icon gives "" when unset. A "~/" path is resolved by mResolvePath; any other path
        ''' has every "~" removed, so "img~a.png" becomes "imga.png".
        ''' </summary>
        Private Sub mGetJsonIcons(ByVal iJson As Newtonsoft.Json.JsonTextWriter)

            iJson.WritePropertyName("Icons")
            iJson.WriteStartObject()

            iJson.WritePropertyName("HeaderAscending")
            iJson.WriteValue(If(Me._iconAscending IsNot Nothing, If(Me._iconAscending.StartsWith("~/"), NNavigation.NMenu.NModels.Item.mResolvePath(Me._iconAscending), Me._iconAscending.Replace("~", "")), ""))

            iJson.WritePropertyName("HeaderDescending")
            iJson.WriteValue(If(Me._iconDescending IsNot Nothing, If(Me._iconDescending.StartsWith("~/"), NNavigation.NMenu.NModels.Item.mResolvePath(Me._iconDescending), Me._iconDescending.Replace("~", "")), ""))

            iJson.WritePropertyName("GroupExpand")
            iJson.WriteValue(If(Me._iconExpand IsNot Nothing, If(Me._iconExpand.StartsWith("~/"), NNavigation.NMenu.NModels.Item.mResolvePath(Me._iconExpand), Me._iconExpand.Replace("~", "")), ""))

            iJson.WritePropertyName("GroupCollapse")
            iJson.WriteValue(If(Me._iconCollapse IsNot Nothing, If(Me._iconCollapse.StartsWith("~/"), NNavigation.NMenu.NModels.Item.mResolvePath(Me._iconCollapse), Me._iconCollapse.Replace("~", "")), ""))

            iJson.WritePropertyName("FilterMagnifying")
            iJson.WriteValue(If(Me._iconMagnifying IsNot Nothing, If(Me._iconMagnifying.StartsWith("~/"), NNavigation.NMenu.NModels.Item.mResolvePath(Me._iconMagnifying), Me._iconMagnifying.Replace("~", "")), ""))

            iJson.WriteEndObject()

        End Sub

        ''' <summary>
        ''' Distinct drops repeated references, so a group object added twice is written once; each
        ''' group writes its own JSON.
        ''' </summary>
        Private Sub mGetJsonGroups(ByVal iJson As Newtonsoft.Json.JsonTextWriter)

            Dim lGroups As IList(Of Group) = (From lGroup In MyBase.pGroups
                                              Select CType(lGroup, Group)).Distinct.ToList

            iJson.WritePropertyName("Groups")
            iJson.WriteStartArray()

            For Each lGroup As Group In lGroups

                lGroup.mGetJSON(iJson, True)

            Next

            iJson.WriteEndArray()

        End Sub

        ''' <summary>
        ''' Same as groups: distinct columns, each writing its own JSON entry.
        ''' </summary>
        Private Sub mGetJsonColumns(ByVal iJson As Newtonsoft.Json.JsonTextWriter)

            Dim lColumns As IList(Of Column) = (From lColumn In MyBase.pColumns
                                                Select CType(lColumn, Column)).Distinct.ToList

            iJson.WritePropertyName("Columns")
            iJson.WriteStartArray()

            For Each lColumn As Column In lColumns

                lColumn.mGetJSON(iJson, True)

            Next

            iJson.WriteEndArray()

        End Sub

        ''' <summary>
        ''' Collects layouts from rows, then from the cells of each row (a row is enumerated as its
        ''' cells), and writes each distinct layout once, even when many rows or cells share it.
        ''' </summary>
        Private Sub mGetJsonLayouts(ByVal iJson As Newtonsoft.Json.JsonTextWriter)

            Dim lLayouts As New List(Of Layout)

            '/ Rows

            lLayouts.AddRange(Me.pTable.Where(Function(q) q.pLayout IsNot Nothing) _
                                       .Select(Function(q) CType(q.pLayout, Layout)).ToArray)

            '/ Cells

            lLayouts.AddRange(Me.pTable.SelectMany(Function(q) q,
                                                   Function(q, r) New With {.q = q, .r = r}) _
                                       .Where(Function(e) e.r.pLayout IsNot Nothing) _
                                       .Select(Function(e) CType(e.r.pLayout, Layout)).ToArray)

            lLayouts = lLayouts.Distinct.ToList

            iJson.WritePropertyName("Layouts")
            iJson.WriteStartArray()

            For Each lLayout As Layout In lLayouts

                lLayout.mGetJSON(iJson, True)

            Next

            iJson.WriteEndArray()

        End Sub

        ''' <summary>
        ''' Same collection as layouts, applied to colors of rows and cells.
        ''' </summary>
        Private Sub mGetJsonColors(ByVal iJson As Newtonsoft.Json.JsonTextWriter)

            Dim lColors As New List(Of Color)

            '/ Rows

            lColors.AddRange(Me.pTable.Where(Function(q) q.pColor IsNot Nothing) _
                                       .Select(Function(q) CType(q.pColor, Color)).ToArray)

            '/ Cells

            lColors.AddRange(Me.pTable.SelectMany(Function(q) q,
                                                  Function(q, r) New With {.q = q, .r = r}) _
                                      .Where(Function(e) e.r.pColor IsNot Nothing) _
                                      .Select(Function(e) CType(e.r.pColor, Color)).ToArray)

            lColors = lColors.Distinct.ToList

            iJson.WritePropertyName("Colors")
            iJson.WriteStartArray()

            For Each lColor As Color In lColors

                lColor.mGetJSON(iJson, True)

            Next

            iJson.WriteEndArray()

        End Sub

#Region "Methods - Json - Other"

        ''' <summary>
        ''' Lists the row indexes of expanded group rows in the JSON table, for example "0,5,9";
        ''' with none it returns an empty string.
        ''' </summary>
        Private Function mGetGroupIds() As String

            Dim lGroupIds As New List(Of Integer)

            For Each lRowItem As NRender.NTable.Row In Me._jsnTable.pRows

                If lRowItem.pRowType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.GROUP AndAlso lRowItem.pGroupExpanded Then

                    lGroupIds.Add(lRowItem.pRowIndex)

                End If

            Next

            Return String.Join(",", (From lId As Integer In lGroupIds Select String.Format("{0}", lId)).ToArray)

        End Function

        ''' <summary>
        ''' Cached selection state, reset when pDataSource is assigned and loaded lazily by
        ''' mGetSelectedGroup.
        ''' </summary>
        Private _selectedGroup As SSelected

        ''' <summary>
        ''' Only GroupId and GroupKey are serialized; the model and record list are rebuilt from
        ''' them by mGetSelectedGroup after each load.
        ''' </summary>
        <Serializable()>
        Private Class SSelected

            Public GroupId As String

            <NonSerialized()>
            Public GroupModel As Group

            Public GroupKey As String

            <NonSerialized()>
            Public GroupObjects As IList(Of Object)

        End Class

        '/ Selected group is literially that, the selected groupmodel, key and objects
        '/ Because multiple grids use this single group value (for data savings),
        '/ we need to reevalute that this belongs to this gridview.
        '/ The objects are stored in this group and then evaluated

        Private Function mGetSelectedGroup() As SSelected

            ' The first access in a request reads the stored state from the page Item under
            ' ClientID & "_group", or creates and stores a new one. It then re-resolves the model
            ' by ID and the records by key against the current groups and data.
            If Me._selectedGroup Is Nothing Then

                Me._selectedGroup = Me.pPage.Item(Me.ClientID & "_group")

                If Me._selectedGroup Is Nothing Then

                    Me._selectedGroup = New SSelected

                    Me.mSetSelectedGroup(Me._selectedGroup)

                End If

                Me._selectedGroup.GroupModel = (From lGroupModel In MyBase.pGroups
                                                Where String.Equals(lGroupModel.ID, _selectedGroup.GroupId)
                                                Select lGroupModel).
                                                FirstOrDefault()

                Me._selectedGroup.GroupObjects = Me.mGetGroupRecords(Me._selectedGroup.GroupKey)

                Me._selectedGroup = Me._selectedGroup

            End If

            Return Me._selectedGroup

        End Function

        ''' <summary>
        ''' Stores the same object in the cache and the page Item, so later changes to its fields
        ''' affect both.
        ''' </summary>
        Private Sub mSetSelectedGroup(ByVal iValue As SSelected)

            Me._selectedGroup = iValue

            Me.pPage.Item(Me.ClientID & "_group") = Me._selectedGroup

        End Sub

        ''' <summary>
        ''' Nothing clears the key and the record list. A record replaces the list with just that
        ''' record and computes its key using the currently selected group model, so set
        ''' pSelectedGroupModel first.
        ''' </summary>
        Private Sub mSetSelectedGroupObject(ByVal iValue As Object)

            Dim lGroup As SSelected = Me.mGetSelectedGroup

            If lGroup IsNot Nothing Then

                If iValue Is Nothing Then

                    lGroup.GroupKey = Nothing

                    lGroup.GroupObjects.Clear()

                End If

                If iValue IsNot Nothing Then

                    lGroup.GroupKey = Me.mGetGroupKey(iValue, Me.pSelectedGroupModel)

                    lGroup.GroupObjects.Clear()

                    lGroup.GroupObjects.Add(iValue)

                End If

            End If

        End Sub

        ''' <summary>
        ''' Selected record cache; _selectedRecordLoaded makes the page Item lookup happen once per
        ''' data source assignment.
        ''' </summary>
        Private _selectedRecordValue As Object

        Private _selectedRecordLoaded As Boolean

        ''' <summary>
        ''' Returns the stored record re-bound to the current data source. An equal item in the list
        ''' (IndexOf uses Equals) is swapped for the list's own instance. Otherwise the record is
        ''' matched by mGetIdentifier, so a record with key "42" from an earlier request maps to the
        ''' new instance with key "42". No match gives Nothing. Without a page, the cached value is
        ''' returned.
        ''' </summary>
        Private Function mGetSelectedRecord() As Object

            Dim lSelectedRecord As Object = Me._selectedRecordValue

            If Not Me._selectedRecordLoaded AndAlso Me.pPage IsNot Nothing Then

                Me._selectedRecordLoaded = True

                lSelectedRecord = Me.pPage.Item(Me.ClientID)

                If lSelectedRecord IsNot Nothing AndAlso
                    Me.pDataSource IsNot Nothing AndAlso
                    Me.pDataSource.IndexOf(lSelectedRecord) > -1 Then

                    lSelectedRecord = Me.pDataSource(Me.pDataSource.IndexOf(lSelectedRecord))

                End If

                ' Skipped when the IndexOf step already found the record, because the list then
                ' contains it.
                If lSelectedRecord IsNot Nothing AndAlso
                    Me.pDataSource IsNot Nothing AndAlso
                    Not Me.pDataSource.Contains(lSelectedRecord) Then

                    Dim lIdentifier As String = Me.mGetIdentifier(lSelectedRecord)

                    lSelectedRecord = (From lDataRecord In Me.pDataSource
                                       Where Me.mGetIdentifier(lDataRecord) = lIdentifier).FirstOrDefault

                End If

                Me._selectedRecordValue = lSelectedRecord

            End If


            Return lSelectedRecord
        End Function

        ''' <summary>
        ''' Stores the record as given; it is re-matched to the data source on the next lazy load.
        ''' </summary>
        Private Sub mSetSelectedRecord(iValue As Object)

            Me._selectedRecordValue = iValue

            Me.pPage.Item(Me.ClientID) = Me._selectedRecordValue

        End Sub

#End Region

#End Region

#End Region

#Region "Properties"
        '/ External
        Public ReadOnly Property pGuid As String
            Get

                Return Me._guid

            End Get
        End Property

        ''' <summary>
        ''' Inner markup properties, so groups and columns can be declared as child elements in the
        ''' page markup.
        ''' </summary>
        <NotifyParentProperty(True), PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Overrides Property pGroups As BRIGHT_Framework.NControls.NGridview.NCollections.Groups
            Get
                Return MyBase.pGroups
            End Get
            Set(ByVal value As BRIGHT_Framework.NControls.NGridview.NCollections.Groups)
                MyBase.pGroups = value
            End Set
        End Property

        <NotifyParentProperty(True), PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Overrides Property pColumns As BRIGHT_Framework.NControls.NGridview.NCollections.Columns
            Get
                Return MyBase.pColumns
            End Get
            Set(ByVal value As BRIGHT_Framework.NControls.NGridview.NCollections.Columns)
                MyBase.pColumns = value
            End Set
        End Property

        Public Property pSelectUrl As String
            Get

                Return _selectUrl

            End Get
            Set(ByVal value As String)

                Me._selectUrl = value

            End Set
        End Property

        Public Property pSelectValidation As DRecordValid
            Get

                Return _selectValidation

            End Get
            Set(ByVal value As DRecordValid)

                Me._selectValidation = value

            End Set
        End Property

        Public Property pSelectEnabled As Boolean
            Get

                Return Me._selectEnabled

            End Get
            Set(ByVal value As Boolean)

                Me._selectEnabled = value

            End Set
        End Property

        Public Property pSelectGroupEnabled As Boolean
            Get

                Return Me._selectGroupEnabled

            End Get
            Set(ByVal value As Boolean)

                Me._selectGroupEnabled = value

            End Set
        End Property

        Public Property pOnLoadRow As String
            Get

                Return Me._onLoadRow

            End Get
            Set(ByVal value As String)

                Me._onLoadRow = value

            End Set
        End Property

        Public Property pLoadAll As Boolean
            Get

                Return Me._loadAll

            End Get
            Set(ByVal value As Boolean)

                Me._loadAll = value

            End Set
        End Property

        Public Property pOnClick As String
            Get

                Return Me._onClick

            End Get
            Set(ByVal value As String)

                Me._onClick = value

            End Set
        End Property

        Public Property pOnClickCustom As DRecordOnClick
            Get

                Return Me._onClickCustom

            End Get
            Set(ByVal value As DRecordOnClick)

                Me._onClickCustom = value

            End Set
        End Property

        Public Property pIdentifier As String
            Get

                Return Me._identifier

            End Get
            Set(ByVal value As String)

                Me._identifier = value

            End Set
        End Property

        Public Property pTooltipEnabledYN As Boolean
            Get

                Return Me._tooltipEnabledYN

            End Get
            Set(ByVal value As Boolean)

                Me._tooltipEnabledYN = value

            End Set
        End Property

        Public Property pOrderByEnabledYN As Boolean
            Get

                Return Me._orderByEnabledYN

            End Get
            Set(ByVal value As Boolean)

                Me._orderByEnabledYN = value

            End Set
        End Property

        Public Property pFilterEnabledYN As Boolean
            Get

                Return Me._filterEnabledYN

            End Get
            Set(ByVal value As Boolean)

                Me._filterEnabledYN = value

            End Set
        End Property

        Public Property pExportPrintEnabledYN As Boolean
            Get

                Return Me._exportPrintEnabledYN

            End Get
            Set(ByVal value As Boolean)

                Me._exportPrintEnabledYN = value

            End Set
        End Property

        Public Property pExportCsvEnabledYN As Boolean
            Get

                Return Me._exportCsvEnabledYN

            End Get
            Set(ByVal value As Boolean)

                Me._exportCsvEnabledYN = value

            End Set
        End Property

        Public Property pExportXlsEnabledYN As Boolean
            Get

                Return Me._exportXlsEnabledYN

            End Get
            Set(ByVal value As Boolean)

                Me._exportXlsEnabledYN = value

            End Set
        End Property

        Public Property pExportPdfEnabledYN As Boolean
            Get

                Return Me._exportPdfEnabledYN

            End Get
            Set(ByVal value As Boolean)

                Me._exportPdfEnabledYN = value

            End Set
        End Property

        Public Property pExportTemp As String
            Get

                Return Me._exportTemp

            End Get
            Set(ByVal value As String)

                Me._exportTemp = value

            End Set
        End Property

        Protected Friend Property pExportFile As String
            Get

                Return Me._exportFile

            End Get
            Set(ByVal value As String)

                Me._exportFile = value

            End Set
        End Property

        Public Property pButtonType As Type
            Get

                Return Me._buttonType

            End Get
            Set(ByVal value As Type)

                Me._buttonType = value

            End Set
        End Property

        ''' <summary>
        ''' The live dictionary is returned, not a copy; OnLoad refills it and table changes clear
        ''' it.
        ''' </summary>
        Public ReadOnly Property pGroupStates As IDictionary(Of String, Boolean)
            Get

                Return Me._groupStates

            End Get
        End Property

        Public Property pIconExpand As String
            Get

                Return Me._iconExpand

            End Get
            Set(ByVal value As String)

                Me._iconExpand = value

            End Set
        End Property

        Public Property pIconCollapse As String
            Get

                Return Me._iconCollapse

            End Get
            Set(ByVal value As String)

                Me._iconCollapse = value

            End Set
        End Property

        Public Property pIconAscending As String
            Get

                Return Me._iconAscending

            End Get
            Set(ByVal value As String)

                Me._iconAscending = value

            End Set
        End Property

        Public Property pIconDescending As String
            Get

                Return Me._iconDescending

            End Get
            Set(ByVal value As String)

                Me._iconDescending = value

            End Set
        End Property

        Public Property pIconMagnifying As String
            Get

                Return Me._iconMagnifying

            End Get
            Set(ByVal value As String)

                Me._iconMagnifying = value

            End Set
        End Property

        ''' <summary>
        ''' Assigning data resets the selection caches, so the next read re-resolves the group and
        ''' record against the new list.
        ''' </summary>
        Public Overrides Property pDataSource As IList
            Get

                Return MyBase.pDataSource

            End Get
            Set(ByVal value As IList)

                MyBase.pDataSource = value

                Me._selectedGroup = Nothing

                Me._selectedRecordValue = Nothing

                Me._selectedRecordLoaded = False

            End Set
        End Property

        ''' <summary>
        ''' Each of these selection properties goes through mGetSelectedGroup, so the first read may
        ''' load the state from the page.
        ''' </summary>
        Public ReadOnly Property pSelectedGroupKey As String
            Get

                Return Me.mGetSelectedGroup.GroupKey

            End Get
        End Property

        Public Property pSelectedGroupObject As Object
            Get

                ' With several group records, the first one is returned.
                Return Me.mGetSelectedGroup.GroupObjects.FirstOrDefault

            End Get
            Set(ByVal value As Object)

                Me.mSetSelectedGroupObject(value)

            End Set
        End Property

        Public Property pSelectedGroupModel As Group
            Get

                Return Me.mGetSelectedGroup.GroupModel

            End Get
            Set(ByVal value As Group)

                ' GroupId is kept alongside the model because only the ID is serialized.
                Me.mGetSelectedGroup.GroupId = If(value IsNot Nothing, value.ID, Nothing)

                Me.mGetSelectedGroup.GroupModel = value

            End Set
        End Property

        Public Property pSelectedRecord As Object
            Get

                Return Me.mGetSelectedRecord()

            End Get
            Set(ByVal value As Object)

                Me.mSetSelectedRecord(value)

            End Set
        End Property
        '/ Internal

        Private Property pMemoryOrderByColumn As Object
            Get

                ' Sort memory lives in the page Item under ClientID plus a suffix; OnPreRender
                ' writes it and OnLoad reads it back.
                Return CType(Me.Page, NControls.NPage.Page).Item(Me.ClientID & "_OrderByColumn")

            End Get
            Set(ByVal value As Object)

                CType(Me.Page, NControls.NPage.Page).Item(Me.ClientID & "_OrderByColumn") = value

            End Set
        End Property

        Private Property pMemoryOrderByMember As Object
            Get

                Return CType(Me.Page, NControls.NPage.Page).Item(Me.ClientID & "_OrderByMember")

            End Get
            Set(ByVal value As Object)

                CType(Me.Page, NControls.NPage.Page).Item(Me.ClientID & "_OrderByMember") = value

            End Set
        End Property

        Private Property pMemoryOrderByDirection As Object
            Get

                Return CType(Me.Page, NControls.NPage.Page).Item(Me.ClientID & "_OrderByDirection")

            End Get
            Set(ByVal value As Object)

                CType(Me.Page, NControls.NPage.Page).Item(Me.ClientID & "_OrderByDirection") = value

            End Set
        End Property

        ''' <summary>
        ''' Casts the hosting page to the framework page type; the selection, sort memory and
        ''' resource registration all depend on it.
        ''' </summary>
        Protected Friend ReadOnly Property pPage As NControls.NPage.Page
            Get

                Return CType(Me.Page, NControls.NPage.Page)

            End Get
        End Property

        ''' <summary>
        ''' Exposes the postback field and button to other framework classes that wire client clicks
        ''' to this grid.
        ''' </summary>
        Protected Friend ReadOnly Property pHdfClick As System.Web.UI.HtmlControls.HtmlInputHidden
            Get

                Return Me._hdfPostback

            End Get
        End Property

        Protected Friend ReadOnly Property pBtnClick As System.Web.UI.WebControls.Button
            Get

                Return Me._btnPostback

            End Get
        End Property

#End Region

    End Class

End Namespace
