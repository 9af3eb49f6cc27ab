' Turns a gridview's rendered rows into client row objects and caches each one as a byte array
' under a key built from the gridview's GUID; mGetJSON later writes them out as JSON. Construction
' runs mInitMain, mInitRows and mInitSession in that order, so the GUID and width exist before
' rows are built, and rows exist before they are stored. mGetJSON reads rows back by index through
' mGetRows, which applies the range, the text filter and the group expansion. It then clears each
' written row's cache entry, so every row is sent at most once until the Table is built again.
#Region " Imports "

Imports System.Web.UI.WebControls
Imports BRIGHT_Framework.NTools
Imports BRIGHT_Framework.NExtensions
Imports Newtonsoft.Json
Imports BRIGHT_Framework.NWeb.NControls.NGridview.NRender.NTable
Imports BRIGHT_Framework.NMemory
Imports BRIGHT_Framework.NWeb.NControls.NGridview.NSerializer
Imports System.IO

#End Region

Namespace BRIGHT_Framework.NWeb.NControls.NGridview.NRender

''' <summary>
''' The gridview and row list are NonSerialized, so serializing a Table keeps only the GUID, width
''' and row count; row data lives in the per-row cache entries.
''' </summary>
<Serializable()>
Public Class Table
  Inherits Serializable

#Region " Attributes - Public "

#End Region

#Region " Attributes - Protected "

#End Region

