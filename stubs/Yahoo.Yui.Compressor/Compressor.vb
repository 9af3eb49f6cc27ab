' Stand-in for Yahoo.Yui.Compressor, which can't be had: the JavaScript and CSS compressors the
' framework calls, handed on to NUglify. Text that NUglify can't parse is returned unchanged. Like YUI's,
' compressed JavaScript ends with a semicolon, so compressed files can be joined one after another.
Public MustInherit Class Compressor
    Public MustOverride Function Compress(source As String) As String
End Class

Public Class JavaScriptCompressor
    Inherits Compressor

    Public Overrides Function Compress(source As String) As String
        Dim lResult As NUglify.UglifyResult = NUglify.Uglify.Js(source, New NUglify.JavaScript.CodeSettings With {.TermSemicolons = True})
        Return If(lResult.HasErrors, source, lResult.Code)
    End Function
End Class

Public Class CssCompressor
    Inherits Compressor

    Public Overrides Function Compress(source As String) As String
        Dim lResult As NUglify.UglifyResult = NUglify.Uglify.Css(source)
        Return If(lResult.HasErrors, source, lResult.Code)
    End Function
End Class
