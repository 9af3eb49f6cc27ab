Namespace BRIGHT_Framework.NWeb.NControls.NForm.NExceptions
    ''' <summary>
    ''' Exception that carries the form field that failed, so a handler can reach it through pField.
    ''' The message may be Nothing.
    ''' </summary>
    Public Class Field
        Inherits Exception

        Private _field As NForm.Field

        Public Sub New(ByVal iField As NForm.Field, Optional ByVal iMessage As String = Nothing)
            MyBase.New(iMessage)
            _field = iField
        End Sub

        Public ReadOnly Property pField() As NForm.Field
            Get
                Return _field
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Used when the caller supplies its own message text.
    ''' </summary>
    Public Class FieldCustom
        Inherits Field

        Public Sub New(ByVal iField As NForm.Field, ByVal iMessage As String)
            MyBase.New(iField, iMessage)
        End Sub
    End Class

    ' File
    Public Class FieldFileSizeInvalid
        Inherits Field

        ''' <summary>
        ''' The caller supplies the message here, while the extension and required failures below
        ''' take fixed text from ValteVio.Language.
        ''' </summary>
        Public Sub New(ByVal iField As NForm.Field, ByVal iMessage As String)
            MyBase.New(iField, iMessage)
        End Sub
    End Class

    Public Class FieldFileExtensionNotPermitted
        Inherits Field

        Public Sub New(ByVal iField As NForm.Field)
            MyBase.New(iField, ValteVio.Language.FORM_INVALID_FILE_EXTENSIONNOTPERMITTED)
        End Sub
    End Class

    Public Class FieldFileExtensionUnknown
        Inherits Field

        Public Sub New(ByVal iField As NForm.Field)
            MyBase.New(iField, ValteVio.Language.FORM_INVALID_FILE_EXTENSIONUNKNOWN)
        End Sub
    End Class

    Public Class FieldRequired
        Inherits Field

        Public Sub New(ByVal iField As NForm.Field)
            ' A missing required value reuses the page-level empty-fields message.
            MyBase.New(iField, ValteVio.Language.PAGE_FAILED_EMPTY_FIELDS)
        End Sub
    End Class
End Namespace
