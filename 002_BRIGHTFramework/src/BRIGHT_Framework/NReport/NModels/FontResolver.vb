Imports System.IO
Imports PdfSharp.Fonts

Namespace BRIGHT_Framework.NReport.NModels
  ''' <summary>
  ''' PDFsharp finds no fonts of its own outside Windows: there every family is drawn with DejaVu
  ''' Sans from Debian's fonts-dejavu-core, in its bold and oblique faces where asked for.
  ''' </summary>
  Friend Class FontResolver
    Implements IFontResolver

    Private Const FOLDER As String = "/usr/share/fonts/truetype/dejavu/"
    Private Shared ReadOnly _lock As New Object

    ''' <summary>
    ''' Sets the resolver once, before the first font is made; one set by the program stays.
    ''' </summary>
    Friend Shared Sub mRegister()
      SyncLock _lock
        If GlobalFontSettings.FontResolver Is Nothing Then
          If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            GlobalFontSettings.UseWindowsFontsUnderWindows = True
          Else
            GlobalFontSettings.FontResolver = New FontResolver
          End If
        End If
      End SyncLock
    End Sub

    Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
      Return New FontResolverInfo("DejaVuSans" & If(bold Or italic, "-", "") & If(bold, "Bold", "") & If(italic, "Oblique", ""))
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
      Return File.ReadAllBytes(FOLDER & faceName & ".ttf")
    End Function
  End Class
End Namespace