#Region " Attributes - Private "

  ' Objects
  <NonSerialized()> Private _gridview As NControls.NGridview.Gridview

  ' Objects - Rows
  <NonSerialized()> Private _rows As IList(Of NWeb.NControls.NGridview.NRender.NTable.Row) = New List(Of NWeb.NControls.NGridview.NRender.NTable.Row)

  ' Data
  Private _guid As String
  ''' <summary>
  ''' A CSS length such as "121px" or "50%", or Nothing when the gridview width is empty or in
  ''' another unit, in which case mGetJSON omits Width.
  ''' </summary>
  Private _width As String
  ''' <summary>
  ''' Fixed in mInitRows; mGetRows uses it as the index bound even after entries have been cleared.
  ''' </summary>
  Private _rowCount As Integer

#End Region

#Region " Properties - Public "

  Public ReadOnly Property pRows() As IList(Of NWeb.NControls.NGridview.NRender.NTable.Row)
    Get
      Return _rows
    End Get
  End Property

#End Region

#Region " Properties - Public Static "

  ''' <summary>
  ''' All entries for a gridview share one list keyed "BS_FW_Gridview_" &amp; GUID: the table under
  ''' "table", and row i under "tablerow_" &amp; i, e.g. "tablerow_3".
  ''' </summary>
  Public Shared Property pStorageTable(iGuid As String) As Table
    Get
      Return Storage.pCache.mListGet(Of Table)(pStorageKey(iGuid), "table")
    End Get
    Set(iValue As Table)
      Storage.pCache.mListSet(Of Table)(pStorageKey(iGuid), "table", iValue)
    End Set
  End Property
  Public Shared Property pStorageTableRow(iGuid As String, iIndex As Integer) As Byte()
    Get
      Return Storage.pCache.mListGet(Of Byte())(pStorageKey(iGuid), "tablerow_" & iIndex)
    End Get
    Set(iValue As Byte())
      Storage.pCache.mListSet(Of Byte())(pStorageKey(iGuid), "tablerow_" & iIndex, iValue)
    End Set
  End Property

  Public Shared ReadOnly Property pStorageKeys(iGuid As String) As IList(Of String)
    Get
      Return Storage.pCache.mListKeys(pStorageKey(iGuid))
    End Get
  End Property
  Public Shared ReadOnly Property pStorageKey(iGuid As String) As String
    Get
      Return "BS_FW_Gridview_" & iGuid
    End Get
  End Property

#End Region

#Region " Properties - Protected Internal "

#End Region

#Region " Properties - Private "

#End Region

#Region " Constructors "

  Public Sub New()

  End Sub
  Public Sub New(iGridview As Gridview)

    ' Objects
    _gridview = iGridview

    ' Init
    Call mInitMain()
    Call mInitRows()
    Call mInitSession()

  End Sub

#End Region

#Region " Methods - Public "

  ''' <summary>
  ''' RowCount is always the full row count, not the filtered count. iFilter and the cell text are
  ''' compared in lower case. iGroupIndexes must not be Nothing when any row has a parent.
  ''' </summary>
  Public Sub mGetJSON(iJson As JsonTextWriter, Optional iWithObject As Boolean = True, Optional iIndexFrom As Long = -1, Optional iIndexCount As Long = -1, Optional iFilter As String = Nothing, Optional iGroupIndexes As Integer() = Nothing)

    ' Get Json Object
    If iWithObject Then : iJson.WriteStartObject() : End If

    ' Settings
    If Not String.IsNullOrEmpty(_width) Then
      iJson.WritePropertyName("Width")
      iJson.WriteValue(_width)
    End If

    ' Values
    iJson.WritePropertyName("RowCount")
    iJson.WriteValue(_rowCount)

    ' Rows
    iJson.WritePropertyName("Rows")
    iJson.WriteStartArray()
    For Each oRow As NWeb.NControls.NGridview.NRender.NTable.Row In mGetRows(iIndexFrom, iIndexCount, iFilter, iGroupIndexes)
      Call oRow.mGetJSON(iJson)
      ' Once cleared, a later call covering this index gets no bytes back, and mGetRows skips the
      ' row.
      Table.pStorageTableRow(_guid, oRow.pRowIndex) = Nothing
    Next
    iJson.WriteEndArray()

    ' End Json Object
    If iWithObject Then : iJson.WriteEndObject() : End If


  End Sub

#End Region

#Region " Methods - Private "

  Private Sub mInitMain()

    ' Init
    _guid = _gridview.pGuid

    ' Size
    If Not _gridview.Width.IsEmpty Then
      Select Case _gridview.Width.Type
        ' Math.Round uses banker's rounding, so 120.6 gives "121px" and 120.5 gives "120px".
        Case System.Web.UI.WebControls.UnitType.Pixel : _width = Math.Round(_gridview.Width.Value) & "px"
        Case System.Web.UI.WebControls.UnitType.Percentage : _width = Math.Round(_gridview.Width.Value) & "%"
      End Select
    End If

  End Sub
  Private Sub mInitRows()

    ' Generate
    For Each oRow As BRIGHT_Framework.NControls.NGridview.NRender.Row In _gridview.pTable
      Dim oRowClient As New NWeb.NControls.NGridview.NRender.NTable.Row(Me, oRow)
      _rows.Add(oRowClient)
    Next
    _rowCount = _rows.Count

  End Sub
  Private Sub mInitSession()

    ' Set Table
    Table.pStorageTable(_guid) = Me

    ' Serialize Rows
    For iIndex As Integer = 0 To _rows.Count - 1
      ' Row i is stored by its list position, which is the index mGetRows reads, while mGetJSON
      ' clears entries by pRowIndex.
      Table.pStorageTableRow(_guid, iIndex) = mSerialize(_rows(iIndex))
    Next

  End Sub

  ''' <summary>
  ''' Example: iIndexFrom 10 and iIndexCount 5 scan from index 10 upward until five distinct rows
  ''' are gathered or index _rowCount - 1 is passed. With iIndexFixed True, only index iIndexFrom is
  ''' read.
  ''' </summary>
  Private Function mGetRows(iIndexFrom As Long, iIndexCount As Long, iFilter As String, iGroupIndexes As Integer(), Optional iIndexFixed As Boolean = False) As IList(Of NWeb.NControls.NGridview.NRender.NTable.Row)

    ' Init
    Dim oRows As New List(Of NWeb.NControls.NGridview.NRender.NTable.Row)
    ' A value of -1 means unbounded. The stop test runs after a row's parent is added, so a count
    ' of 5 can return 6 rows when the fifth row pulls in a new parent.
    Dim iFrom As Long = If(iIndexFrom <> -1, iIndexFrom, 0)
    Dim iCount As Long = If(iIndexCount <> -1, iIndexCount, Long.MaxValue)
    Dim oLoadedList As New List(Of Integer)

    ' Loop
    For iIndex As Integer = iFrom To _rowCount - 1

      ' Filter Index
      If iIndexFixed AndAlso Not iFrom = iIndex Then : Exit For : End If

      ' Init
      Dim oRow As Row = mDeserialize(Of Row)(Table.pStorageTableRow(_guid, iIndex))
      ' Cleared or missing entries come back as Nothing from mDeserialize.
      If oRow Is Nothing Then : Continue For : End If

      ' Filter
      If oRow.pRowType = BRIGHT_Framework.NControls.NGridview.NEnums.ERowType.RECORD AndAlso Not String.IsNullOrEmpty(iFilter) Then

        ' Skip, because the content does not yet meet the filter
        If Not String.Join(vbNewLine, oRow.pCells.Where(Function(q) q.pContentValue IsNot Nothing).[Select](Function(q) q.pContentValue)).ToLower.Contains(iFilter.ToLower) Then
          ' Only RECORD rows are filtered: their non-null cell values are joined with newlines and
          ' searched case-insensitively, so every other row type passes.
          Continue For
        End If

      End If

      ' Add Row
      If oRow.pRowParent < 0 OrElse iGroupIndexes.Contains(oRow.pRowParent) Then
        ' A row is kept when it has no parent (negative pRowParent) or its parent's index is in
        ' iGroupIndexes.
        oRows.Add(oRow)
      End If

      ' Rows Parent
      If oRow.pRowParent >= 0 AndAlso Not oLoadedList.Contains(oRow.pRowParent) Then

        ' Gather more
        oRows.AddRange(mGetRows(oRow.pRowParent, 1, Nothing, iGroupIndexes, True))
        ' Each parent index is fetched once per call, through a fixed-index, unfiltered recursive
        ' read that applies the same parent rule. The parent is appended after the child.
        oLoadedList.Add(oRow.pRowParent)

      End If

      ' Stop
      If oRows.Distinct.Count >= iCount Then : Exit For : End If

    Next

    ' Set
    Dim oList As New Dictionary(Of Integer, Row)
    ' This step removes duplicates by pRowIndex and keeps the first occurrence. For example, group
    ' row 11 is added by the loop, then fetched again as row 12's parent, so it appears twice in
    ' oRows but once in the result.
    For Each oRow As Row In oRows
      If Not oList.ContainsKey(oRow.pRowIndex) Then : oList.Add(oRow.pRowIndex, oRow) : End If
    Next
    oRows = oList.Values.ToList

    Return oRows

  End Function

  Private Function mSerialize(iObject As Serializable) As Byte()

    ' Init
    Dim oResult As Byte() = Nothing

    Using oMemoryStream As MemoryStream = New MemoryStream()
      Using oBinaryWriter As BinaryWriter = New BinaryWriter(oMemoryStream)
        iObject.mWrite(oBinaryWriter)
        oResult = oMemoryStream.ToArray()
      End Using
    End Using

    Return oResult

  End Function
  ''' <summary>
  ''' Nothing in gives Nothing out. Otherwise a new GType is built with its parameterless
  ''' constructor and filled by its own mRead.
  ''' </summary>
  Private Function mDeserialize(Of GType As Serializable)(iByte As Byte()) As GType

    ' Init
    Dim oResult As GType = Nothing

    ' Unpack
    If iByte IsNot Nothing Then

      ' Init
      oResult = Activator.CreateInstance(GetType([GType]))

      Using oMemoryStream As MemoryStream = New MemoryStream(iByte)
        Using oBinaryReader As BinaryReader = New BinaryReader(oMemoryStream)
          oResult.mRead(oBinaryReader)
        End Using
      End Using

    End If

    Return oResult

  End Function

#End Region

End Class

End Namespace
