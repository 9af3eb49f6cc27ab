' A settings page for sending a test print. On load, it fills one combo box with the client's
' print devices and another with its print templates. Each entry is wrapped in SItem, so the box
' shows the entry's description and keeps the object for the send handler. Send needs both boxes
' to have a selection, then submits a print job made from the two guids. Cancel clears both
' selections, and so does every load.
Imports BRIGHT_Framework.NWindows

Imports PeltaTix.NCommunication.NService

Imports ValteVio.Language

Namespace NWindows.NSettings.NPrint
Public Class Test

#Region "Classes"

    ''' <summary>
    ''' Wraps a device or a template so that a combo box can display its description while still
    ''' holding the original object.
    ''' </summary>
    Public Class SItem

#Region "Attributes"

        Private _object As Object

#End Region

#Region "Methods"

        Public Sub New(iObject As Object)

            MyBase.New()

            _object = iObject

        End Sub

        ''' <summary>
        ''' Returns pDescription for either of the two response types; any other wrapped object
        ''' yields Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim _result As String = Nothing

            If TypeOf _object Is AgentGetPrintDevices_Response_PrintDevice Then

                _result = CType(_object, AgentGetPrintDevices_Response_PrintDevice).pDescription

            ElseIf TypeOf _object Is AgentGetPrintTemplates_Response_PrintTemplate Then

                _result = CType(_object, AgentGetPrintTemplates_Response_PrintTemplate).pDescription

            End If

            Return _result

        End Function

#End Region

#Region "Properties"

        Public ReadOnly Property pObject() As Object
            Get
                Return _object
            End Get
        End Property

#End Region

    End Class

#End Region

#Region "Methods"

    'Virtual

    Protected Overrides Sub mOnInit()

        mInitTranslation()

        MyBase.mOnInit()

    End Sub

    ''' <summary>
    ''' Both lists are filled before the base load runs, and mReset comes last so both boxes start
    ''' with no selection.
    ''' </summary>
    Protected Overrides Sub mOnLoad(iPrevious As BRIGHT_Framework.NWindows.NForms.Form)

        mLoadDevices()
        mLoadTemplates()

        MyBase.mOnLoad(iPrevious)

        mReset()

    End Sub

    'EventHandler---------------------------------------------------------------------------------------------------------

    Private Sub hOnCancel(sender As Object, e As EventArgs) Handles wBtnCancel.Click

        mReset()

    End Sub

    Private Sub hOnSend(sender As Object, e As EventArgs) Handles wBtnSend.Click

        ' Each box must have a selection, otherwise a message is shown and no job is sent.
        If wCbbPrintDeviceValue.SelectedItem Is Nothing Or wCbbPrintTemplateValue.SelectedItem Is Nothing Then

            MsgBox(PAGE_FAILED_EMPTY_FIELDS, MsgBoxStyle.Critical)
            Exit Sub

        End If

        Dim _result As Boolean
        ' The casts depend on each item being an SItem that holds the matching type, which
        ' mLoadDevices and mLoadTemplates ensure.
        Dim _printDevice As AgentGetPrintDevices_Response_PrintDevice = CType(CType(wCbbPrintDeviceValue.SelectedItem, SItem).pObject, AgentGetPrintDevices_Response_PrintDevice)
        Dim _printTemplate As AgentGetPrintTemplates_Response_PrintTemplate = CType(CType(wCbbPrintTemplateValue.SelectedItem, SItem).pObject, AgentGetPrintTemplates_Response_PrintTemplate)

        ' Only the two guids go to the client; a False result shows the failure message, while
        ' success shows nothing.
        _result = NApplication.Memory.pClient(False).mSavePrintJob(_printDevice.pGuid, _printTemplate.pGuid, Nothing)

        If _result = False Then

            MsgBox(FAILED_PRINT_FAILEDSENDING, MsgBoxStyle.Critical)

        End If

    End Sub

    Private Sub hOnBack(iSender As Object, iEventArgs As EventArgs) Handles wBtnBack.Click

        MyBase.mGoTo(Of Settings)()

    End Sub

    'Methods--------------------------------------------------------------------------------------------------------------

    Private Sub mInitTranslation()

        'Texts
        wGrpTest.Text = GENERAL_TEST
        wLblPrintDeviceTitle.Text = GENERAL_PRINTERS
        wLblPrintTemplateTitle.Text = GENERAL_TEMPLATE
        wBtnCancel.Text = GENERAL_CANCEL
        wBtnSend.Text = GENERAL_PRINT

        ' Builds a breadcrumb by joining three translated texts with " > ".
        Me.pHeaderTitle = GENERAL_SETTINGS & " > " & GENERAL_PRINTERS & " > " & GENERAL_TEST

        wBtnBack.Text = GENERAL_BACK

    End Sub

    Private Sub mLoadDevices()

        'Clears
        wCbbPrintDeviceValue.Items.Clear()

        'Gets
        Dim _printDevices As List(Of AgentGetPrintDevices_Response_PrintDevice) = NApplication.Memory.pClient(False).mGetPrintDevices()

        ' The list is rebuilt on each load because it is cleared first, and it is sorted
        ' alphabetically by description.
        For Each _printDevice As AgentGetPrintDevices_Response_PrintDevice In _printDevices.OrderBy(Function(q) q.pDescription).Select(Function(q) q).ToArray()

            'Adds
            wCbbPrintDeviceValue.Items.Add(New SItem(_printDevice))

        Next

    End Sub

    Private Sub mLoadTemplates()

        'Clears
        wCbbPrintTemplateValue.Items.Clear()

        'Gets
        Dim _printTemplates As List(Of AgentGetPrintTemplates_Response_PrintTemplate) = NApplication.Memory.pClient(False).mGetPrintTemplates()

        For Each _printTemplate As AgentGetPrintTemplates_Response_PrintTemplate In _printTemplates.OrderBy(Function(q) q.pDescription).Select(Function(q) q).ToArray()

            'Adds
            wCbbPrintTemplateValue.Items.Add(New SItem(_printTemplate))

        Next

    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to -1 leaves nothing selected, so hOnSend refuses to send until the
    ''' user picks both values again.
    ''' </summary>
    Private Sub mReset()

        wCbbPrintDeviceValue.SelectedIndex = -1
        wCbbPrintTemplateValue.SelectedIndex = -1

    End Sub

#End Region

End Class
End Namespace
