' Keeps an SSL-enabled flag as text in Settings.ini, reading it through mGet on every get and
' writing it through mSet on every set.
Imports BRIGHT_Framework.BS_Tools
Imports BRIGHT_Framework.BS_Tools.BS_System
Imports BRIGHT_Framework_Lib_Ini.Ini

Friend Class Settings

    Private Const INI_SECTION As String = "BRIGHT-NET-Library"
    ''' <summary>
    ''' Computed once, when the class is first initialized, from the application's current folder.
    ''' </summary>
    Private Shared INI_PATH As String = IO.Path.Combine(BS_System.Application.pCurrentFolder, "Settings.ini")


    Public Shared Property pSSLEnabled As Boolean
        Get
            ' Only a stored value of exactly "true" gives True; any other text gives False.
            Return If(mGet(INI_PATH, INI_SECTION, "SslEnabled", "true") = "true", True, False)
        End Get
        Set(value As Boolean)
            mSet(INI_PATH, INI_SECTION, "SslEnabled", If(value = True, "true", "false"))
        End Set
    End Property

End Class
